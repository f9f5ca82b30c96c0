Namespace My.Resources

    Partial Friend Class WinFormStrings

        Friend Shared ReadOnly Property sLbl20_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl20_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl20_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl20_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl20_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl20_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl20_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl20_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl20_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl20_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl20_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl20_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl20_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl20_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl20_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl20_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl20_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl20_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl20_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl20_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl20_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl20_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl20_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl20_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl21_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl21_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl21_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl21_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl21_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl21_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl21_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl21_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl21_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl21_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl21_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl21_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl21_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl21_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl21_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl21_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl21_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl21_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl21_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl21_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl21_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl21_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl22_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl22_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl22_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl22_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl22_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl22_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl22_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl22_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl22_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl22_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl22_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl22_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl22_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl22_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl22_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl22_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl22_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl22_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl22_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl22_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl23_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl23_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl23_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl23_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl23_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl23_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl23_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl23_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl23_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl23_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl23_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl23_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl23_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl23_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl23_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl23_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl23_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl23_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl24_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl24_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl24_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl24_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl24_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl24_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl24_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl24_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl24_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl24_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl24_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl24_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl24_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl24_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl24_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl24_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl24_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl24_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl25_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl25_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl25_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl25_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl25_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl25_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl25_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl25_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl25_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl25_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl25_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl25_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl25_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl25_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl25_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl25_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl25_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl25_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl26_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl26_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl26_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl26_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl26_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl26_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl26_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl26_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl26_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl26_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl26_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl26_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl26_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl26_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl27_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl27_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl27_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl27_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl27_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl27_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl27_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl27_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl27_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl27_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl28_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl28_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl28_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl28_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl28_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl28_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl28_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl28_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl28_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl28_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl29_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl29_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl29_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl29_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl29_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl29_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl29_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl29_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl29_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl29_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fAbsGWL() As String
            Get
                Return ResourceManager.GetString("sLbl3_fAbsGWL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl3_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl3_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fAddArea() As String
            Get
                Return ResourceManager.GetString("sLbl3_fAddArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sLbl3_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl3_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl3_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fChartEditValue() As String
            Get
                Return ResourceManager.GetString("sLbl3_fChartEditValue", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fCheckMissingFilesOnFTP() As String
            Get
                Return ResourceManager.GetString("sLbl3_fCheckMissingFilesOnFTP", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fConvergDemage() As String
            Get
                Return ResourceManager.GetString("sLbl3_fConvergDemage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl3_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fData4Grid() As String
            Get
                Return ResourceManager.GetString("sLbl3_fData4Grid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fDef_CRS() As String
            Get
                Return ResourceManager.GetString("sLbl3_fDef_CRS", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fDeformoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl3_fDeformoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sLbl3_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fDilatoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl3_fDilatoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fDocuments() As String
            Get
                Return ResourceManager.GetString("sLbl3_fDocuments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fDurovMenu() As String
            Get
                Return ResourceManager.GetString("sLbl3_fDurovMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fDynamoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl3_fDynamoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fEditRecipient() As String
            Get
                Return ResourceManager.GetString("sLbl3_fEditRecipient", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fEditRL() As String
            Get
                Return ResourceManager.GetString("sLbl3_fEditRL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl3_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fErrorMessage() As String
            Get
                Return ResourceManager.GetString("sLbl3_fErrorMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sLbl3_fExportDiscont", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fExportGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl3_fExportGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fExportKonverg() As String
            Get
                Return ResourceManager.GetString("sLbl3_fExportKonverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fExtenzoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl3_fExtenzoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sLbl3_fGeneralSelect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fGroupAxes() As String
            Get
                Return ResourceManager.GetString("sLbl3_fGroupAxes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl3_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl3_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl3_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fInklino() As String
            Get
                Return ResourceManager.GetString("sLbl3_fInklino", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl3_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl3_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fLastChanges() As String
            Get
                Return ResourceManager.GetString("sLbl3_fLastChanges", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl3_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fLogIn() As String
            Get
                Return ResourceManager.GetString("sLbl3_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl3_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fMap_about() As String
            Get
                Return ResourceManager.GetString("sLbl3_fMap_about", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fMeteo() As String
            Get
                Return ResourceManager.GetString("sLbl3_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fOptions() As String
            Get
                Return ResourceManager.GetString("sLbl3_fOptions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fOverLimit() As String
            Get
                Return ResourceManager.GetString("sLbl3_fOverLimit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fPiperMenu() As String
            Get
                Return ResourceManager.GetString("sLbl3_fPiperMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fPrecipTotal() As String
            Get
                Return ResourceManager.GetString("sLbl3_fPrecipTotal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fReportViewer() As String
            Get
                Return ResourceManager.GetString("sLbl3_fReportViewer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl3_fSearchObject", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fSelect() As String
            Get
                Return ResourceManager.GetString("sLbl3_fSelect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fSelectGeneral() As String
            Get
                Return ResourceManager.GetString("sLbl3_fSelectGeneral", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fSendMessageAdmin() As String
            Get
                Return ResourceManager.GetString("sLbl3_fSendMessageAdmin", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fStiffMenu() As String
            Get
                Return ResourceManager.GetString("sLbl3_fStiffMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fSurveyEdit() As String
            Get
                Return ResourceManager.GetString("sLbl3_fSurveyEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fTiltEdit() As String
            Get
                Return ResourceManager.GetString("sLbl3_fTiltEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fUnsafeEdits() As String
            Get
                Return ResourceManager.GetString("sLbl3_fUnsafeEdits", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl3_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl3_fWarningConverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl30_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl30_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl30_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl30_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl30_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl30_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl30_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl30_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl30_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl30_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl31_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl31_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl31_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl31_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl31_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl31_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl31_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl31_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl32_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl32_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl32_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl32_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl32_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl32_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl32_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl32_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl33_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl33_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl33_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl33_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl33_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl33_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl33_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl33_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl34_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl34_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl34_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl34_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl34_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl34_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl34_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl34_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl35_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl35_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl35_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl35_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl35_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl35_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl35_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl35_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl36_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl36_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl36_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl36_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl36_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl36_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl36_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl36_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl37_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl37_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl37_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl37_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl37_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl37_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl37_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl37_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl38_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl38_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl38_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl38_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl38_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl38_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl38_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl38_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl39_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl39_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl39_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl39_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl39_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl39_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl39_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl39_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fAbsGWL() As String
            Get
                Return ResourceManager.GetString("sLbl4_fAbsGWL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl4_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl4_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fAddArea() As String
            Get
                Return ResourceManager.GetString("sLbl4_fAddArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sLbl4_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl4_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl4_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fChartEditValue() As String
            Get
                Return ResourceManager.GetString("sLbl4_fChartEditValue", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fCheckMissingFilesOnFTP() As String
            Get
                Return ResourceManager.GetString("sLbl4_fCheckMissingFilesOnFTP", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl4_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fData4Grid() As String
            Get
                Return ResourceManager.GetString("sLbl4_fData4Grid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sLbl4_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fDilatoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl4_fDilatoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fDocuments() As String
            Get
                Return ResourceManager.GetString("sLbl4_fDocuments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fDurovMenu() As String
            Get
                Return ResourceManager.GetString("sLbl4_fDurovMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fEditRecipient() As String
            Get
                Return ResourceManager.GetString("sLbl4_fEditRecipient", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fEditRL() As String
            Get
                Return ResourceManager.GetString("sLbl4_fEditRL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl4_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fErrorMessage() As String
            Get
                Return ResourceManager.GetString("sLbl4_fErrorMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sLbl4_fExportDiscont", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fExportGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl4_fExportGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fExportKonverg() As String
            Get
                Return ResourceManager.GetString("sLbl4_fExportKonverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sLbl4_fGeneralSelect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fGroupAxes() As String
            Get
                Return ResourceManager.GetString("sLbl4_fGroupAxes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl4_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl4_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property

    End Class
End Namespace

Namespace My.Resources

    Partial Friend Class WinFormStrings

        Friend Shared ReadOnly Property sLbl7_fExportGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl7_fExportGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fExportKonverg() As String
            Get
                Return ResourceManager.GetString("sLbl7_fExportKonverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sLbl7_fGeneralSelect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fGroupAxes() As String
            Get
                Return ResourceManager.GetString("sLbl7_fGroupAxes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl7_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl7_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl7_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fInklino() As String
            Get
                Return ResourceManager.GetString("sLbl7_fInklino", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl7_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl7_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fLastChanges() As String
            Get
                Return ResourceManager.GetString("sLbl7_fLastChanges", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl7_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fLogIn() As String
            Get
                Return ResourceManager.GetString("sLbl7_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl7_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fOptions() As String
            Get
                Return ResourceManager.GetString("sLbl7_fOptions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fOverLimit() As String
            Get
                Return ResourceManager.GetString("sLbl7_fOverLimit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fPiperMenu() As String
            Get
                Return ResourceManager.GetString("sLbl7_fPiperMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fReportViewer() As String
            Get
                Return ResourceManager.GetString("sLbl7_fReportViewer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl7_fSearchObject", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fSendMessageAdmin() As String
            Get
                Return ResourceManager.GetString("sLbl7_fSendMessageAdmin", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fStiffMenu() As String
            Get
                Return ResourceManager.GetString("sLbl7_fStiffMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl7_fWarningConverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl70_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl70_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl71_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl71_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl72_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl72_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl73_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl73_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl74_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl74_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl75_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl75_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl76_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl76_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl77_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl77_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl78_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl78_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl79_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl79_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl8_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl8_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sLbl8_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl8_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl8_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl8_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fData4Grid() As String
            Get
                Return ResourceManager.GetString("sLbl8_fData4Grid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl8_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sLbl8_fExportDiscont", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fExportGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl8_fExportGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fExportKonverg() As String
            Get
                Return ResourceManager.GetString("sLbl8_fExportKonverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sLbl8_fGeneralSelect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl8_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl8_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl8_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fInklino() As String
            Get
                Return ResourceManager.GetString("sLbl8_fInklino", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl8_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl8_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl8_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fLogIn() As String
            Get
                Return ResourceManager.GetString("sLbl8_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl8_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fOptions() As String
            Get
                Return ResourceManager.GetString("sLbl8_fOptions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fOverLimit() As String
            Get
                Return ResourceManager.GetString("sLbl8_fOverLimit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fReportViewer() As String
            Get
                Return ResourceManager.GetString("sLbl8_fReportViewer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl8_fSearchObject", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fStiffMenu() As String
            Get
                Return ResourceManager.GetString("sLbl8_fStiffMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl8_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl8_fWarningConverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl80_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl80_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl81_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl81_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl82_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl82_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl83_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl83_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl84_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl84_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl85_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl85_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl86_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl86_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl9_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl9_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sLbl9_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl9_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl9_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl9_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl9_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sLbl9_fExportDiscont", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fExportGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl9_fExportGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fExportKonverg() As String
            Get
                Return ResourceManager.GetString("sLbl9_fExportKonverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sLbl9_fGeneralSelect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl9_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl9_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl9_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fInklino() As String
            Get
                Return ResourceManager.GetString("sLbl9_fInklino", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl9_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl9_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl9_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fLogIn() As String
            Get
                Return ResourceManager.GetString("sLbl9_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl9_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fOverLimit() As String
            Get
                Return ResourceManager.GetString("sLbl9_fOverLimit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl9_fSearchObject", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl9_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl9_fWarningConverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_ApplicationEvents() As String
            Get
                Return ResourceManager.GetString("sMsg1_ApplicationEvents", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fAbsGWL() As String
            Get
                Return ResourceManager.GetString("sMsg1_fAbsGWL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg1_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg1_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fAddArea() As String
            Get
                Return ResourceManager.GetString("sMsg1_fAddArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg1_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg1_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg1_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fChartEditValue() As String
            Get
                Return ResourceManager.GetString("sMsg1_fChartEditValue", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fConvergDemage() As String
            Get
                Return ResourceManager.GetString("sMsg1_fConvergDemage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg1_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fData4Grid() As String
            Get
                Return ResourceManager.GetString("sMsg1_fData4Grid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fDef_CRS() As String
            Get
                Return ResourceManager.GetString("sMsg1_fDef_CRS", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fDeformoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg1_fDeformoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg1_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fDilatoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg1_fDilatoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fDocuments() As String
            Get
                Return ResourceManager.GetString("sMsg1_fDocuments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fDocuLorralin() As String
            Get
                Return ResourceManager.GetString("sMsg1_fDocuLorralin", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fDocuLorralinEdit() As String
            Get
                Return ResourceManager.GetString("sMsg1_fDocuLorralinEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fDynamoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg1_fDynamoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fEditRecipient() As String
            Get
                Return ResourceManager.GetString("sMsg1_fEditRecipient", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg1_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sMsg1_fExportDiscont", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fExportEnviroData() As String
            Get
                Return ResourceManager.GetString("sMsg1_fExportEnviroData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fExportGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg1_fExportGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fExportKonverg() As String
            Get
                Return ResourceManager.GetString("sMsg1_fExportKonverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fExtenzoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg1_fExtenzoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sMsg1_fGeneralSelect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg1_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg1_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fInklino() As String
            Get
                Return ResourceManager.GetString("sMsg1_fInklino", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg1_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sMsg1_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fLastChanges() As String
            Get
                Return ResourceManager.GetString("sMsg1_fLastChanges", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg1_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fMap() As String
            Get
                Return ResourceManager.GetString("sMsg1_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg1_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fOptions() As String
            Get
                Return ResourceManager.GetString("sMsg1_fOptions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fOverLimit() As String
            Get
                Return ResourceManager.GetString("sMsg1_fOverLimit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fPrecipTotal() As String
            Get
                Return ResourceManager.GetString("sMsg1_fPrecipTotal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sMsg1_fSearchObject", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fSeismicEdit() As String
            Get
                Return ResourceManager.GetString("sMsg1_fSeismicEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fSelect() As String
            Get
                Return ResourceManager.GetString("sMsg1_fSelect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fSelectFile() As String
            Get
                Return ResourceManager.GetString("sMsg1_fSelectFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fSendMessageAdmin() As String
            Get
                Return ResourceManager.GetString("sMsg1_fSendMessageAdmin", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fSurveyEdit() As String
            Get
                Return ResourceManager.GetString("sMsg1_fSurveyEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fTiltEdit() As String
            Get
                Return ResourceManager.GetString("sMsg1_fTiltEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fUnsafeEdits() As String
            Get
                Return ResourceManager.GetString("sMsg1_fUnsafeEdits", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg1_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sMsg1_fWarningConverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg10_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg10_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fAddArea() As String
            Get
                Return ResourceManager.GetString("sMsg10_fAddArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg10_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg10_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg10_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg10_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg10_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fDocuments() As String
            Get
                Return ResourceManager.GetString("sMsg10_fDocuments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg10_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg10_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg10_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg10_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg10_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fMap() As String
            Get
                Return ResourceManager.GetString("sMsg10_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg10_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg10_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg100_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg100_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg100_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg100_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg101_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg101_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg101_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg101_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg102_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg102_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg103_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg103_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg104_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg104_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg105_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg105_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg106_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg106_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg107_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg107_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg108_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg108_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg11_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg11_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg11_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg11_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg11_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg11_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg11_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg11_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg11_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg11_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg11_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg11_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg11_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg11_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg11_fDocuments() As String
            Get
                Return ResourceManager.GetString("sMsg11_fDocuments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg11_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg11_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg11_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg11_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg11_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg11_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg11_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg11_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg11_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg11_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg11_fMap() As String
            Get
                Return ResourceManager.GetString("sMsg11_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg11_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg11_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg12_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg12_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg12_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg12_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg12_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg12_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg12_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg12_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg12_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg12_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg12_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg12_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg12_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg12_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg12_fDocuments() As String
            Get
                Return ResourceManager.GetString("sMsg12_fDocuments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg12_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg12_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg12_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg12_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg12_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg12_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg12_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg12_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg12_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg12_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg12_fMap() As String
            Get
                Return ResourceManager.GetString("sMsg12_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg12_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg12_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg13_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg13_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg13_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg13_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg13_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg13_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg13_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg13_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg13_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg13_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg13_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg13_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg13_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg13_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg13_fDocuments() As String
            Get
                Return ResourceManager.GetString("sMsg13_fDocuments", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

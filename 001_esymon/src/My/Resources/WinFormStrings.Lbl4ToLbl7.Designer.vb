Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Class WinFormStrings

        Friend Shared ReadOnly Property sLbl4_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl4_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fInklino() As String
            Get
                Return ResourceManager.GetString("sLbl4_fInklino", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl4_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl4_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fLastChanges() As String
            Get
                Return ResourceManager.GetString("sLbl4_fLastChanges", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl4_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fLogIn() As String
            Get
                Return ResourceManager.GetString("sLbl4_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl4_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fMap_about() As String
            Get
                Return ResourceManager.GetString("sLbl4_fMap_about", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fMeteo() As String
            Get
                Return ResourceManager.GetString("sLbl4_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fOptions() As String
            Get
                Return ResourceManager.GetString("sLbl4_fOptions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fOverLimit() As String
            Get
                Return ResourceManager.GetString("sLbl4_fOverLimit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fPiperMenu() As String
            Get
                Return ResourceManager.GetString("sLbl4_fPiperMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fPrecipTotal() As String
            Get
                Return ResourceManager.GetString("sLbl4_fPrecipTotal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fReportViewer() As String
            Get
                Return ResourceManager.GetString("sLbl4_fReportViewer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl4_fSearchObject", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fSelectGeneral() As String
            Get
                Return ResourceManager.GetString("sLbl4_fSelectGeneral", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fSendMessageAdmin() As String
            Get
                Return ResourceManager.GetString("sLbl4_fSendMessageAdmin", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fStiffMenu() As String
            Get
                Return ResourceManager.GetString("sLbl4_fStiffMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fSurveyEdit() As String
            Get
                Return ResourceManager.GetString("sLbl4_fSurveyEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fUnsafeEdits() As String
            Get
                Return ResourceManager.GetString("sLbl4_fUnsafeEdits", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl4_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl4_fWarningConverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl40_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl40_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl40_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl40_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl40_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl40_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl40_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl40_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl41_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl41_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl41_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl41_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl41_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl41_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl41_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl41_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl42_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl42_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl42_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl42_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl42_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl42_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl42_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl42_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl43_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl43_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl43_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl43_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl43_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl43_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl43_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl43_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl44_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl44_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl44_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl44_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl44_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl44_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl44_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl44_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl45_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl45_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl45_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl45_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl45_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl45_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl45_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl45_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl46_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl46_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl46_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl46_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl46_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl46_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl46_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl46_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl47_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl47_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl47_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl47_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl47_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl47_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl47_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl47_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl48_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl48_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl48_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl48_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl48_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl48_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl48_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl48_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl49_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl49_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl49_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl49_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl49_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl49_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl49_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl49_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fAbsGWL() As String
            Get
                Return ResourceManager.GetString("sLbl5_fAbsGWL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl5_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl5_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fAddArea() As String
            Get
                Return ResourceManager.GetString("sLbl5_fAddArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sLbl5_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl5_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl5_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl5_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fData4Grid() As String
            Get
                Return ResourceManager.GetString("sLbl5_fData4Grid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fDocuments() As String
            Get
                Return ResourceManager.GetString("sLbl5_fDocuments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fDurovMenu() As String
            Get
                Return ResourceManager.GetString("sLbl5_fDurovMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fEditRL() As String
            Get
                Return ResourceManager.GetString("sLbl5_fEditRL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl5_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fErrorMessage() As String
            Get
                Return ResourceManager.GetString("sLbl5_fErrorMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sLbl5_fExportDiscont", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fExportGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl5_fExportGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fExportKonverg() As String
            Get
                Return ResourceManager.GetString("sLbl5_fExportKonverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sLbl5_fGeneralSelect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fGroupAxes() As String
            Get
                Return ResourceManager.GetString("sLbl5_fGroupAxes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl5_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl5_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl5_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fInklino() As String
            Get
                Return ResourceManager.GetString("sLbl5_fInklino", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl5_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl5_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fLastChanges() As String
            Get
                Return ResourceManager.GetString("sLbl5_fLastChanges", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl5_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fLogIn() As String
            Get
                Return ResourceManager.GetString("sLbl5_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl5_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fMap_about() As String
            Get
                Return ResourceManager.GetString("sLbl5_fMap_about", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fMeteo() As String
            Get
                Return ResourceManager.GetString("sLbl5_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fOptions() As String
            Get
                Return ResourceManager.GetString("sLbl5_fOptions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fOverLimit() As String
            Get
                Return ResourceManager.GetString("sLbl5_fOverLimit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fPiperMenu() As String
            Get
                Return ResourceManager.GetString("sLbl5_fPiperMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fPrecipTotal() As String
            Get
                Return ResourceManager.GetString("sLbl5_fPrecipTotal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fReportViewer() As String
            Get
                Return ResourceManager.GetString("sLbl5_fReportViewer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl5_fSearchObject", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fSendMessageAdmin() As String
            Get
                Return ResourceManager.GetString("sLbl5_fSendMessageAdmin", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fStiffMenu() As String
            Get
                Return ResourceManager.GetString("sLbl5_fStiffMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl5_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl5_fWarningConverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl50_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl50_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl50_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl50_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl50_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl50_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl50_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl50_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl51_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl51_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl51_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl51_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl51_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl51_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl52_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl52_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl52_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl52_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl52_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl52_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl53_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl53_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl53_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl53_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl53_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl53_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl54_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl54_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl54_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl54_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl54_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl54_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl55_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl55_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl55_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl55_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl55_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl55_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl56_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl56_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl56_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl56_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl56_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl56_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl57_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl57_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl57_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl57_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl57_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl57_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl58_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl58_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl58_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl58_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl58_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl58_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl59_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl59_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl59_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl59_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl59_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl59_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fAbsGWL() As String
            Get
                Return ResourceManager.GetString("sLbl6_fAbsGWL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl6_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl6_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sLbl6_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl6_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl6_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl6_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fData4Grid() As String
            Get
                Return ResourceManager.GetString("sLbl6_fData4Grid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fDocuments() As String
            Get
                Return ResourceManager.GetString("sLbl6_fDocuments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fDurovMenu() As String
            Get
                Return ResourceManager.GetString("sLbl6_fDurovMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fEditRL() As String
            Get
                Return ResourceManager.GetString("sLbl6_fEditRL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl6_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sLbl6_fExportDiscont", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fExportGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl6_fExportGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fExportKonverg() As String
            Get
                Return ResourceManager.GetString("sLbl6_fExportKonverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sLbl6_fGeneralSelect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fGroupAxes() As String
            Get
                Return ResourceManager.GetString("sLbl6_fGroupAxes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl6_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl6_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl6_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fInklino() As String
            Get
                Return ResourceManager.GetString("sLbl6_fInklino", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl6_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl6_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fLastChanges() As String
            Get
                Return ResourceManager.GetString("sLbl6_fLastChanges", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl6_fLayerProp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fLogIn() As String
            Get
                Return ResourceManager.GetString("sLbl6_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl6_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fMeteo() As String
            Get
                Return ResourceManager.GetString("sLbl6_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fOptions() As String
            Get
                Return ResourceManager.GetString("sLbl6_fOptions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fOverLimit() As String
            Get
                Return ResourceManager.GetString("sLbl6_fOverLimit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fPiperMenu() As String
            Get
                Return ResourceManager.GetString("sLbl6_fPiperMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fPrecipTotal() As String
            Get
                Return ResourceManager.GetString("sLbl6_fPrecipTotal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fReportViewer() As String
            Get
                Return ResourceManager.GetString("sLbl6_fReportViewer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl6_fSearchObject", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fSendMessageAdmin() As String
            Get
                Return ResourceManager.GetString("sLbl6_fSendMessageAdmin", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fStiffMenu() As String
            Get
                Return ResourceManager.GetString("sLbl6_fStiffMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl6_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl6_fWarningConverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl60_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl60_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl60_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl60_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl60_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl60_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl61_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl61_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl61_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl61_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl61_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl61_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl62_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl62_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl62_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl62_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl62_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl62_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl63_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl63_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl63_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl63_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl64_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl64_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl64_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl64_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl65_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl65_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl65_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl65_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl66_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl66_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl66_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl66_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl67_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl67_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl67_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl67_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl68_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl68_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl68_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl68_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl69_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl69_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl69_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl69_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl7_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl7_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sLbl7_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl7_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl7_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl7_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fData4Grid() As String
            Get
                Return ResourceManager.GetString("sLbl7_fData4Grid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fDocuments() As String
            Get
                Return ResourceManager.GetString("sLbl7_fDocuments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fDurovMenu() As String
            Get
                Return ResourceManager.GetString("sLbl7_fDurovMenu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fEditRL() As String
            Get
                Return ResourceManager.GetString("sLbl7_fEditRL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl7_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sLbl7_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sLbl7_fExportDiscont", resourceCulture)
            End Get
        End Property

    End Class

End Namespace

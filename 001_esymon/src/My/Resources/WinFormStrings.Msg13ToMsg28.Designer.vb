Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Class WinFormStrings

        Friend Shared ReadOnly Property sMsg13_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg13_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg13_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg13_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg13_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg13_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg13_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg13_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg13_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg13_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg13_fMap() As String
            Get
                Return ResourceManager.GetString("sMsg13_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg13_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg13_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg14_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg14_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg14_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg14_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg14_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg14_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg14_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg14_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg14_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg14_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg14_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg14_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg14_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg14_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg14_fDocuments() As String
            Get
                Return ResourceManager.GetString("sMsg14_fDocuments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg14_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg14_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg14_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg14_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg14_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg14_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg14_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg14_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg14_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg14_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg14_fMap() As String
            Get
                Return ResourceManager.GetString("sMsg14_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg14_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg14_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg15_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg15_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg15_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg15_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg15_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg15_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg15_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg15_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg15_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg15_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg15_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg15_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg15_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg15_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg15_fDocuments() As String
            Get
                Return ResourceManager.GetString("sMsg15_fDocuments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg15_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg15_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg15_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg15_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg15_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg15_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg15_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg15_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg15_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg15_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg15_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg15_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg16_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg16_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg16_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg16_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg16_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg16_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg16_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg16_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg16_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg16_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg16_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg16_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg16_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg16_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg16_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg16_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg16_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg16_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg16_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg16_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg16_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg16_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg16_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg16_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg16_fMap() As String
            Get
                Return ResourceManager.GetString("sMsg16_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg16_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg16_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg17_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg17_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg17_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg17_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg17_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg17_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg17_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg17_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg17_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg17_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg17_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg17_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg17_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg17_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg17_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg17_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg17_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg17_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg17_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg17_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg17_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg17_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg17_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg17_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg17_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg17_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg18_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg18_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg18_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg18_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg18_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg18_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg18_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg18_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg18_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg18_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg18_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg18_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg18_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg18_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg18_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg18_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg18_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg18_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg18_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg18_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg18_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg18_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg18_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg18_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg18_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg18_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg19_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg19_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg19_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg19_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg19_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg19_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg19_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg19_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg19_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg19_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg19_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg19_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg19_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg19_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg19_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg19_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg19_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg19_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg19_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg19_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg19_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg19_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg19_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg19_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fAbsGWL() As String
            Get
                Return ResourceManager.GetString("sMsg2_fAbsGWL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg2_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg2_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fAddArea() As String
            Get
                Return ResourceManager.GetString("sMsg2_fAddArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg2_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg2_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg2_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fChartEditValue() As String
            Get
                Return ResourceManager.GetString("sMsg2_fChartEditValue", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fConvergDemage() As String
            Get
                Return ResourceManager.GetString("sMsg2_fConvergDemage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg2_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fData4Grid() As String
            Get
                Return ResourceManager.GetString("sMsg2_fData4Grid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg2_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fDocuments() As String
            Get
                Return ResourceManager.GetString("sMsg2_fDocuments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fDocuLorralinEdit() As String
            Get
                Return ResourceManager.GetString("sMsg2_fDocuLorralinEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fDynamoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg2_fDynamoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fEditRecipient() As String
            Get
                Return ResourceManager.GetString("sMsg2_fEditRecipient", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg2_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sMsg2_fExportDiscont", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fExportEnviroData() As String
            Get
                Return ResourceManager.GetString("sMsg2_fExportEnviroData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fExportGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg2_fExportGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fExportKonverg() As String
            Get
                Return ResourceManager.GetString("sMsg2_fExportKonverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fExtenzoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg2_fExtenzoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sMsg2_fGeneralSelect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg2_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg2_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fInklino() As String
            Get
                Return ResourceManager.GetString("sMsg2_fInklino", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg2_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sMsg2_fInterpolation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fLastChanges() As String
            Get
                Return ResourceManager.GetString("sMsg2_fLastChanges", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg2_fLogIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fMap() As String
            Get
                Return ResourceManager.GetString("sMsg2_fMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg2_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fOptions() As String
            Get
                Return ResourceManager.GetString("sMsg2_fOptions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fOverLimit() As String
            Get
                Return ResourceManager.GetString("sMsg2_fOverLimit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fPrecipTotal() As String
            Get
                Return ResourceManager.GetString("sMsg2_fPrecipTotal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sMsg2_fSearchObject", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fSeismicEdit() As String
            Get
                Return ResourceManager.GetString("sMsg2_fSeismicEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fSelect() As String
            Get
                Return ResourceManager.GetString("sMsg2_fSelect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fSendMessageAdmin() As String
            Get
                Return ResourceManager.GetString("sMsg2_fSendMessageAdmin", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fSurveyEdit() As String
            Get
                Return ResourceManager.GetString("sMsg2_fSurveyEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fTiltEdit() As String
            Get
                Return ResourceManager.GetString("sMsg2_fTiltEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fUnsafeEdits() As String
            Get
                Return ResourceManager.GetString("sMsg2_fUnsafeEdits", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg2_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sMsg2_fWarningConverg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg20_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg20_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg20_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg20_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg20_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg20_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg20_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg20_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg20_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg20_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg20_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg20_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg20_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg20_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg20_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg20_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg20_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg20_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg20_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg20_fMeteo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg21_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg21_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg21_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg21_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg21_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg21_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg21_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg21_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg21_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg21_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg21_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg21_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg21_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg21_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg21_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg21_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg21_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg21_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg22_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg22_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg22_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg22_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg22_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg22_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg22_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg22_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg22_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg22_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg22_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg22_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg22_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg22_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg22_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg22_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg22_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg22_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg23_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg23_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg23_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg23_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg23_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg23_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg23_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg23_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg23_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg23_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg23_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg23_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg23_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg23_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg23_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg23_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg23_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg23_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg24_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg24_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg24_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg24_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg24_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg24_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg24_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg24_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg24_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg24_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg24_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg24_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg24_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg24_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg24_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg24_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg24_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg24_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg25_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg25_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg25_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg25_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg25_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg25_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg25_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg25_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg25_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg25_fDeleteArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg25_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg25_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg25_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg25_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg25_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg25_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg25_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg25_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg26_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg26_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg26_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg26_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg26_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg26_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg26_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg26_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg26_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg26_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg26_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg26_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg26_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg26_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg27_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg27_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg27_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg27_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg27_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg27_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg27_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg27_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg27_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg27_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg27_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg27_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg27_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg27_fInklinoEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg28_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg28_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg28_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg28_fBHinfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg28_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg28_fConvergence", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

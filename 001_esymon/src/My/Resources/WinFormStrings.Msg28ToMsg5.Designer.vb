Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Class WinFormStrings
        
        Friend Shared ReadOnly Property sMsg28_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg28_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg28_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg28_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg28_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg28_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg29_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg29_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg29_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg29_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg29_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg29_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg29_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg29_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg29_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg29_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg29_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg29_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg3_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg3_fAdd_TypMon", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fAddArea() As String
            Get
                Return ResourceManager.GetString("sMsg3_fAddArea", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg3_fAddDocs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg3_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg3_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fConvergDemage() As String
            Get
                Return ResourceManager.GetString("sMsg3_fConvergDemage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg3_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg3_fDeleteArea", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fDocuments() As String
            Get
                Return ResourceManager.GetString("sMsg3_fDocuments", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fDynamoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg3_fDynamoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fEditRecipient() As String
            Get
                Return ResourceManager.GetString("sMsg3_fEditRecipient", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg3_fEditUser", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fExportEnviroData() As String
            Get
                Return ResourceManager.GetString("sMsg3_fExportEnviroData", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fExportGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg3_fExportGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fExportKonverg() As String
            Get
                Return ResourceManager.GetString("sMsg3_fExportKonverg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fExtenzoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg3_fExtenzoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sMsg3_fGeneralSelect", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg3_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg3_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fInklino() As String
            Get
                Return ResourceManager.GetString("sMsg3_fInklino", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg3_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sMsg3_fInterpolation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fLastChanges() As String
            Get
                Return ResourceManager.GetString("sMsg3_fLastChanges", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg3_fLogIn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fMap() As String
            Get
                Return ResourceManager.GetString("sMsg3_fMap", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg3_fMeteo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fOverLimit() As String
            Get
                Return ResourceManager.GetString("sMsg3_fOverLimit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fPrecipTotal() As String
            Get
                Return ResourceManager.GetString("sMsg3_fPrecipTotal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sMsg3_fSearchObject", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fSeismicEdit() As String
            Get
                Return ResourceManager.GetString("sMsg3_fSeismicEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fSendMessageAdmin() As String
            Get
                Return ResourceManager.GetString("sMsg3_fSendMessageAdmin", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fSurveyEdit() As String
            Get
                Return ResourceManager.GetString("sMsg3_fSurveyEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fTiltEdit() As String
            Get
                Return ResourceManager.GetString("sMsg3_fTiltEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fUnsafeEdits() As String
            Get
                Return ResourceManager.GetString("sMsg3_fUnsafeEdits", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg3_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sMsg3_fWarningConverg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg30_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg30_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg30_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg30_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg30_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg30_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg30_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg30_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg30_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg30_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg30_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg30_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg31_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg31_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg31_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg31_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg31_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg31_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg31_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg31_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg31_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg31_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg31_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg31_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg32_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg32_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg32_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg32_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg32_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg32_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg32_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg32_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg32_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg32_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg32_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg32_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg33_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg33_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg33_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg33_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg33_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg33_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg33_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg33_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg33_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg33_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg33_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg33_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg34_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg34_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg34_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg34_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg34_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg34_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg34_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg34_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg34_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg34_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg34_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg34_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg35_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg35_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg35_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg35_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg35_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg35_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg35_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg35_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg35_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg35_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg35_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg35_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg36_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg36_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg36_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg36_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg36_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg36_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg36_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg36_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg36_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg36_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg36_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg36_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg37_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg37_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg37_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg37_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg37_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg37_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg37_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg37_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg37_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg37_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg37_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg37_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg38_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg38_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg38_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg38_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg38_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg38_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg38_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg38_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg38_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg38_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg38_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg38_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg39_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg39_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg39_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg39_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg39_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg39_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg39_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg39_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg39_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg39_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg39_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg39_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg4_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg4_fAdd_TypMon", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fAddArea() As String
            Get
                Return ResourceManager.GetString("sMsg4_fAddArea", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg4_fAddDocs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg4_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg4_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fConvergDemage() As String
            Get
                Return ResourceManager.GetString("sMsg4_fConvergDemage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg4_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg4_fDeleteArea", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fDocuments() As String
            Get
                Return ResourceManager.GetString("sMsg4_fDocuments", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fDynamoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg4_fDynamoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fEditRecipient() As String
            Get
                Return ResourceManager.GetString("sMsg4_fEditRecipient", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg4_fEditUser", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fExtenzoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg4_fExtenzoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sMsg4_fGeneralSelect", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg4_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg4_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fInklino() As String
            Get
                Return ResourceManager.GetString("sMsg4_fInklino", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg4_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sMsg4_fInterpolation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg4_fLogIn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fMap() As String
            Get
                Return ResourceManager.GetString("sMsg4_fMap", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg4_fMeteo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fOverLimit() As String
            Get
                Return ResourceManager.GetString("sMsg4_fOverLimit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fPrecipTotal() As String
            Get
                Return ResourceManager.GetString("sMsg4_fPrecipTotal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sMsg4_fSearchObject", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fSeismicEdit() As String
            Get
                Return ResourceManager.GetString("sMsg4_fSeismicEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fSendMessageAdmin() As String
            Get
                Return ResourceManager.GetString("sMsg4_fSendMessageAdmin", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fSurveyEdit() As String
            Get
                Return ResourceManager.GetString("sMsg4_fSurveyEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fTiltEdit() As String
            Get
                Return ResourceManager.GetString("sMsg4_fTiltEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg4_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sMsg4_fWarningConverg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg40_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg40_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg40_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg40_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg40_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg40_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg40_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg40_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg40_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg40_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg40_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg40_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg41_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg41_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg41_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg41_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg41_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg41_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg41_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg41_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg41_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg41_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg41_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg41_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg42_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg42_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg42_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg42_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg42_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg42_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg42_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg42_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg42_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg42_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg43_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg43_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg43_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg43_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg43_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg43_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg43_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg43_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg43_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg43_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg44_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg44_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg44_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg44_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg44_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg44_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg44_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg44_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg45_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg45_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg45_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg45_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg45_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg45_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg45_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg45_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg46_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg46_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg46_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg46_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg46_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg46_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg46_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg46_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg47_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg47_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg47_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg47_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg47_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg47_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg47_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg47_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg48_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg48_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg48_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg48_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg48_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg48_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg48_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg48_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg49_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg49_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg49_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg49_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg49_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg49_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg49_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg49_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg5_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg5_fAdd_TypMon", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fAddArea() As String
            Get
                Return ResourceManager.GetString("sMsg5_fAddArea", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg5_fAddDocs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg5_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg5_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg5_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg5_fDeleteArea", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fDocuments() As String
            Get
                Return ResourceManager.GetString("sMsg5_fDocuments", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fDynamoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg5_fDynamoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg5_fEditUser", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fExtenzoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg5_fExtenzoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sMsg5_fGeneralSelect", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg5_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg5_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg5_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sMsg5_fInterpolation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg5_fLogIn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fMap() As String
            Get
                Return ResourceManager.GetString("sMsg5_fMap", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg5_fMeteo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sMsg5_fOverLimit() As String
            Get
                Return ResourceManager.GetString("sMsg5_fOverLimit", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

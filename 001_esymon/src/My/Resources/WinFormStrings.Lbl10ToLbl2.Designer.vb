Namespace My.Resources
    
    Partial Friend Class WinFormStrings
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl10_fInklinoEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl10_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl10_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl10_fInterpolation.
        '''</summary>
        Friend Shared ReadOnly Property sLbl10_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl10_fInterpolation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl10_fLayerProp.
        '''</summary>
        Friend Shared ReadOnly Property sLbl10_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl10_fLayerProp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl10_fLogIn.
        '''</summary>
        Friend Shared ReadOnly Property sLbl10_fLogIn() As String
            Get
                Return ResourceManager.GetString("sLbl10_fLogIn", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl10_fMap.
        '''</summary>
        Friend Shared ReadOnly Property sLbl10_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl10_fMap", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl10_fSearchObject.
        '''</summary>
        Friend Shared ReadOnly Property sLbl10_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl10_fSearchObject", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl10_fWarningConverg.
        '''</summary>
        Friend Shared ReadOnly Property sLbl10_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl10_fWarningConverg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fAdd_Object.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl11_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fAdd_TypMon.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl11_fAdd_TypMon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fAddDocs.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sLbl11_fAddDocs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fASCIIDataImportOption.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl11_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fBHinfo.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl11_fBHinfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fConvergence.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl11_fConvergence", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fEditUser.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl11_fEditUser", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fExportDiscont.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sLbl11_fExportDiscont", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fGTMGeolDok.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl11_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fGTMPhotoDoc.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl11_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fHGEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl11_fHGEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fInklino.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fInklino() As String
            Get
                Return ResourceManager.GetString("sLbl11_fInklino", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fInklinoEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl11_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fInterpolation.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl11_fInterpolation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fLayerProp.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl11_fLayerProp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fLogIn.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fLogIn() As String
            Get
                Return ResourceManager.GetString("sLbl11_fLogIn", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fMap.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl11_fMap", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fSearchObject.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl11_fSearchObject", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl11_fWarningConverg.
        '''</summary>
        Friend Shared ReadOnly Property sLbl11_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl11_fWarningConverg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fAdd_Object.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl12_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fAdd_TypMon.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl12_fAdd_TypMon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fASCIIDataImportOption.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl12_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fBHinfo.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl12_fBHinfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fConvergence.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl12_fConvergence", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fEditUser.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl12_fEditUser", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fExportDiscont.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sLbl12_fExportDiscont", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fGTMGeolDok.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl12_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fGTMPhotoDoc.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl12_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fHGEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl12_fHGEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fInklino.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fInklino() As String
            Get
                Return ResourceManager.GetString("sLbl12_fInklino", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fInterpolation.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl12_fInterpolation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fLayerProp.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl12_fLayerProp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fLogIn.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fLogIn() As String
            Get
                Return ResourceManager.GetString("sLbl12_fLogIn", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fMap.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl12_fMap", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fSearchObject.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl12_fSearchObject", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl12_fWarningConverg.
        '''</summary>
        Friend Shared ReadOnly Property sLbl12_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl12_fWarningConverg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fAdd_Object.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl13_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fAdd_TypMon.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl13_fAdd_TypMon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fASCIIDataImportOption.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl13_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fBHinfo.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl13_fBHinfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fConvergence.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl13_fConvergence", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fEditUser.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl13_fEditUser", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fExportDiscont.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sLbl13_fExportDiscont", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fGTMGeolDok.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl13_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fGTMPhotoDoc.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl13_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fHGEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl13_fHGEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fInterpolation.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl13_fInterpolation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fLayerProp.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl13_fLayerProp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fLogIn.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fLogIn() As String
            Get
                Return ResourceManager.GetString("sLbl13_fLogIn", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fMap.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl13_fMap", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fSearchObject.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl13_fSearchObject", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl13_fWarningConverg.
        '''</summary>
        Friend Shared ReadOnly Property sLbl13_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl13_fWarningConverg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fAdd_Object.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl14_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fAdd_TypMon.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl14_fAdd_TypMon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fASCIIDataImportOption.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl14_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fBHinfo.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl14_fBHinfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fConvergence.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl14_fConvergence", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fEditUser.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl14_fEditUser", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fExportDiscont.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sLbl14_fExportDiscont", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fGTMGeolDok.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl14_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fGTMPhotoDoc.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl14_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fHGEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl14_fHGEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fInterpolation.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl14_fInterpolation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fLayerProp.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl14_fLayerProp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fLogIn.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fLogIn() As String
            Get
                Return ResourceManager.GetString("sLbl14_fLogIn", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fMap.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl14_fMap", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fSearchObject.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl14_fSearchObject", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl14_fWarningConverg.
        '''</summary>
        Friend Shared ReadOnly Property sLbl14_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl14_fWarningConverg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl15_fAdd_Object.
        '''</summary>
        Friend Shared ReadOnly Property sLbl15_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl15_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl15_fAdd_TypMon.
        '''</summary>
        Friend Shared ReadOnly Property sLbl15_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl15_fAdd_TypMon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl15_fASCIIDataImportOption.
        '''</summary>
        Friend Shared ReadOnly Property sLbl15_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl15_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl15_fBHinfo.
        '''</summary>
        Friend Shared ReadOnly Property sLbl15_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl15_fBHinfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl15_fConvergence.
        '''</summary>
        Friend Shared ReadOnly Property sLbl15_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl15_fConvergence", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl15_fEditUser.
        '''</summary>
        Friend Shared ReadOnly Property sLbl15_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl15_fEditUser", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl15_fExportDiscont.
        '''</summary>
        Friend Shared ReadOnly Property sLbl15_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sLbl15_fExportDiscont", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl15_fGTMGeolDok.
        '''</summary>
        Friend Shared ReadOnly Property sLbl15_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl15_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl15_fGTMPhotoDoc.
        '''</summary>
        Friend Shared ReadOnly Property sLbl15_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl15_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl15_fHGEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl15_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl15_fHGEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl15_fInterpolation.
        '''</summary>
        Friend Shared ReadOnly Property sLbl15_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl15_fInterpolation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl15_fLayerProp.
        '''</summary>
        Friend Shared ReadOnly Property sLbl15_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl15_fLayerProp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl15_fMap.
        '''</summary>
        Friend Shared ReadOnly Property sLbl15_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl15_fMap", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl15_fSearchObject.
        '''</summary>
        Friend Shared ReadOnly Property sLbl15_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl15_fSearchObject", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl15_fWarningConverg.
        '''</summary>
        Friend Shared ReadOnly Property sLbl15_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl15_fWarningConverg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl16_fAdd_Object.
        '''</summary>
        Friend Shared ReadOnly Property sLbl16_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl16_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl16_fAdd_TypMon.
        '''</summary>
        Friend Shared ReadOnly Property sLbl16_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl16_fAdd_TypMon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl16_fASCIIDataImportOption.
        '''</summary>
        Friend Shared ReadOnly Property sLbl16_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl16_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl16_fBHinfo.
        '''</summary>
        Friend Shared ReadOnly Property sLbl16_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl16_fBHinfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl16_fConvergence.
        '''</summary>
        Friend Shared ReadOnly Property sLbl16_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl16_fConvergence", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl16_fEditUser.
        '''</summary>
        Friend Shared ReadOnly Property sLbl16_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl16_fEditUser", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl16_fGTMGeolDok.
        '''</summary>
        Friend Shared ReadOnly Property sLbl16_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl16_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl16_fGTMPhotoDoc.
        '''</summary>
        Friend Shared ReadOnly Property sLbl16_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl16_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl16_fHGEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl16_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl16_fHGEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl16_fInterpolation.
        '''</summary>
        Friend Shared ReadOnly Property sLbl16_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl16_fInterpolation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl16_fLayerProp.
        '''</summary>
        Friend Shared ReadOnly Property sLbl16_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl16_fLayerProp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl16_fMap.
        '''</summary>
        Friend Shared ReadOnly Property sLbl16_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl16_fMap", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl16_fSearchObject.
        '''</summary>
        Friend Shared ReadOnly Property sLbl16_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl16_fSearchObject", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl16_fWarningConverg.
        '''</summary>
        Friend Shared ReadOnly Property sLbl16_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl16_fWarningConverg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl17_fAdd_Object.
        '''</summary>
        Friend Shared ReadOnly Property sLbl17_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl17_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl17_fAdd_TypMon.
        '''</summary>
        Friend Shared ReadOnly Property sLbl17_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl17_fAdd_TypMon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl17_fASCIIDataImportOption.
        '''</summary>
        Friend Shared ReadOnly Property sLbl17_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl17_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl17_fBHinfo.
        '''</summary>
        Friend Shared ReadOnly Property sLbl17_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl17_fBHinfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl17_fConvergence.
        '''</summary>
        Friend Shared ReadOnly Property sLbl17_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl17_fConvergence", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl17_fEditUser.
        '''</summary>
        Friend Shared ReadOnly Property sLbl17_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl17_fEditUser", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl17_fGTMGeolDok.
        '''</summary>
        Friend Shared ReadOnly Property sLbl17_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl17_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl17_fGTMPhotoDoc.
        '''</summary>
        Friend Shared ReadOnly Property sLbl17_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl17_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl17_fHGEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl17_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl17_fHGEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl17_fInterpolation.
        '''</summary>
        Friend Shared ReadOnly Property sLbl17_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl17_fInterpolation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl17_fLayerProp.
        '''</summary>
        Friend Shared ReadOnly Property sLbl17_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl17_fLayerProp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl17_fMap.
        '''</summary>
        Friend Shared ReadOnly Property sLbl17_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl17_fMap", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl17_fWarningConverg.
        '''</summary>
        Friend Shared ReadOnly Property sLbl17_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl17_fWarningConverg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl18_fAdd_Object.
        '''</summary>
        Friend Shared ReadOnly Property sLbl18_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl18_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl18_fAdd_TypMon.
        '''</summary>
        Friend Shared ReadOnly Property sLbl18_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl18_fAdd_TypMon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl18_fASCIIDataImportOption.
        '''</summary>
        Friend Shared ReadOnly Property sLbl18_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl18_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl18_fBHinfo.
        '''</summary>
        Friend Shared ReadOnly Property sLbl18_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl18_fBHinfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl18_fConvergence.
        '''</summary>
        Friend Shared ReadOnly Property sLbl18_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl18_fConvergence", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl18_fEditUser.
        '''</summary>
        Friend Shared ReadOnly Property sLbl18_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl18_fEditUser", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl18_fGTMGeolDok.
        '''</summary>
        Friend Shared ReadOnly Property sLbl18_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl18_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl18_fGTMPhotoDoc.
        '''</summary>
        Friend Shared ReadOnly Property sLbl18_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl18_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl18_fHGEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl18_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl18_fHGEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl18_fInterpolation.
        '''</summary>
        Friend Shared ReadOnly Property sLbl18_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl18_fInterpolation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl18_fLayerProp.
        '''</summary>
        Friend Shared ReadOnly Property sLbl18_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl18_fLayerProp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl18_fMap.
        '''</summary>
        Friend Shared ReadOnly Property sLbl18_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl18_fMap", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl18_fWarningConverg.
        '''</summary>
        Friend Shared ReadOnly Property sLbl18_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl18_fWarningConverg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl19_fAdd_Object.
        '''</summary>
        Friend Shared ReadOnly Property sLbl19_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl19_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl19_fAdd_TypMon.
        '''</summary>
        Friend Shared ReadOnly Property sLbl19_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl19_fAdd_TypMon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl19_fASCIIDataImportOption.
        '''</summary>
        Friend Shared ReadOnly Property sLbl19_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl19_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl19_fBHinfo.
        '''</summary>
        Friend Shared ReadOnly Property sLbl19_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl19_fBHinfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl19_fConvergence.
        '''</summary>
        Friend Shared ReadOnly Property sLbl19_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl19_fConvergence", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl19_fEditUser.
        '''</summary>
        Friend Shared ReadOnly Property sLbl19_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl19_fEditUser", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl19_fGTMGeolDok.
        '''</summary>
        Friend Shared ReadOnly Property sLbl19_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl19_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl19_fGTMPhotoDoc.
        '''</summary>
        Friend Shared ReadOnly Property sLbl19_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl19_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl19_fHGEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl19_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl19_fHGEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl19_fInterpolation.
        '''</summary>
        Friend Shared ReadOnly Property sLbl19_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl19_fInterpolation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl19_fLayerProp.
        '''</summary>
        Friend Shared ReadOnly Property sLbl19_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl19_fLayerProp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl19_fMap.
        '''</summary>
        Friend Shared ReadOnly Property sLbl19_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl19_fMap", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl19_fWarningConverg.
        '''</summary>
        Friend Shared ReadOnly Property sLbl19_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl19_fWarningConverg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fAbsGWL.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fAbsGWL() As String
            Get
                Return ResourceManager.GetString("sLbl2_fAbsGWL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fAdd_Object.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl2_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fAdd_TypMon.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl2_fAdd_TypMon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fAddArea.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fAddArea() As String
            Get
                Return ResourceManager.GetString("sLbl2_fAddArea", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fAddDocs.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sLbl2_fAddDocs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fASCIIDataImportOption.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl2_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fBHinfo.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl2_fBHinfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fBHinfo_about.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fBHinfo_about() As String
            Get
                Return ResourceManager.GetString("sLbl2_fBHinfo_about", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fChartEditValue.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fChartEditValue() As String
            Get
                Return ResourceManager.GetString("sLbl2_fChartEditValue", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fCheckMissingFilesOnFTP.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fCheckMissingFilesOnFTP() As String
            Get
                Return ResourceManager.GetString("sLbl2_fCheckMissingFilesOnFTP", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fConvergDemage.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fConvergDemage() As String
            Get
                Return ResourceManager.GetString("sLbl2_fConvergDemage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fConvergence.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl2_fConvergence", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fData4Grid.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fData4Grid() As String
            Get
                Return ResourceManager.GetString("sLbl2_fData4Grid", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fDef_CRS.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fDef_CRS() As String
            Get
                Return ResourceManager.GetString("sLbl2_fDef_CRS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fDeformoEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fDeformoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl2_fDeformoEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fDeleteArea.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sLbl2_fDeleteArea", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fDilatoEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fDilatoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl2_fDilatoEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fDocuments.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fDocuments() As String
            Get
                Return ResourceManager.GetString("sLbl2_fDocuments", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fDocuLorralinEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fDocuLorralinEdit() As String
            Get
                Return ResourceManager.GetString("sLbl2_fDocuLorralinEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fDurovMenu.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fDurovMenu() As String
            Get
                Return ResourceManager.GetString("sLbl2_fDurovMenu", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fDynamoEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fDynamoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl2_fDynamoEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fEditRecipient.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fEditRecipient() As String
            Get
                Return ResourceManager.GetString("sLbl2_fEditRecipient", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fEditRL.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fEditRL() As String
            Get
                Return ResourceManager.GetString("sLbl2_fEditRL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fEditUser.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl2_fEditUser", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fErrorMessage.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fErrorMessage() As String
            Get
                Return ResourceManager.GetString("sLbl2_fErrorMessage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fExportDiscont.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sLbl2_fExportDiscont", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fExportGeolDok.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fExportGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl2_fExportGeolDok", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fExportKonverg.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fExportKonverg() As String
            Get
                Return ResourceManager.GetString("sLbl2_fExportKonverg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fExtenzoEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fExtenzoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl2_fExtenzoEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fGeneralSelect.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sLbl2_fGeneralSelect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fGroupAxes.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fGroupAxes() As String
            Get
                Return ResourceManager.GetString("sLbl2_fGroupAxes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fGTMGeolDok.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl2_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fGTMPhotoDoc.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl2_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fHGEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl2_fHGEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fInklino.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fInklino() As String
            Get
                Return ResourceManager.GetString("sLbl2_fInklino", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fInklinoEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl2_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fInterpolation.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl2_fInterpolation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetětec, který odpovídá klíči sLbl2_fLastChanges.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fLastChanges() As String
            Get
                Return ResourceManager.GetString("sLbl2_fLastChanges", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fLayerProp.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl2_fLayerProp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fLogIn.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fLogIn() As String
            Get
                Return ResourceManager.GetString("sLbl2_fLogIn", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fMap.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl2_fMap", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fMap_about.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fMap_about() As String
            Get
                Return ResourceManager.GetString("sLbl2_fMap_about", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fMeteo.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fMeteo() As String
            Get
                Return ResourceManager.GetString("sLbl2_fMeteo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fOptions.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fOptions() As String
            Get
                Return ResourceManager.GetString("sLbl2_fOptions", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fOverLimit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fOverLimit() As String
            Get
                Return ResourceManager.GetString("sLbl2_fOverLimit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fPiperMenu.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fPiperMenu() As String
            Get
                Return ResourceManager.GetString("sLbl2_fPiperMenu", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fPrecipTotal.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fPrecipTotal() As String
            Get
                Return ResourceManager.GetString("sLbl2_fPrecipTotal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fReportViewer.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fReportViewer() As String
            Get
                Return ResourceManager.GetString("sLbl2_fReportViewer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fSearchObject.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl2_fSearchObject", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fSeismicEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fSeismicEdit() As String
            Get
                Return ResourceManager.GetString("sLbl2_fSeismicEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fSelect.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fSelect() As String
            Get
                Return ResourceManager.GetString("sLbl2_fSelect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fSelectGeneral.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fSelectGeneral() As String
            Get
                Return ResourceManager.GetString("sLbl2_fSelectGeneral", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fSendMessageAdmin.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fSendMessageAdmin() As String
            Get
                Return ResourceManager.GetString("sLbl2_fSendMessageAdmin", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fStiffMenu.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fStiffMenu() As String
            Get
                Return ResourceManager.GetString("sLbl2_fStiffMenu", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fSurveyEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fSurveyEdit() As String
            Get
                Return ResourceManager.GetString("sLbl2_fSurveyEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fTiltEdit.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fTiltEdit() As String
            Get
                Return ResourceManager.GetString("sLbl2_fTiltEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fUnsafeEdits.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fUnsafeEdits() As String
            Get
                Return ResourceManager.GetString("sLbl2_fUnsafeEdits", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fUpdateDownloadProgress.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fUpdateDownloadProgress() As String
            Get
                Return ResourceManager.GetString("sLbl2_fUpdateDownloadProgress", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fWarningConverg.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl2_fWarningConverg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Vyhledá lokalizovaný řetězec, který odpovídá klíči sLbl2_fWarningSurvey.
        '''</summary>
        Friend Shared ReadOnly Property sLbl2_fWarningSurvey() As String
            Get
                Return ResourceManager.GetString("sLbl2_fWarningSurvey", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Partial Friend Class WinFormStrings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("esymon.WinFormStrings", GetType(WinFormStrings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property AboveLimitValues() As String
            Get
                Return ResourceManager.GetString("AboveLimitValues", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Add() As String
            Get
                Return ResourceManager.GetString("Add", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Added() As String
            Get
                Return ResourceManager.GetString("Added", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Air() As String
            Get
                Return ResourceManager.GetString("Air", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property All() As String
            Get
                Return ResourceManager.GetString("All", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Angle() As String
            Get
                Return ResourceManager.GetString("Angle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Area() As String
            Get
                Return ResourceManager.GetString("Area", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Averages() As String
            Get
                Return ResourceManager.GetString("Averages", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Azimuth() As String
            Get
                Return ResourceManager.GetString("Azimuth", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Back() As String
            Get
                Return ResourceManager.GetString("Back", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Calculating() As String
            Get
                Return ResourceManager.GetString("Calculating", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Calculation() As String
            Get
                Return ResourceManager.GetString("Calculation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Cancel() As String
            Get
                Return ResourceManager.GetString("Cancel", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Classes() As String
            Get
                Return ResourceManager.GetString("Classes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Close() As String
            Get
                Return ResourceManager.GetString("Close", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Column() As String
            Get
                Return ResourceManager.GetString("Column", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Concentration() As String
            Get
                Return ResourceManager.GetString("Concentration", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Conductivity() As String
            Get
                Return ResourceManager.GetString("Conductivity", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Convergence() As String
            Get
                Return ResourceManager.GetString("Convergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Coordinates() As String
            Get
                Return ResourceManager.GetString("Coordinates", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Copy() As String
            Get
                Return ResourceManager.GetString("Copy", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Copy2Clip() As String
            Get
                Return ResourceManager.GetString("Copy2Clip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Daily() As String
            Get
                Return ResourceManager.GetString("Daily", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Datalogger() As String
            Get
                Return ResourceManager.GetString("Datalogger", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DefVal() As String
            Get
                Return ResourceManager.GetString("DefVal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Degrees() As String
            Get
                Return ResourceManager.GetString("Degrees", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Delete() As String
            Get
                Return ResourceManager.GetString("Delete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Deleted() As String
            Get
                Return ResourceManager.GetString("Deleted", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Demage() As String
            Get
                Return ResourceManager.GetString("Demage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Depth() As String
            Get
                Return ResourceManager.GetString("Depth", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Depth_piezo() As String
            Get
                Return ResourceManager.GetString("Depth_piezo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Description() As String
            Get
                Return ResourceManager.GetString("Description", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Dilatometry() As String
            Get
                Return ResourceManager.GetString("Dilatometry", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Dip() As String
            Get
                Return ResourceManager.GetString("Dip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Discont() As String
            Get
                Return ResourceManager.GetString("Discont", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Disconts() As String
            Get
                Return ResourceManager.GetString("Disconts", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Displacement() As String
            Get
                Return ResourceManager.GetString("Displacement", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Document() As String
            Get
                Return ResourceManager.GetString("Document", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Documents() As String
            Get
                Return ResourceManager.GetString("Documents", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DOxygen() As String
            Get
                Return ResourceManager.GetString("DOxygen", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property EditedDate() As String
            Get
                Return ResourceManager.GetString("EditedDate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Equation() As String
            Get
                Return ResourceManager.GetString("Equation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Export() As String
            Get
                Return ResourceManager.GetString("Export", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FieldMeas() As String
            Get
                Return ResourceManager.GetString("FieldMeas", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Frequency() As String
            Get
                Return ResourceManager.GetString("Frequency", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property From() As String
            Get
                Return ResourceManager.GetString("From", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Geology() As String
            Get
                Return ResourceManager.GetString("Geology", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GoOn() As String
            Get
                Return ResourceManager.GetString("GoOn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Graph() As String
            Get
                Return ResourceManager.GetString("Graph", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Header() As String
            Get
                Return ResourceManager.GetString("Header", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Horizontal() As String
            Get
                Return ResourceManager.GetString("Horizontal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Hourly() As String
            Get
                Return ResourceManager.GetString("Hourly", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Infilling() As String
            Get
                Return ResourceManager.GetString("Infilling", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Info() As String
            Get
                Return ResourceManager.GetString("Info", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Item() As String
            Get
                Return ResourceManager.GetString("Item", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Lab() As String
            Get
                Return ResourceManager.GetString("Lab", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LabNum() As String
            Get
                Return ResourceManager.GetString("LabNum", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Language() As String
            Get
                Return ResourceManager.GetString("Language", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Layer() As String
            Get
                Return ResourceManager.GetString("Layer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Layers() As String
            Get
                Return ResourceManager.GetString("Layers", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Length() As String
            Get
                Return ResourceManager.GetString("Length", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Level() As String
            Get
                Return ResourceManager.GetString("Level", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LimitValue() As String
            Get
                Return ResourceManager.GetString("LimitValue", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LimitValues() As String
            Get
                Return ResourceManager.GetString("LimitValues", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Link() As String
            Get
                Return ResourceManager.GetString("Link", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mamsl() As String
            Get
                Return ResourceManager.GetString("mamsl", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Mat_a() As String
            Get
                Return ResourceManager.GetString("Mat_a", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Mat_s() As String
            Get
                Return ResourceManager.GetString("Mat_s", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Mat_w() As String
            Get
                Return ResourceManager.GetString("Mat_w", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Material() As String
            Get
                Return ResourceManager.GetString("Material", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Max() As String
            Get
                Return ResourceManager.GetString("Max", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Maximum() As String
            Get
                Return ResourceManager.GetString("Maximum", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Method() As String
            Get
                Return ResourceManager.GetString("Method", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MetPoint() As String
            Get
                Return ResourceManager.GetString("MetPoint", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Min() As String
            Get
                Return ResourceManager.GetString("Min", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Minimum() As String
            Get
                Return ResourceManager.GetString("Minimum", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Miscellaneous() As String
            Get
                Return ResourceManager.GetString("Miscellaneous", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mm() As String
            Get
                Return ResourceManager.GetString("mm", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Monitoring() As String
            Get
                Return ResourceManager.GetString("Monitoring", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Monthly() As String
            Get
                Return ResourceManager.GetString("Monthly", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Months() As String
            Get
                Return ResourceManager.GetString("Months", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Mouth() As String
            Get
                Return ResourceManager.GetString("Mouth", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Movement() As String
            Get
                Return ResourceManager.GetString("Movement", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myApply() As String
            Get
                Return ResourceManager.GetString("myApply", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myCode() As String
            Get
                Return ResourceManager.GetString("myCode", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myComment() As String
            Get
                Return ResourceManager.GetString("myComment", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myDate() As String
            Get
                Return ResourceManager.GetString("myDate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myDates() As String
            Get
                Return ResourceManager.GetString("myDates", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myDateTime() As String
            Get
                Return ResourceManager.GetString("myDateTime", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myDays() As String
            Get
                Return ResourceManager.GetString("myDays", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myEdit() As String
            Get
                Return ResourceManager.GetString("myEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myExecute() As String
            Get
                Return ResourceManager.GetString("myExecute", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myFile() As String
            Get
                Return ResourceManager.GetString("myFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myItem() As String
            Get
                Return ResourceManager.GetString("myItem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myLimit() As String
            Get
                Return ResourceManager.GetString("myLimit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myLink() As String
            Get
                Return ResourceManager.GetString("myLink", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myLink2() As String
            Get
                Return ResourceManager.GetString("myLink2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myMode() As String
            Get
                Return ResourceManager.GetString("myMode", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myName() As String
            Get
                Return ResourceManager.GetString("myName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myNamePerson() As String
            Get
                Return ResourceManager.GetString("myNamePerson", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myNewName() As String
            Get
                Return ResourceManager.GetString("myNewName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myNext() As String
            Get
                Return ResourceManager.GetString("myNext", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myNumber() As String
            Get
                Return ResourceManager.GetString("myNumber", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myObject() As String
            Get
                Return ResourceManager.GetString("myObject", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myObjects() As String
            Get
                Return ResourceManager.GetString("myObjects", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myOK() As String
            Get
                Return ResourceManager.GetString("myOK", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myOldName() As String
            Get
                Return ResourceManager.GetString("myOldName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myOperation() As String
            Get
                Return ResourceManager.GetString("myOperation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myOperator() As String
            Get
                Return ResourceManager.GetString("myOperator", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myOptional() As String
            Get
                Return ResourceManager.GetString("myOptional", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myOptions() As String
            Get
                Return ResourceManager.GetString("myOptions", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myOrder() As String
            Get
                Return ResourceManager.GetString("myOrder", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myRecord() As String
            Get
                Return ResourceManager.GetString("myRecord", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mySearch() As String
            Get
                Return ResourceManager.GetString("mySearch", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mySetup() As String
            Get
                Return ResourceManager.GetString("mySetup", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myShape() As String
            Get
                Return ResourceManager.GetString("myShape", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mySize() As String
            Get
                Return ResourceManager.GetString("mySize", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mySort() As String
            Get
                Return ResourceManager.GetString("mySort", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myStep() As String
            Get
                Return ResourceManager.GetString("myStep", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mySubType() As String
            Get
                Return ResourceManager.GetString("mySubType", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myText() As String
            Get
                Return ResourceManager.GetString("myText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myTime() As String
            Get
                Return ResourceManager.GetString("myTime", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myTo() As String
            Get
                Return ResourceManager.GetString("myTo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myType() As String
            Get
                Return ResourceManager.GetString("myType", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myValue() As String
            Get
                Return ResourceManager.GetString("myValue", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myValues() As String
            Get
                Return ResourceManager.GetString("myValues", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myView() As String
            Get
                Return ResourceManager.GetString("myView", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myViewDelete() As String
            Get
                Return ResourceManager.GetString("myViewDelete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property myYes() As String
            Get
                Return ResourceManager.GetString("myYes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Non_operating() As String
            Get
                Return ResourceManager.GetString("Non_operating", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NotSpecified() As String
            Get
                Return ResourceManager.GetString("NotSpecified", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Offline() As String
            Get
                Return ResourceManager.GetString("Offline", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Operating() As String
            Get
                Return ResourceManager.GetString("Operating", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Order() As String
            Get
                Return ResourceManager.GetString("Order", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Orientation() As String
            Get
                Return ResourceManager.GetString("Orientation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ORP() As String
            Get
                Return ResourceManager.GetString("ORP", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Outflow() As String
            Get
                Return ResourceManager.GetString("Outflow", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Overwrite() As String
            Get
                Return ResourceManager.GetString("Overwrite", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Parameter() As String
            Get
                Return ResourceManager.GetString("Parameter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Parameters() As String
            Get
                Return ResourceManager.GetString("Parameters", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Paste() As String
            Get
                Return ResourceManager.GetString("Paste", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Persistence() As String
            Get
                Return ResourceManager.GetString("Persistence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PointID() As String
            Get
                Return ResourceManager.GetString("PointID", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Processing() As String
            Get
                Return ResourceManager.GetString("Processing", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Ready() As String
            Get
                Return ResourceManager.GetString("Ready", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Recipients() As String
            Get
                Return ResourceManager.GetString("Recipients", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RecordedBy() As String
            Get
                Return ResourceManager.GetString("RecordedBy", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Refresh() As String
            Get
                Return ResourceManager.GetString("Refresh", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Reload() As String
            Get
                Return ResourceManager.GetString("Reload", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Remove() As String
            Get
                Return ResourceManager.GetString("Remove", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Result() As String
            Get
                Return ResourceManager.GetString("Result", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Roughness() As String
            Get
                Return ResourceManager.GetString("Roughness", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveAs() As String
            Get
                Return ResourceManager.GetString("SaveAs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sDB() As String
            Get
                Return ResourceManager.GetString("sDB", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Separation() As String
            Get
                Return ResourceManager.GetString("Separation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Size() As String
            Get
                Return ResourceManager.GetString("Size", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLb2_fDownloadUpdate() As String
            Get
                Return ResourceManager.GetString("sLb2_fDownloadUpdate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl_fDownloadUpdate() As String
            Get
                Return ResourceManager.GetString("sLbl_fDownloadUpdate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fAbsGWL() As String
            Get
                Return ResourceManager.GetString("sLbl1_fAbsGWL", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl1_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl1_fAdd_TypMon", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fAddArea() As String
            Get
                Return ResourceManager.GetString("sLbl1_fAddArea", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sLbl1_fAddDocs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl1_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl1_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fBHinfo_about() As String
            Get
                Return ResourceManager.GetString("sLbl1_fBHinfo_about", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fBlasting() As String
            Get
                Return ResourceManager.GetString("sLbl1_fBlasting", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fChartEditValue() As String
            Get
                Return ResourceManager.GetString("sLbl1_fChartEditValue", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fCheckMissingFilesOnFTP() As String
            Get
                Return ResourceManager.GetString("sLbl1_fCheckMissingFilesOnFTP", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fConvergDemage() As String
            Get
                Return ResourceManager.GetString("sLbl1_fConvergDemage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl1_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fCoordFaces() As String
            Get
                Return ResourceManager.GetString("sLbl1_fCoordFaces", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fData4Grid() As String
            Get
                Return ResourceManager.GetString("sLbl1_fData4Grid", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fDef_CRS() As String
            Get
                Return ResourceManager.GetString("sLbl1_fDef_CRS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fDeformo() As String
            Get
                Return ResourceManager.GetString("sLbl1_fDeformo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fDeformoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl1_fDeformoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sLbl1_fDeleteArea", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fDilatoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl1_fDilatoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fDocuments() As String
            Get
                Return ResourceManager.GetString("sLbl1_fDocuments", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fDocuLorralinEdit() As String
            Get
                Return ResourceManager.GetString("sLbl1_fDocuLorralinEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fDurovMenu() As String
            Get
                Return ResourceManager.GetString("sLbl1_fDurovMenu", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fDynamoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl1_fDynamoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fEditRecipient() As String
            Get
                Return ResourceManager.GetString("sLbl1_fEditRecipient", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fEditRL() As String
            Get
                Return ResourceManager.GetString("sLbl1_fEditRL", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl1_fEditUser", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fErrorMessage() As String
            Get
                Return ResourceManager.GetString("sLbl1_fErrorMessage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sLbl1_fExportDiscont", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fExportEnviroData() As String
            Get
                Return ResourceManager.GetString("sLbl1_fExportEnviroData", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fExportGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl1_fExportGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fExportKonverg() As String
            Get
                Return ResourceManager.GetString("sLbl1_fExportKonverg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fExtenzoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl1_fExtenzoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sLbl1_fGeneralSelect", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fGroupAxes() As String
            Get
                Return ResourceManager.GetString("sLbl1_fGroupAxes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl1_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl1_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl1_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fInklino() As String
            Get
                Return ResourceManager.GetString("sLbl1_fInklino", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sLbl1_fInklinoEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sLbl1_fInterpolation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fLastChanges() As String
            Get
                Return ResourceManager.GetString("sLbl1_fLastChanges", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fLayerProp() As String
            Get
                Return ResourceManager.GetString("sLbl1_fLayerProp", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fLogIn() As String
            Get
                Return ResourceManager.GetString("sLbl1_fLogIn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fMap() As String
            Get
                Return ResourceManager.GetString("sLbl1_fMap", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fMap_about() As String
            Get
                Return ResourceManager.GetString("sLbl1_fMap_about", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fMeteo() As String
            Get
                Return ResourceManager.GetString("sLbl1_fMeteo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fOptions() As String
            Get
                Return ResourceManager.GetString("sLbl1_fOptions", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fOverLimit() As String
            Get
                Return ResourceManager.GetString("sLbl1_fOverLimit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fPickDates() As String
            Get
                Return ResourceManager.GetString("sLbl1_fPickDates", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fPiperMenu() As String
            Get
                Return ResourceManager.GetString("sLbl1_fPiperMenu", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fPrecipTotal() As String
            Get
                Return ResourceManager.GetString("sLbl1_fPrecipTotal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fReportViewer() As String
            Get
                Return ResourceManager.GetString("sLbl1_fReportViewer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fSearchObject() As String
            Get
                Return ResourceManager.GetString("sLbl1_fSearchObject", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fSeismicEdit() As String
            Get
                Return ResourceManager.GetString("sLbl1_fSeismicEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fSelect() As String
            Get
                Return ResourceManager.GetString("sLbl1_fSelect", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fSelectFile() As String
            Get
                Return ResourceManager.GetString("sLbl1_fSelectFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fSelectGeneral() As String
            Get
                Return ResourceManager.GetString("sLbl1_fSelectGeneral", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fSendMessageAdmin() As String
            Get
                Return ResourceManager.GetString("sLbl1_fSendMessageAdmin", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fStiffMenu() As String
            Get
                Return ResourceManager.GetString("sLbl1_fStiffMenu", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fSurveyEdit() As String
            Get
                Return ResourceManager.GetString("sLbl1_fSurveyEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fTiltEdit() As String
            Get
                Return ResourceManager.GetString("sLbl1_fTiltEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fUnsafeEdits() As String
            Get
                Return ResourceManager.GetString("sLbl1_fUnsafeEdits", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fUpdateDownloadProgress() As String
            Get
                Return ResourceManager.GetString("sLbl1_fUpdateDownloadProgress", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fViewPicture() As String
            Get
                Return ResourceManager.GetString("sLbl1_fViewPicture", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fViewTable_mini() As String
            Get
                Return ResourceManager.GetString("sLbl1_fViewTable_mini", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sLbl1_fWarningConverg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fWarningExtenzo() As String
            Get
                Return ResourceManager.GetString("sLbl1_fWarningExtenzo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fWarningMessage() As String
            Get
                Return ResourceManager.GetString("sLbl1_fWarningMessage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_fWarningSurvey() As String
            Get
                Return ResourceManager.GetString("sLbl1_fWarningSurvey", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl1_VersionHelper() As String
            Get
                Return ResourceManager.GetString("sLbl1_VersionHelper", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl10_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sLbl10_fAdd_Object", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl10_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sLbl10_fAdd_TypMon", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl10_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sLbl10_fAddDocs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl10_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sLbl10_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl10_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sLbl10_fBHinfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl10_fConvergence() As String
            Get
                Return ResourceManager.GetString("sLbl10_fConvergence", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl10_fEditUser() As String
            Get
                Return ResourceManager.GetString("sLbl10_fEditUser", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl10_fExportDiscont() As String
            Get
                Return ResourceManager.GetString("sLbl10_fExportDiscont", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl10_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sLbl10_fGeneralSelect", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl10_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sLbl10_fGTMGeolDok", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl10_fGTMPhotoDoc() As String
            Get
                Return ResourceManager.GetString("sLbl10_fGTMPhotoDoc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl10_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sLbl10_fHGEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sLbl10_fInklino() As String
            Get
                Return ResourceManager.GetString("sLbl10_fInklino", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

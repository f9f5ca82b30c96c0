Imports System.Reflection
Imports System.Resources

' Mono's Windows Forms crash when two threads drive forms at once, so the tests run one by one.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared setup of the tests: the program's strings, a login as esadmin through fLogIn, SQL on a
''' connection of the tests' own, a test area that the esadmin views show, and a closer of the
''' modal dialogs that a test opens.
''' </summary>
Friend Module TestSupport
    Sub UseStrings()
        If LocRM Is Nothing Then LocRM = New ResourceManager("esymon.WinFormStrings", GetType(fLogIn).Assembly)
    End Sub

    ''' <summary>Logs in as fMap_Load does: its temporary folder, then fLogIn with user, password and language, then OK.</summary>
    Sub LogIn()
        UseStrings()
        IO.Directory.CreateDirectory(sAppLocalTemp)
        Using f As New fLogIn
            f.Show()
            f.tbUserName.Text = "esadmin" : f.tbPassword.Text = "Admin.123" : f.cbLanguage.SelectedItem = "EN"
            f.btOK.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
    End Sub

    Private Function Command(c As MySqlConnection, sSql As String, nv() As Object) As MySqlCommand
        Dim cmd As New MySqlCommand(sSql, c)
        For k As Integer = 0 To nv.Length - 2 Step 2
            cmd.Parameters.AddWithValue(nv(k), nv(k + 1))
        Next
        Return cmd
    End Function

    ''' <summary>Runs SQL with name/value parameter pairs; returns the id of the row inserted last.</summary>
    Function Exec(sSql As String, ParamArray nv() As Object) As Integer
        Using c As New MySqlConnection("Server=127.0.0.1;Port=3306;Database=isymon;Uid=esadmin;Pwd=Admin.123;CharSet=utf8mb4")
            c.Open()
            Dim cmd = Command(c, sSql, nv)
            cmd.ExecuteNonQuery()
            Return CInt(cmd.LastInsertedId)
        End Using
    End Function

    Function Table(sSql As String, ParamArray nv() As Object) As DataTable
        Dim dt As New DataTable
        Using c As New MySqlConnection("Server=127.0.0.1;Port=3306;Database=isymon;Uid=esadmin;Pwd=Admin.123;CharSet=utf8mb4")
            Call New MySqlDataAdapter(Command(c, sSql, nv)).Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>The rows of a table as "value value ..." lines, to compare with Assert.Equal.</summary>
    Function Lines(dt As DataTable) As String()
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(o) Convert.ToString(o, Globalization.CultureInfo.InvariantCulture)))).ToArray
    End Function

    ''' <summary>Text to paste as from a spreadsheet: the lines joined by CR LF, each "|" in them a tab.</summary>
    Function Rows(ParamArray sLines() As String) As String
        Return String.Join(vbCrLf, sLines.Select(Function(s) s.Replace("|", vbTab)))
    End Function

    ''' <summary>
    ''' A new empty folder for the files a test picks in a file dialog: Mono's dialog deadlocks making
    ''' thumbnails when it opens in a folder with pictures, such as the shared temporary folder.
    ''' </summary>
    Function NewDir() As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N"))).FullName
    End Function

    ''' <summary>Brings the tab pages that hold c to the front, so that its buttons can be clicked.</summary>
    Sub Reveal(c As Control)
        Do While c IsNot Nothing
            If TypeOf c Is TabPage Then DirectCast(c.Parent, TabControl).SelectedTab = DirectCast(c, TabPage)
            c = c.Parent
        Loop
    End Sub

    ''' <summary>Pumps the message loop until cond holds, a minute at most (forms that load on a thread or a task); returns cond.</summary>
    Function WaitFor(cond As Func(Of Boolean)) As Boolean
        Dim tEnd = Now.AddSeconds(60)
        Do
            Application.DoEvents() : Threading.Thread.Sleep(10)
        Loop Until cond() OrElse Now > tEnd
        Return cond()
    End Function
End Module

''' <summary>
''' An area listed for esadmin (the current AreaName, after a login) with one monitoring type
''' written by sForm and the author "Tester"; New and Dispose remove every row of the area.
''' </summary>
Friend Class TestArea
    Implements IDisposable
    Public ReadOnly Name, Type As String

    Sub New(sName As String, Optional sForm As String = "fASCIIDataImportFin")
        Name = sName : Type = sName & "_type"
        Dispose()
        LogIn()
        Exec("INSERT INTO Areas (Area, Lang, Proj) VALUES (@A, 'EN', 5514);", "@A", Name)
        Exec("INSERT INTO User_areas (User_name, Area) VALUES ('esadmin', @A);", "@A", Name)
        Exec("INSERT INTO TypMon (Area, myType, FormWrite, FormRead) VALUES (@A, @T, @F, @F);", "@A", Name, "@T", Type, "@F", sForm)
        Exec("INSERT INTO Authors (Area, Author) VALUES (@A, 'Tester');", "@A", Name)
        AreaName = Name
    End Sub

    Function AddObject(sName As String, Optional dDepth As Double = 0) As Integer
        Dim iOID = Exec("INSERT INTO Objects_pnts (Short_name, Area, Type, Depth) VALUES (@N, @A, @T, @D);", "@N", sName, "@A", Name, "@T", Type, "@D", dDepth)
        Exec("INSERT INTO OrderObjects (OID, Ord, Short_name, Area) VALUES (@O, @O, @N, @A);", "@O", iOID, "@N", sName, "@A", Name)
        Return iOID
    End Function

    ''' <summary>
    ''' The edit forms number a new object after Max(Ord) of OrderObjects, which is NULL on a new
    ''' schema: a row of the area's own (no object) gives them a number to follow.
    ''' </summary>
    Sub OrderRow()
        Exec("INSERT INTO OrderObjects (Ord, Area) VALUES (0, @A);", "@A", Name)
    End Sub

    ''' <summary>A sample of the object at sDate, with one value when sParam is given; returns its SID.</summary>
    Function Sample(iOID As Integer, sDate As String, Optional sParam As String = Nothing, Optional sOp As String = "=", Optional dVal As Double = 0) As Integer
        Dim iSID = Exec("INSERT INTO SampleTab (Short_name, myDate, myType, Area, Staff, OID) SELECT Short_name, @D, Type, Area, 'Tester', OID FROM Objects_pnts WHERE OID = @O;", "@D", sDate, "@O", iOID)
        If sParam IsNot Nothing Then Exec("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar) VALUES (@S, @P, @Op, @V);", "@S", iSID, "@P", sParam, "@Op", sOp, "@V", dVal)
        Return iSID
    End Function

    Sub Dispose() Implements IDisposable.Dispose
        Remove(Name)
    End Sub

    ''' <summary>Removes every row of the areas, also of areas that a form created.</summary>
    Shared Sub Remove(ParamArray sAreas() As String)
        For Each a In sAreas
            For Each s In {"ValueTab", "GeolDokTab"}
                Exec("DELETE FROM " & s & " WHERE SID IN (SELECT SID FROM SampleTab WHERE Area = @A);", "@A", a)
            Next
            Exec("DELETE FROM ObjectsRL WHERE OID IN (SELECT OID FROM Objects_pnts WHERE Area = @A);", "@A", a)
            For Each s In {"Objects_data", "ParamObjectLimit", "Deleted_data", "AlertRecipients", "ConvergComment", "TypTube", "TypMouth", "TypStope", "Warning",
                           "SampleTab", "Objects_pnts", "OrderObjects", "Documents", "TypDoc", "TypMon", "Authors", "AreaForms", "User_areas", "Areas"}
                Exec("DELETE FROM " & s & " WHERE Area = @A;", "@A", a)
            Next
        Next
    End Sub
End Class

''' <summary>
''' Closes every modal dialog (message box, fErrorMessage...) that the test's thread opens while
''' this lives, and keeps its text: the message of a message box, else the form's name and the
''' text of its rich text boxes. A file dialog gets the next name of Files (typed into its file
''' name box, then Open/Save) while there is one. With Yes, a dialog is answered Yes, not closed,
''' and a folder dialog OK (its SelectedPath set before).
''' </summary>
Friend Class Dialogs
    Implements IDisposable
    Public ReadOnly Texts As New List(Of String)
    Public ReadOnly Files As New Queue(Of String)
    Public Yes As Boolean
    Private WithEvents Tmr As New Timer With {.Interval = 50, .Enabled = True}

    Sub New()
        ForgetFolder()
    End Sub

    ''' <summary>Mono's file dialog opens in the folder it remembers and hangs there when that folder is gone or holds pictures.</summary>
    Private Shared Sub ForgetFolder()
        GetType(Form).Assembly.GetType("System.Windows.Forms.MWFConfig").GetMethod("SetValue").Invoke(Nothing, {"FileDialog", "LastFolder", NewDir()})
    End Sub

    Private Shared Function Field(o As Object, sName As String, Optional t As Type = Nothing) As Object
        Return If(t, o.GetType).GetField(sName, BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(o)
    End Function

    Private Sub Tmr_Tick(sender As Object, e As EventArgs) Handles Tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso Not x.InvokeRequired).ToList
            Dim fd = TryCast(Field(f, "owner"), FileDialog)
            If fd IsNot Nothing AndAlso Files.Count > 0 Then
                CType(Field(fd, "fileNameComboBox", GetType(FileDialog)), ComboBox).Text = Files.Dequeue
                CType(Field(fd, "openSaveButton", GetType(FileDialog)), Button).PerformClick()
                ForgetFolder()
            ElseIf Yes AndAlso TypeOf Field(f, "owner") Is FolderBrowserDialog Then
                CType(Field(Field(f, "owner"), "okButton"), Button).PerformClick()
            Else
                Texts.Add(If(CStr(Field(f, "msgbox_text")), f.Name & ": " & String.Join(" ", f.Controls.OfType(Of RichTextBox).Select(Function(r) r.Text))))
                If Yes Then f.DialogResult = DialogResult.Yes Else f.Close()
            End If
        Next
    End Sub

    ''' <summary>Also runs the finalizers now: Mono's GDI+ is not safe when they free drawing objects while a form paints.</summary>
    Sub Dispose() Implements IDisposable.Dispose
        Tmr.Dispose()
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub
End Class

''' <summary>Keeps the exceptions handed to Application.ThreadException while this lives: Mono hands an exception of a form's Load there, not to Show.</summary>
Friend Class LoadErrors
    Implements IDisposable
    Public ReadOnly Errors As New List(Of Exception)
    Private ReadOnly Handler As Threading.ThreadExceptionEventHandler = Sub(s, e) Errors.Add(e.Exception)

    Sub New()
        AddHandler Application.ThreadException, Handler
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.ThreadException, Handler
    End Sub
End Class

''' <summary>Gives the area a language of its own (H2) whose parameters lack the displacement, while this lives.</summary>
Friend Class LanguageWithoutDisplacement
    Implements IDisposable

    Sub New(sArea As String)
        Exec("DROP TABLE IF EXISTS Parameter_H2, OrderParam_H2; CREATE TABLE Parameter_H2 AS SELECT * FROM Parameter_EN WHERE Uni_name <> 'displacement'; " &
             "CREATE TABLE OrderParam_H2 AS SELECT * FROM OrderParam_EN; UPDATE Areas SET Lang = 'H2' WHERE Area = @A;", "@A", sArea)
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        Exec("DROP TABLE IF EXISTS Parameter_H2, OrderParam_H2;")
    End Sub
End Class

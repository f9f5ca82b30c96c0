Imports MySql.Data.MySqlClient

''' <summary>
''' Lists, adds and renames the rows of one area in the table chosen by sKind: "TypMon"
''' (monitoring types with the forms that write and read them), "Authors", "TypTube",
''' "TypMouth" or "TypStope".
''' </summary>
Public Class fAdd_TypMon
    ''' <summary>
    ''' The name last chosen or saved; empty when none was. The callers select it afterwards.
    ''' </summary>
    Public sOutputType As String = ""
    ''' <summary>
    ''' Areas whose rows were added or changed (one entry per save).
    ''' </summary>
    Public AreasEdited As New List(Of String)

    Private sArea As String
    Private sKind As String
    Private sTable, sKey, sCol As String
    ''' <summary>
    ''' Holds the rows of the selected area. Row i matches list entry i because ReadItems fills both
    ''' in the same order. The selection handler and btSave_Click index it by lbItems.SelectedIndex.
    ''' </summary>
    Private dtItems As DataTable

    ''' <summary>
    ''' Any Kind not listed, "TypMon" included, falls to the TypMon table, so sTable, sKey and sCol
    ''' are always set to one of five fixed sets before they are joined into SQL text.
    ''' </summary>
    Public Sub New(ByVal Area As String, ByVal Kind As String)
        InitializeComponent()
        sArea = Area
        sKind = Kind
        ' Table, key and name column of each kind, as the rest of the program names them.
        Select Case Kind
            Case "Authors" : sTable = "Authors" : sKey = "AuID" : sCol = "Author"
            Case "TypTube" : sTable = "TypTube" : sKey = "TTID" : sCol = "myType"
            Case "TypMouth" : sTable = "TypMouth" : sKey = "MoID" : sCol = "myType"
            Case "TypStope" : sTable = "TypStope" : sKey = "StID" : sCol = "myType"
            Case Else : sTable = "TypMon" : sKey = "TID" : sCol = "myType"
        End Select
    End Sub

    ''' <summary>
    ''' Sets the captions, prepares the form-name and shape boxes for TypMon only, then fills the
    ''' area list. The area list comes from a view named after the user, grouped so each area
    ''' appears once.
    ''' </summary>
    Private Sub fAdd_TypMon_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Select Case sKind
            Case "Authors" : Me.Text = LocRM.GetString("sLbl17_fAdd_TypMon")
            Case "TypTube" : Me.Text = LocRM.GetString("Tube")
            Case "TypMouth" : Me.Text = LocRM.GetString("Mouth")
            Case "TypStope" : Me.Text = LocRM.GetString("Stope")
            Case Else : Me.Text = LocRM.GetString("sLbl1_fAdd_TypMon")
        End Select
        Label1.Text = LocRM.GetString("Area") & ":"
        Label2.Text = LocRM.GetString("myName") & ":"
        rbNew.Text = LocRM.GetString("sLbl5_fAdd_TypMon")
        rbEdit.Text = LocRM.GetString("sLbl6_fAdd_TypMon")
        btSave.Text = LocRM.GetString("myOK")
        btClose.Text = LocRM.GetString("Close")
        myStatusLabel.Text = LocRM.GetString("Ready")

        Try
            If sTable = "TypMon" Then
                ' The form names offered are those the monitoring types already use.
                Dim dtForms As New DataTable
                Dim daF As New MySqlDataAdapter("SELECT DISTINCT FormWrite, FormRead FROM TypMon;", conn)
                daF.Fill(dtForms)
                ' Distinct is applied again per column because the query's DISTINCT works on the
                ' pair. For example, rows (A,B) and (A,C) would otherwise list A twice under
                ' FormWrite.
                cbFormWrite.Items.AddRange(dtForms.AsEnumerable.Select(Function(r) r("FormWrite").ToString).Distinct.ToArray)
                cbFormRead.Items.AddRange(dtForms.AsEnumerable.Select(Function(r) r("FormRead").ToString).Distinct.ToArray)
                cbShape.SelectedIndex = 0
            Else
                For Each c As Control In New Control() {Label3, Label4, Label5, cbFormWrite, cbFormRead, cbShape}
                    c.Visible = False
                Next
            End If
            Dim dt As New DataTable
            Dim da As New MySqlDataAdapter("SELECT Area FROM `vUser_areas_" & UserName & "` GROUP BY Area;", conn)
            da.Fill(dt)
            For Each r As DataRow In dt.Rows
                cbArea.Items.Add(r("Area").ToString)
            Next
            ' Setting SelectedItem raises cbArea_SelectedIndexChanged, which loads the list. If
            ' sArea is not among the user's areas, the list stays empty until an area is picked.
            If cbArea.Items.Contains(sArea) Then cbArea.SelectedItem = sArea
        Catch ex As Exception
            ShowError(ex, "fAdd_TypMon_Load")
        End Try
    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If Not IsNothing(cbArea.SelectedItem) Then ReadItems()
    End Sub

    ''' <summary>
    ''' Aliasing the key to ID and the name column to Name lets the rest of the form work the same
    ''' for every table. The three extra columns are read only for TypMon.
    ''' </summary>
    Private Sub ReadItems()
        Dim sExtra As String = If(sTable = "TypMon", ", FormWrite, FormRead, ShapeType", "")
        dtItems = New DataTable
        Dim da As New MySqlDataAdapter("SELECT " & sKey & " AS ID, " & sCol & " AS Name" & sExtra & " FROM " & sTable & " WHERE Area = @Area ORDER BY " & sCol & ";", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
        da.Fill(dtItems)
        lbItems.Items.Clear()
        For Each r As DataRow In dtItems.Rows
            lbItems.Items.Add(r("Name").ToString)
        Next
        ' Returns the form to add mode after every reload. When this changes the state,
        ' rbNew_CheckedChanged clears the selection and the name box.
        rbNew.Checked = True
    End Sub

    Private Sub lbItems_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbItems.SelectedIndexChanged
        ' An index of -1 arrives when the list is cleared or rbNew resets it, and there is no row
        ' to show then.
        If lbItems.SelectedIndex < 0 Then Exit Sub
        Dim r As DataRow = dtItems.Rows(lbItems.SelectedIndex)
        ' Merely selecting a row reports its name to the caller, even if nothing is saved.
        sOutputType = r("Name").ToString
        tbName.Text = sOutputType
        If sTable = "TypMon" Then
            cbFormWrite.Text = r("FormWrite").ToString
            cbFormRead.Text = r("FormRead").ToString
            ' Any ShapeType other than "pnts", empty included, is shown as "plgs".
            cbShape.SelectedItem = If(r("ShapeType").ToString = "pnts", "pnts", "plgs")
        End If
        rbEdit.Checked = True
    End Sub

    Private Sub rbNew_CheckedChanged(sender As Object, e As EventArgs) Handles rbNew.CheckedChanged
        If rbNew.Checked Then
            ' This raises lbItems_SelectedIndexChanged, which returns at its guard. sOutputType
            ' keeps the last selected name.
            lbItems.SelectedIndex = -1
            tbName.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Checks run in this order: an area is chosen, the trimmed name is not empty, and a row is
    ''' selected in edit mode. Only then is the duplicate check made and the statement built.
    ''' </summary>
    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        If IsNothing(cbArea.SelectedItem) Then MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, Me.Text) : Exit Sub
        Dim sName As String = tbName.Text.Trim
        If sName = "" Then MsgBox(LocRM.GetString("sMsg1_fAdd_TypMon"), MsgBoxStyle.Exclamation, Me.Text) : Exit Sub
        If rbEdit.Checked AndAlso lbItems.SelectedIndex < 0 Then MsgBox(LocRM.GetString("sMsg2_fAdd_TypMon"), MsgBoxStyle.Exclamation, Me.Text) : Exit Sub
        ' A name may stand once per area; a renamed row may keep its own name.
        Dim oID As Object = If(rbEdit.Checked, dtItems.Rows(lbItems.SelectedIndex)("ID"), Nothing)
        ' The match ignores case, so "Abc" blocks "abc". In add mode oID is Nothing, and
        ' Equals(Nothing) is False for every row, so any row with the same name blocks the insert.
        If dtItems.AsEnumerable.Any(Function(r) String.Equals(r("Name").ToString, sName, StringComparison.OrdinalIgnoreCase) AndAlso Not r("ID").Equals(oID)) Then
            MsgBox(LocRM.GetString("sMsg3_fAdd_TypMon"), MsgBoxStyle.Exclamation, Me.Text) : Exit Sub
        End If

        Dim sSql As String
        If rbEdit.Checked Then
            ' Only the key is used in the WHERE, so an edit never moves a row to another area.
            sSql = "UPDATE " & sTable & " SET " & sCol & " = @Name" & If(sTable = "TypMon", ", FormWrite = @FormWrite, FormRead = @FormRead, ShapeType = @ShapeType", "") & " WHERE " & sKey & " = @ID;"
        Else
            sSql = If(sTable = "TypMon", "INSERT INTO TypMon (Area, myType, FormWrite, FormRead, ShapeType) VALUES (@Area, @Name, @FormWrite, @FormRead, @ShapeType);",
                      "INSERT INTO " & sTable & " (Area, " & sCol & ") VALUES (@Area, @Name);")
        End If
        ' All six parameters are added whichever statement was built; each statement refers only
        ' to the ones it needs.
        Dim cmd As New MySqlCommand(sSql, conn)
        cmd.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
        cmd.Parameters.AddWithValue("@Name", sName)
        cmd.Parameters.AddWithValue("@ID", oID)
        cmd.Parameters.AddWithValue("@FormWrite", cbFormWrite.Text)
        cmd.Parameters.AddWithValue("@FormRead", cbFormRead.Text)
        cmd.Parameters.AddWithValue("@ShapeType", cbShape.Text)
        Try
            ' The connection is opened here and closed in Finally. On failure the method leaves
            ' before recording the area or reloading the list.
            conn.Open()
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ShowError(ex, "btSave_Click")
            Exit Sub
        Finally
            conn.Close()
        End Try

        ' Saving the same area twice records it twice.
        AreasEdited.Add(cbArea.SelectedItem.ToString)
        ' ReadItems switches to add mode. Selecting the saved name on the next line switches back
        ' to edit mode through the list's selection handler.
        ReadItems()
        ' Selecting the saved name sets sOutputType for the caller.
        lbItems.SelectedItem = sName
        myStatusLabel.Text = LocRM.GetString("sMsg4_fAdd_TypMon")
    End Sub

    ''' <summary>
    ''' The report names the area the form was opened with, not the area currently chosen in cbArea.
    ''' </summary>
    Private Sub ShowError(ex As Exception, sSub As String)
        Dim VersionHelper As New VersionHelper
        Using fChyba As New fErrorMessage(ex.Message, ex.ToString, "Class: fAdd_TypMon; Sub: " & sSub & ", Area: " & sArea & ", Kind: " & sKind & ", User: " & UserName & getMacAddressHostName() & ", Version: " & VersionHelper.GetCurrentVersion())
            fChyba.ShowDialog()
        End Using
    End Sub
End Class

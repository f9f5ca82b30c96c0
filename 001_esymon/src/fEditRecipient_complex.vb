' Lets the user view and delete alert recipients filtered by area and monitoring type, and opens a
' separate editor for adding them. On load, the areas visible to the current user are read into
' dtAreaEPSG and the area combo box. Every recipient for those areas, plus the '*' wildcard rows,
' is then loaded once into dtRecipients. Choosing an area refills the monitoring-type combo, and
' each selection change filters dtRecipients in memory and rebuilds the list view. After a delete,
' or an edit that reports changes, both the cached table and the view are reloaded with the
' current filter.
Imports MySql.Data.MySqlClient

Public Class fEditRecipient_complex
    Dim dtAreaEPSG As DataTable
    Dim sAreaName As String
    Dim sTypMon As String
    ''' <summary>
    ''' Both optional values preselect the combos once the form loads; sTypMon is kept and reapplied
    ''' every time ReadTypMonit runs.
    ''' </summary>
    Public Sub New(Optional ByVal locAreaName As String = "", Optional ByVal TypMon As String = "")
        InitializeComponent()
        sAreaName = locAreaName
        sTypMon = TypMon
    End Sub

    Private Sub fEditRecipient_complex_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Labels
        Me.Text = LocRM.GetString("sLbl1_fEditRecipient")             'Edit_Alert_Recipients

        Label1.Text = LocRM.GetString("Area") & ":"                   'area
        Label2.Text = LocRM.GetString("TypMon") & ":"                 'TypMon
        Label3.Text = LocRM.GetString("Recipients") & ":"                 'recipients
        btEditRecipient.Text = LocRM.GetString("sLbl4_fEditRecipient")     'Add/Delete recipient
        tsmiDelete.Text = LocRM.GetString("Delete")

        ' Order matters: ReadRecipTable builds its IN list from dtAreaEPSG, which ReadArea fills.
        ReadArea()
        ReadRecipTable()
        If sAreaName <> "" Then
            ' Setting SelectedItem raises cbArea_SelectedIndexChanged, which loads the monitoring
            ' types and recipients; if no item equals sAreaName, nothing is selected and the list
            ' view is left unfilled.
            For i = 0 To cbArea.Items.Count - 1
                If cbArea.Items(i).ToString = sAreaName Then
                    cbArea.SelectedItem = cbArea.Items(i)
                End If
            Next
        Else
            ' With no preset area, only the wildcard '*' recipients are listed.
            ReadRecip("", "")
        End If
    End Sub
    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If Not IsNothing(cbArea.SelectedItem) Then
            ' ReadTypMonit may set cbMonit.SelectedItem itself, which fires
            ' cbMonit_SelectedIndexChanged and calls ReadRecip; the ReadRecip below then rebuilds
            ' the same view once more.
            ReadTypMonit(cbArea.SelectedItem)
            If IsNothing(cbMonit.SelectedItem) Then
                ReadRecip(cbArea.SelectedItem, "")
            Else
                ReadRecip(cbArea.SelectedItem, cbMonit.SelectedItem)
            End If
        End If
    End Sub

    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        ' cbMonit is only filled by ReadTypMonit after an area has been chosen, so
        ' cbArea.SelectedItem is set whenever a type is.
        If Not IsNothing(cbMonit.SelectedItem) Then ReadRecip(cbArea.SelectedItem, cbMonit.SelectedItem)
    End Sub
#Region "Recipients"
    Private Sub btEditRecipient_Click(sender As Object, e As EventArgs) Handles btEditRecipient.Click
        Dim Rec As fEditRecipient
        Dim sArea As String
        Dim sMon As String
        ' Select Case True runs the first Case that is True. The filter is captured before the
        ' dialog opens so the view is refreshed with the filter it was opened with.
        Select Case True
            Case IsNothing(cbArea.SelectedItem)
                Rec = New fEditRecipient("", "")
                sArea = ""
                sMon = ""
            Case Not IsNothing(cbArea.SelectedItem) And IsNothing(cbMonit.SelectedItem)
                Rec = New fEditRecipient(cbArea.SelectedItem, "")
                sArea = cbArea.SelectedItem
                sMon = ""
            Case Else
                Rec = New fEditRecipient(cbArea.SelectedItem, cbMonit.SelectedItem)
                sArea = cbArea.SelectedItem
                sMon = cbMonit.SelectedItem
        End Select
        Rec.ShowDialog()
        ' Reloads only when the editor reports a change, which avoids a database round trip on
        ' cancel.
        If Rec.RecipientsEdited Then
            ReadRecipTable()
            ReadRecip(sArea, sMon)
        End If
        Rec.Dispose()
    End Sub
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        Dim Area As String
        Dim Mon As String
        If lvRecipients.CheckedItems.Count > 0 Then
            ' Each checked row deletes every database row that matches all four shown columns, so
            ' identical rows go together; SubItems 0 to 3 are Name, Email, Area and TypMon, in the
            ' order ReadRecip adds them.
            For Each item As ListViewItem In lvRecipients.CheckedItems
                'Must set SQL_SAFE_UPDATE = 0 for this session because connection uses columns that are not keys.
                Dim De2 As String = "SET SQL_SAFE_UPDATES = 0;"
                Dim DeleteCmd2 As New MySqlCommand(De2, conn)
                conn.Open()
                DeleteCmd2.ExecuteNonQuery()
                conn.Close()

                Dim De As String = "DELETE FROM AlertRecipients WHERE Name = @Name AND Email = @Email AND Area = @Area AND TypMon = @TypMon;"
                Dim DeleteCmd As New MySqlCommand(De, conn)
                DeleteCmd.Parameters.AddWithValue("@Name", item.SubItems(0).Text)
                DeleteCmd.Parameters.AddWithValue("@Email", item.SubItems(1).Text)
                DeleteCmd.Parameters.AddWithValue("@Area", item.SubItems(2).Text)
                DeleteCmd.Parameters.AddWithValue("@TypMon", item.SubItems(3).Text)
                conn.Open()
                DeleteCmd.ExecuteNonQuery()
                conn.Close()

                Dim De3 As String = "SET SQL_SAFE_UPDATES = 1;"
                Dim DeleteCmd3 As New MySqlCommand(De3, conn)
                conn.Open()
                DeleteCmd3.ExecuteNonQuery()
                conn.Close()
            Next
            ' The current combo selection is read again after all deletes, so the reloaded view
            ' keeps the same filter.
            Select Case True
                Case IsNothing(cbArea.SelectedItem)
                    Area = ""
                    Mon = ""
                Case Not IsNothing(cbArea.SelectedItem) And IsNothing(cbMonit.SelectedItem)
                    Area = cbArea.SelectedItem
                    Mon = ""
                Case Else
                    Area = cbArea.SelectedItem
                    Mon = cbMonit.SelectedItem
            End Select
            ReadRecipTable()
            ReadRecip(Area, Mon)
        End If
    End Sub

    Dim dtRecipients As DataTable
    Private Sub ReadRecipTable()
        Dim myArea As String = "In ('*', "
        For i = 0 To dtAreaEPSG.Rows.Count - 1
            myArea += "@Area" & i & ", "
        Next
        ' Drops the trailing ", " and closes the list, so three areas give "In ('*', @Area0, @Area1,
        ' @Area2)".
        myArea = Microsoft.VisualBasic.Left(myArea, Len(myArea) - 2) & ")"
        Dim strSelectCommand As String = "SELECT * FROM AlertRecipients WHERE Area " & myArea & ";"
        Dim AdapterRecipients As New MySql.Data.MySqlClient.MySqlDataAdapter(strSelectCommand, conn)
        For i = 0 To dtAreaEPSG.Rows.Count - 1
            AdapterRecipients.SelectCommand.Parameters.AddWithValue("@Area" & i, dtAreaEPSG.Rows(i).Item("Area").ToString)
        Next

        ' A new table is created on each call, so the previous cache is replaced rather than
        ' merged.
        dtRecipients = New DataTable
        dtRecipients.Clear()
        AdapterRecipients.Fill(dtRecipients)
    End Sub
    ''' <summary>
    ''' Filters the cached dtRecipients with DataTable.Select rather than querying the database.
    ''' Single quotes are doubled for the filter syntax, so an area O'Hara becomes 'O''Hara'. An
    ''' empty area with a non-empty type falls to Case Else and matches Area = ''.
    ''' </summary>
    Private Sub ReadRecip(Optional ByVal sArea As String = "", Optional ByVal sType As String = "")
        Dim drowRecip() As DataRow
        Dim ImageList1 = New ImageList()
        Dim ImageList2 = New ImageList()
        Select Case True
            Case sArea = "" And sType = ""
                drowRecip = dtRecipients.Select("Area = '*'")
            Case sArea <> "" And sType = ""
                drowRecip = dtRecipients.Select("Area = '" & sArea.Replace("'", "''") & "'")
            Case Else

                drowRecip = dtRecipients.Select("Area = '" & sArea.Replace("'", "''") & "' AND TypMon = '" & sType.Replace("'", "''") & "'")
        End Select
        ' Clear removes the columns as well as the items, which is why the columns are added again
        ' below on every call.
        lvRecipients.Clear()
        lvRecipients.View = View.Details
        lvRecipients.LabelEdit = False
        lvRecipients.AllowColumnReorder = True
        lvRecipients.CheckBoxes = True
        lvRecipients.FullRowSelect = True
        lvRecipients.GridLines = True
        lvRecipients.SmallImageList = (ImageList1)
        lvRecipients.LargeImageList = (ImageList2)
        lvRecipients.MultiSelect = True


        lvRecipients.Columns.Add(LocRM.GetString("myNamePerson")) 'Name
        lvRecipients.Columns.Add("Email")
        lvRecipients.Columns.Add(LocRM.GetString("Area")) 'Area
        lvRecipients.Columns.Add(LocRM.GetString("TypMon")) 'TypMon
        If drowRecip.Count > 0 Then
            For i As Integer = 0 To drowRecip.Count - 1
                ' Name is the item text and the other three fields become subitems, so column
                ' order and SubItems indices stay aligned.
                Dim listItem As New ListViewItem(drowRecip(i).Item("Name").ToString)
                Dim listSubItem As New ListViewItem.ListViewSubItem()
                listSubItem.Text = drowRecip(i).Item("Email")
                listItem.SubItems.Add(listSubItem)

                Dim listSubItem2 As New ListViewItem.ListViewSubItem()
                listSubItem2.Text = drowRecip(i).Item("Area")
                listItem.SubItems.Add(listSubItem2)

                Dim listSubItem3 As New ListViewItem.ListViewSubItem()
                listSubItem3.Text = drowRecip(i).Item("TypMon")
                listItem.SubItems.Add(listSubItem3)

                lvRecipients.Items.AddRange(New ListViewItem() {listItem})
            Next
        End If
        ' Sizing runs after the rows are added so widths fit the longest value in each column.
        lvRecipients.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub

#End Region

#Region "Areaes"
    ''' <summary>
    ''' Fills dtAreaEPSG from the per-user view vUser_areas_&lt;UserName&gt;, left-joined to the
    ''' epsg and esri tables on Proj and grouped so that each area and projection combination
    ''' appears once; only the Area column is used in this form.
    ''' </summary>
    Private Sub ReadArea()
        If Not IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" Then
            Dim strSelectCommand As String = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD 
                FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD;"
            Dim Adapter As New MySql.Data.MySqlClient.MySqlDataAdapter(strSelectCommand, conn)
            dtAreaEPSG = New DataTable
            dtAreaEPSG.Clear()
            Adapter.Fill(dtAreaEPSG)

            ' Items are appended without clearing cbArea first.
            For i = 0 To dtAreaEPSG.Rows.Count - 1
                cbArea.Items.Add(dtAreaEPSG.Rows(i).Item("Area").ToString)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Lists the monitoring types for one area from the per-user view vTypMon_&lt;UserName&gt;.
    ''' </summary>
    Private Sub ReadTypMonit(ByVal sArea As String)
        Dim dt As New DataTable
        Dim Adapter1 As MySqlDataAdapter
        Dim strSelectCommand2 As String = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @Area;"
        dt = New DataTable
        Adapter1 = New MySqlDataAdapter(strSelectCommand2, conn)
        Adapter1.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        Adapter1.Fill(dt)
        ' The selection is cleared before the items so the old type does not stay selected while
        ' the list is refilled.
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()
        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                cbMonit.Items.Add(dt.Rows(i).Item("myType"))
            Next
        End If

        ' A preset type is applied on every area change. With no preset, a single type is selected
        ' automatically, which triggers ReadRecip through the type handler; otherwise the combo is
        ' enabled so the user can choose.
        If sTypMon <> "" Then
            cbMonit.SelectedItem = sTypMon
        Else
            If dt.Rows.Count = 1 Then
                cbMonit.SelectedItem = cbMonit.Items(0)
            Else
                cbMonit.Enabled = True
            End If
        End If

    End Sub

#End Region

End Class

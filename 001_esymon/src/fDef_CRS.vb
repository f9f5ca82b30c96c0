' Lets the user pick a coordinate reference system code from the MySQL tables epsg and esri, shown
' together in one two-column list with the code first and its description second. On load both
' tables are read in full through the shared connection conn. The search button rebuilds the list
' from filtered queries on the same two tables. OK stores the first column of the selected row in
' iOut, exposed as iEPSG, and closes with DialogResult.OK, so a caller should read iEPSG only
' after an OK result.
Imports MySql.Data.MySqlClient

Public Class fDef_CRS

    ''' <summary>
    ''' Holds the chosen code, which stays 0 until OK is pressed with a row selected.
    ''' </summary>
    Dim iOut As Integer
    Public ReadOnly Property iEPSG
        Get
            Return iOut
        End Get
    End Property

    Private Sub fDef_CRS_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        'EPSG
        Dim sQuery As String = "SELECT * FROM epsg;"
        Dim da As New MySqlDataAdapter(sQuery, conn)
        Dim dataTable As New DataTable
        dataTable.Clear()
        da.Fill(dataTable)

        'set listview attributes
        ListView1.Clear()
        ' Clearing the list view removes its columns as well as its items, so the view settings
        ' and both columns are set again here.
        ListView1.View = View.Details
        ListView1.CheckBoxes = False
        ListView1.LabelEdit = False
        ListView1.AllowColumnReorder = False
        ListView1.FullRowSelect = True
        ListView1.GridLines = True
        ' The code column is 80 wide here but 55 after a search, so the width changes once the
        ' user searches.
        ListView1.Columns.Add("EPSG_ESRI", 80, HorizontalAlignment.Left)
        ListView1.Columns.Add(LocRM.GetString("Description"), 220, HorizontalAlignment.Left)

        'visualizzo tutto
        For i = 0 To dataTable.Rows.Count - 1
            'prima colonna
            Dim itmX As New ListViewItem(dataTable.Rows(i).Item("EPSG").ToString)
            'sotto elementi della riga (colonna dalla 2 in poi)
            itmX.SubItems.Add(dataTable.Rows(i).Item("Descript").ToString)
            'inserisco la riga nel listview
            ListView1.Items.Add(itmX)
        Next

        'ESRI
        sQuery = "SELECT * FROM esri;"
        ' The esri rows are added after the epsg rows in the same list, and are read through the
        ' same EPSG and Descript column names, so both tables need those names.
        da = New MySqlDataAdapter(sQuery, conn)
        dataTable = New DataTable
        dataTable.Clear()
        da.Fill(dataTable)

        'visualizzo tutto
        For i = 0 To dataTable.Rows.Count - 1
            'prima colonna
            Dim itmX As New ListViewItem(dataTable.Rows(i).Item("EPSG").ToString)
            'sotto elementi della riga (colonna dalla 2 in poi)
            itmX.SubItems.Add(dataTable.Rows(i).Item("Descript").ToString)
            'inserisco la riga nel listview
            ListView1.Items.Add(itmX)
        Next


        ' The caption, label and button texts come from localized resources under form-specific
        ' keys.
        Me.Text = LocRM.GetString("sLbl1_fDef_CRS")

        Label1.Text = LocRM.GetString("sLbl2_fDef_CRS")
        btSearch.Text = LocRM.GetString("sLbl3_fDef_CRS")
        btCancel.Text = LocRM.GetString("Cancel")

    End Sub

    Private Sub btSearch_Click(sender As Object, e As EventArgs) Handles btSearch.Click

        'EPSG
        Dim sQuery As String
        ' Empty search text does nothing, and the list keeps whatever it showed before.
        If tbSearch.Text <> "" Then
            ' Text that parses as a number goes on to the integer test below, while any other text
            ' searches the descriptions.
            If IsNumeric(tbSearch.Text) Then
                ' A whole number such as 4326 is matched exactly against the code column; a
                ' fractional one such as 4326.5, or one outside the Integer range, falls back to the description search.
                If CDbl(tbSearch.Text) Mod 1 = 0 AndAlso CDbl(tbSearch.Text) >= Integer.MinValue AndAlso CDbl(tbSearch.Text) <= Integer.MaxValue Then
                    'numero intero
                    sQuery = "SELECT * FROM epsg WHERE EPSG = " & CInt(tbSearch.Text) & ";"
                Else
                    'numero non intero
                    sQuery = "SELECT * FROM epsg WHERE Descript like @search;"
                End If
            Else
                'stringa
                sQuery = "SELECT * FROM epsg WHERE Descript like @search;"
            End If

            Dim da As New MySqlDataAdapter(sQuery, conn)
            ' The @search parameter is added on every path and is only used by the LIKE queries,
            ' where text such as WGS becomes %WGS% and matches any description containing it. On
            ' the integer path, 4326 is joined into the query text as the converted Integer.
            da.SelectCommand.Parameters.AddWithValue("@search", "%" & tbSearch.Text & "%")
            Dim dataTable As New DataTable
            dataTable.Clear()
            da.Fill(dataTable)

            ' The earlier results are thrown away, and the list is rebuilt from the epsg matches
            ' first, then the esri matches.
            ListView1.Clear()
            ListView1.View = View.Details
            ListView1.CheckBoxes = False
            ListView1.LabelEdit = False
            ListView1.AllowColumnReorder = False
            ListView1.FullRowSelect = True
            ListView1.GridLines = True
            ListView1.Columns.Add("EPSG_ESRI", 55, HorizontalAlignment.Left)
            ListView1.Columns.Add(LocRM.GetString("Description"), 200, HorizontalAlignment.Left)
            For i = 0 To dataTable.Rows.Count - 1
                'prima colonna
                Dim itmX As New ListViewItem(dataTable.Rows(i).Item("EPSG").ToString)
                'sotto elementi della riga (colonna dalla 2 in poi)
                itmX.SubItems.Add(dataTable.Rows(i).Item("Descript").ToString)
                'inserisco la riga nel listview
                ListView1.Items.Add(itmX)
            Next

            'ESRI
            If IsNumeric(tbSearch.Text) Then
                ' Repeats the epsg test for the esri table, so a given text takes the same branch
                ' for both tables.
                If CDbl(tbSearch.Text) Mod 1 = 0 AndAlso CDbl(tbSearch.Text) >= Integer.MinValue AndAlso CDbl(tbSearch.Text) <= Integer.MaxValue Then
                    'numero intero
                    sQuery = "SELECT * FROM esri WHERE EPSG = " & CInt(tbSearch.Text) & ";"
                Else
                    'numero non intero
                    sQuery = "SELECT * FROM esri WHERE Descript like @search;"
                End If
            Else
                'stringa
                sQuery = "SELECT * FROM esri WHERE Descript like @search;"
            End If

            da = New MySqlDataAdapter(sQuery, conn)
            da.SelectCommand.Parameters.AddWithValue("@search", "%" & tbSearch.Text & "%")
            ' The DataTable is reused, and clearing its rows stops the epsg matches from being
            ' added to the list a second time.
            dataTable.Clear()
            da.Fill(dataTable)

            For i = 0 To dataTable.Rows.Count - 1
                'prima colonna
                Dim itmX As New ListViewItem(dataTable.Rows(i).Item("EPSG").ToString)
                'sotto elementi della riga (colonna dalla 2 in poi)
                itmX.SubItems.Add(dataTable.Rows(i).Item("Descript").ToString)
                'inserisco la riga nel listview
                ListView1.Items.Add(itmX)
            Next
        End If

    End Sub

    Private Sub btOk_Click(sender As Object, e As EventArgs) Handles btOk.Click

        ' With no row selected, a warning is shown and the form stays open.
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg1_fDef_CRS"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDef_CRS"))
        Else
            ' The first column holds the code, and only the first selected row is read.
            iOut = CInt(ListView1.SelectedItems(0).SubItems(0).Text)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click

        ' Cancel leaves iOut as it was, so iEPSG still returns 0 or an earlier choice.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

End Class

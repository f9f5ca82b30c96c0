' Builds two editable grids on the form from scratch, one describing rock discontinuities and one
' listing image files, each with localized headers from LocRM. Some dropdown columns get fixed
' range labels. The others are filled from translated parameter rows whose Kod starts with a
' three-letter prefix. In offline mode those rows come from a local XML file read against a schema
' file; otherwise they come from the ParamTranslat table over conn. Offline lookups use
' LocLangName, while database lookups use LangName.
Imports System.Xml
Imports MySql.Data.MySqlClient

Partial Public Class fGTMGeolDok
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds every column of dgvDiskont, so any rows or columns already in the grid are lost.
    ''' The translation file is loaded once and reused for each database-backed dropdown below.
    ''' </summary>
    Private Sub SestavDiskontTab()
        Dim cmd As String
        Dim da As MySqlDataAdapter
        Dim i As Integer
        Dim dt As DataTable

        ' The grid must be unbound before Rows.Clear, because a data-bound DataGridView refuses to
        ' clear its rows directly.
        dgvDiskont.DataSource = Nothing
        dgvDiskont.Rows.Clear()
        ' Auto-sizing stays off while columns are added. It is switched to AllCells only once the
        ' full set exists.
        dgvDiskont.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgvDiskont.Columns.Clear()
        ' With EditOnEnter, a dropdown cell enters edit mode as soon as it gets focus, so the user
        ' needs fewer clicks per field.
        dgvDiskont.EditMode = DataGridViewEditMode.EditOnEnter

        Dim col0 = New DataGridViewTextBoxColumn
        col0.Name = "Discontinuities"
        col0.HeaderText = LocRM.GetString("sLbl42_fGTMGeolDok") 'Discontinuities
        dgvDiskont.Columns.Add(col0)

        col0 = New DataGridViewTextBoxColumn
        col0.Name = "OrientDip"
        col0.HeaderText = LocRM.GetString("sLbl43_fGTMGeolDok") 'Orientation (Dip Dir/Dip)
        dgvDiskont.Columns.Add(col0)

        Dim combo = New DataGridViewComboBoxColumn
        combo.Name = "Spacing"
        combo.HeaderText = LocRM.GetString("sLbl44_fGTMGeolDok") 'Spacing
        ' These fixed items are plain strings. A cell value later assigned to this column must
        ' match one of them exactly, or the grid raises a DataError.
        combo.Items.Add("n/a")
        combo.Items.Add(">2 m")
        combo.Items.Add("0,6 - 2 m")
        combo.Items.Add("20-60 cm")
        combo.Items.Add("6-20 cm")
        combo.Items.Add("<6 cm")
        dgvDiskont.Columns.Add(combo)

        combo = New DataGridViewComboBoxColumn
        combo.Name = "Persistence"
        combo.HeaderText = LocRM.GetString("sLbl51_fGTMGeolDok") 'Persistence
        combo.Items.Add("n/a")
        combo.Items.Add("<1 m")
        combo.Items.Add("1-3 m")
        combo.Items.Add("3-10 m")
        combo.Items.Add("10-20 m")
        combo.Items.Add(">20 m")
        dgvDiskont.Columns.Add(combo)

        combo = New DataGridViewComboBoxColumn
        combo.Name = "Separation"
        combo.HeaderText = LocRM.GetString("sLbl45_fGTMGeolDok") 'Separation of open discontinuities
        combo.Items.Add("n/a")
        combo.Items.Add("none")
        combo.Items.Add("<0,1 mm")
        combo.Items.Add("0,1-1,0 mm")
        combo.Items.Add("1-5 mm")
        combo.Items.Add(">5 mm")
        dgvDiskont.Columns.Add(combo)

        combo = New DataGridViewComboBoxColumn
        combo.Name = "Roughness"
        combo.HeaderText = LocRM.GetString("sLbl46_fGTMGeolDok") 'Roughness

        '---- polnje vec jezikov, prozi bazu
        Dim TempTable = New DataTable
        ' The schema file is opened relative to the working directory, while the data file uses
        ' the sAppLocal prefix. Both must exist even when online, because this load runs before
        ' the offline check.
        Dim reader As XmlReader = XmlReader.Create("paramtranslatsch.xml", New XmlReaderSettings())
        TempTable.ReadXmlSchema(reader)
        reader.Close()
        TempTable.ReadXml(sAppLocal & "dtParamTranslat.xml")
        ' Offline, the user picks a language once here. That choice then drives the filters for
        ' Roughness, Infilling, Weathering, Shape and Groundwater.
        If bIsOffline Then
            Dim distinctLangDT As New List(Of String)
            For Each row As DataRow In TempTable.Rows
                distinctLangDT.Add(row("Lang"))
            Next
            ' Distinct lists each language once. For example, Lang values en, en, sl become the
            ' two choices en and sl.
            Dim paramList As String() = distinctLangDT.Distinct.ToArray
            Dim selectLangForm As New fSelect(paramList, LocRM.GetString("sLbl3_fSelect"), False)
            ' If the dialog is cancelled, LocLangName keeps its earlier value and the filters
            ' below use it unchanged.
            If selectLangForm.ShowDialog() = DialogResult.OK Then
                LocLangName = selectLangForm.SelectedItems.Rows(0).Item(1)
            End If
            ' Sorting by Kod ascending gives the same item order as the ORDER BY Kod query in the
            ' database branch.
            Dim myRows() As DataRow = TempTable.Select("Lang = '" & LocLangName & "' AND Kod LIKE ('Rou%')", "Kod Asc")
            dt = New DataTable
            ' Clone copies only the column layout, so dt starts empty and receives just the
            ' matching rows. The table created on the previous line is discarded.
            dt = TempTable.Clone
            For Each row As DataRow In myRows
                dt.ImportRow(row)
            Next
        Else
            cmd = "SELECT Parameter FROM ParamTranslat WHERE Lang = @lang AND Kod LIKE ('Rou%') ORDER BY Kod;"
            da = New MySqlDataAdapter(cmd, conn)
            da.SelectCommand.Parameters.AddWithValue("@lang", LangName)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)
        End If
        ' Each row's first column becomes a dropdown item, in the order the rows were returned. An
        ' empty result leaves the column with no choices.
        For i = 0 To dt.Rows.Count - 1
            combo.Items.Add(dt.Rows(i).Item(0))
        Next
        dgvDiskont.Columns.Add(combo)

        combo = New DataGridViewComboBoxColumn
        combo.Name = "Infilling"
        combo.HeaderText = LocRM.GetString("sLbl47_fGTMGeolDok") 'Infilling material
        If bIsOffline Then
            ' Infilling, Weathering, Shape and Groundwater repeat the Roughness pattern with
            ' prefixes Inf, Wea, Sha and Gro. Offline, they reuse the same TempTable and the same
            ' language choice.
            Dim myRows() As DataRow = TempTable.Select("Lang = '" & LocLangName & "' AND Kod LIKE ('Inf%')", "Kod Asc")
            dt = TempTable.Clone
            For Each row As DataRow In myRows
                dt.ImportRow(row)
            Next
        Else
            cmd = "SELECT Parameter FROM ParamTranslat WHERE Lang = @lang AND Kod LIKE ('Inf%') ORDER BY Kod;"
            da = New MySqlDataAdapter(cmd, conn)
            da.SelectCommand.Parameters.AddWithValue("@lang", LangName)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)
        End If
        For i = 0 To dt.Rows.Count - 1
            combo.Items.Add(dt.Rows(i).Item(0))
        Next
        dgvDiskont.Columns.Add(combo)

        combo = New DataGridViewComboBoxColumn
        combo.Name = "Weathering"
        combo.HeaderText = LocRM.GetString("sLbl48_fGTMGeolDok") 'Weathering
        If bIsOffline Then
            Dim myRows() As DataRow = TempTable.Select("Lang = '" & LocLangName & "' AND Kod LIKE ('Wea%')", "Kod Asc")
            dt = TempTable.Clone
            For Each row As DataRow In myRows
                dt.ImportRow(row)
            Next
        Else
            cmd = "SELECT Parameter FROM ParamTranslat WHERE Lang = @lang AND Kod LIKE ('Wea%') ORDER BY Kod;"
            da = New MySqlDataAdapter(cmd, conn)
            da.SelectCommand.Parameters.AddWithValue("@lang", LangName)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)
        End If
        For i = 0 To dt.Rows.Count - 1
            combo.Items.Add(dt.Rows(i).Item(0))
        Next
        dgvDiskont.Columns.Add(combo)

        combo = New DataGridViewComboBoxColumn
        combo.Name = "Shape"
        combo.HeaderText = LocRM.GetString("sLbl49_fGTMGeolDok") 'Shape
        If bIsOffline Then
            Dim myRows() As DataRow = TempTable.Select("Lang = '" & LocLangName & "' AND Kod LIKE ('Sha%')", "Kod Asc")
            dt = TempTable.Clone
            For Each row As DataRow In myRows
                dt.ImportRow(row)
            Next
        Else
            cmd = "SELECT Parameter FROM ParamTranslat WHERE Lang = @lang AND Kod LIKE ('Sha%') ORDER BY Kod;"
            da = New MySqlDataAdapter(cmd, conn)
            da.SelectCommand.Parameters.AddWithValue("@lang", LangName)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)
        End If
        For i = 0 To dt.Rows.Count - 1
            combo.Items.Add(dt.Rows(i).Item(0))
        Next
        dgvDiskont.Columns.Add(combo)

        combo = New DataGridViewComboBoxColumn
        combo.Name = "Water"
        combo.HeaderText = LocRM.GetString("sLbl50_fGTMGeolDok") 'Groundwater
        If bIsOffline Then
            Dim myRows() As DataRow = TempTable.Select("Lang = '" & LocLangName & "' AND Kod LIKE ('Gro%')", "Kod Asc")
            dt = TempTable.Clone
            For Each row As DataRow In myRows
                dt.ImportRow(row)
            Next
        Else
            cmd = "SELECT Parameter FROM ParamTranslat WHERE Lang = @lang AND Kod LIKE ('Gro%') ORDER BY Kod;"
            da = New MySqlDataAdapter(cmd, conn)
            da.SelectCommand.Parameters.AddWithValue("@lang", LangName)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)
        End If
        For i = 0 To dt.Rows.Count - 1
            combo.Items.Add(dt.Rows(i).Item(0))
        Next
        dgvDiskont.Columns.Add(combo)

        ' AllCells sizing and cell wrapping are applied only after all nine columns have been
        ' added.
        dgvDiskont.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dgvDiskont.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        For i = 0 To dgvDiskont.Columns.Count - 1
            ' Turning off sorting keeps rows in the order they were entered.
            dgvDiskont.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            dgvDiskont.Columns(i).Width = 100
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds dgvImages with four columns in a fixed order: overwrite checkbox, file name, path
    ''' and document type. Code at the end of this method addresses those columns by index.
    ''' </summary>
    Private Sub SestavImgTab()
        Dim i As Integer

        dgvImages.DataSource = Nothing
        dgvImages.Rows.Clear()
        dgvImages.Columns.Clear()
        dgvImages.EditMode = DataGridViewEditMode.EditOnEnter

        Dim col0 = New DataGridViewCheckBoxColumn
        col0.Name = "Over"
        ' Because it is added first, this checkbox column is index 0 and is narrowed to 10 at the
        ' end.
        col0.HeaderText = LocRM.GetString("Overwrite") 'Overwrite record
        col0.ReadOnly = False
        dgvImages.Columns.Add(col0)

        Dim col1 = New DataGridViewTextBoxColumn
        col1.Name = "File"
        col1.HeaderText = LocRM.GetString("sLbl53_fGTMGeolDok") 'Image file name
        dgvImages.Columns.Add(col1)

        col1 = New DataGridViewTextBoxColumn
        col1.Name = "FilePath"
        col1.HeaderText = LocRM.GetString("sLbl54_fGTMGeolDok") 'Path
        dgvImages.Columns.Add(col1)

        'tip objekta
        Dim combo = New DataGridViewComboBoxColumn
        combo.Name = "TypeOfDoc"
        combo.HeaderText = LocRM.GetString("sLbl55_fGTMGeolDok") 'TDoc
        Dim dt As DataTable
        ' The schema reader is opened before the branch. The database path closes it without
        ' reading it.
        Dim reader As XmlReader = XmlReader.Create("paramtranslatsch.xml", New XmlReaderSettings())
        ' Unlike the discontinuity builder, this method never prompts for a language. It filters
        ' with whatever LocLangName already holds.
        If bIsOffline Then
            Dim TempTable = New DataTable
            TempTable.ReadXmlSchema(reader)
            reader.Close()
            TempTable.ReadXml(sAppLocal & "dtParamTranslat.xml")
            ' Only rows with the Pho prefix fill the document type dropdown.
            Dim myRows() As DataRow = TempTable.Select("Lang = '" & LocLangName & "' AND Kod LIKE ('Pho%')", "Kod Asc")
            dt = TempTable.Clone
            For Each row As DataRow In myRows
                dt.ImportRow(row)
            Next
        Else
            reader.Close()
            Dim cmd = "SELECT Parameter FROM ParamTranslat WHERE Lang = @lang AND Kod LIKE ('Pho%') ORDER BY Kod;"
            Dim da = New MySqlDataAdapter(cmd, conn)
            da.SelectCommand.Parameters.AddWithValue("@lang", LangName)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)
        End If
        ' As in the discontinuity grid, the first column of each returned row becomes a choice in
        ' the order received.
        For i = 0 To dt.Rows.Count - 1
            combo.Items.Add(dt.Rows(i).Item(0))
        Next
        dgvImages.Columns.Add(combo)

        dgvImages.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dgvImages.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        For i = 0 To dgvImages.Columns.Count - 1
            dgvImages.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            dgvImages.Columns(i).Width = 100
        Next

        ' Index 0 is the Over checkbox. This narrowing depends on it staying the first column
        ' added.
        dgvImages.Columns(0).Width = 10
        ' Indexes 1 and 2 are File and FilePath, so the user cannot type into either. The checkbox
        ' and document type columns stay editable.
        dgvImages.Columns(1).ReadOnly = True
        dgvImages.Columns(2).ReadOnly = True
    End Sub

End Class

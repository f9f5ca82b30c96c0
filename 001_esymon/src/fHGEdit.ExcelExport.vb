' Exports each table of a DataSet to its own worksheet of a new xlsx file through the Open XML
' SDK. It then reopens the saved file to add a weir block of localized headers, sample values and
' discharge formulas, and hides the sheet named by the localized "Miscellaneous" string.
' InsertCellInWorksheet is the helper for that second pass: it finds or creates a row and a
' column-ordered cell, then saves the worksheet. The export must close the file before
' WriteWeirFormulas opens it again. PasteClipboardChem separately parses tab-separated clipboard
' text into the dtImportTableChem field.
Imports esymon
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

#Region "Main body"
    Private Sub ExportDSToExcel(ByVal ds As DataSet, ByVal destination As String)
        ' Disposing the package at the end of this Using block writes it to destination, which
        ' WriteWeirFormulas relies on when it reopens the file.
        Using workbook = SpreadsheetDocument.Create(destination, SpreadsheetDocumentType.Workbook)

            Dim workbookPart = workbook.AddWorkbookPart()

            workbook.WorkbookPart.Workbook = New Workbook()
            ' The Sheets collection has to exist before the loop, because each pass fetches it
            ' with GetFirstChild.
            workbook.WorkbookPart.Workbook.Sheets = New Sheets()

            Dim sheetId As UInteger = 1

            For Each table As DataTable In ds.Tables
                ' Add a WorksheetPart to the WorkbookPart. 
                Dim sheetPart = workbook.WorkbookPart.AddNewPart(Of WorksheetPart)()
                Dim sheetData = New SheetData()
                sheetPart.Worksheet = New Worksheet(sheetData)
                Dim sheets = workbook.WorkbookPart.Workbook.GetFirstChild(Of Sheets)()
                Dim relationshipId = workbook.WorkbookPart.GetIdOfPart(sheetPart)

                ' The first table keeps sheetId 1; later ones get the highest existing id plus
                ' one, so sheets with ids 1 and 2 give 3.
                If sheets.Elements(Of Sheet).Count > 0 Then
                    sheetId = sheets.Elements(Of Sheet)().Select(Function(s) s.SheetId.Value).Max() + 1
                End If

                ' Append a new worksheet And associate it with the workbook.
                Dim sheet = New Sheet() With {
                        .Id = relationshipId,
                        .SheetId = sheetId,
                        .Name = table.TableName
                    }
                ' State is set on every sheet so that WriteWeirFormulas can assign State.Value
                ' without meeting a missing State.
                sheet.State = SheetStateValues.Visible
                sheets.Append(sheet)
                ' Row 1 is numbered, so WriteWeirFormulas finds it by RowIndex.
                Dim headerRow = New Row() With {.RowIndex = 1UI}
                ' Records the column order so that every data row writes its cells in the same
                ' order as the header.
                Dim columns = New List(Of String)()

                For Each column As DataColumn In table.Columns
                    columns.Add(column.ColumnName)
                    Dim cell = New Cell()
                    cell.DataType = CellValues.String
                    cell.CellValue = New CellValue(column.ColumnName)
                    headerRow.AppendChild(cell)
                Next

                sheetData.AppendChild(headerRow)

                For Each dsrow As DataRow In table.Rows
                    ' Data rows get no RowIndex and no cell references, so their position alone
                    ' places them.
                    Dim newRow = New Row()

                    For Each col As String In columns

                        Dim cell As New Cell()
                        ' Text that parses as a date but not as a number is written as yyyy-MM-dd
                        ' HH:mm text rather than an Excel date. Numbers become Number cells, and
                        ' anything else, including the empty text of a DBNull, stays plain text.
                        If IsDate(dsrow(col).ToString()) And IsNumeric(dsrow(col).ToString) = False Then
                            cell.DataType = CellValues.String
                            cell.CellValue = New CellValue(Microsoft.VisualBasic.Format(CDate(dsrow(col).ToString()), "yyyy-MM-dd HH:mm"))

                        ElseIf IsNumeric(dsrow(col).ToString) Then
                            cell.DataType = CellValues.Number
                            cell.CellValue = New CellValue(CDbl(dsrow(col).ToString()))
                        Else
                            cell.DataType = CellValues.String
                            cell.CellValue = New CellValue(dsrow(col).ToString())
                        End If
                        newRow.AppendChild(cell)
                    Next

                    sheetData.AppendChild(newRow)
                Next
            Next
        End Using

        ' This call comes after the Using block because it opens the same file again for editing.
        WriteWeirFormulas(destination)

    End Sub
    Private Sub WriteWeirFormulas(sXLSXFile As String)
        Using MyDocument As SpreadsheetDocument = SpreadsheetDocument.Open(sXLSXFile, True)


            ' Get a reference to the last sheet in the workbook
            Dim wbPart As WorkbookPart = MyDocument.WorkbookPart
            Dim wsPart As WorksheetPart = wbPart.WorksheetParts.Last

            ' Insert the weir headers and sample values
            InsertCellInWorksheet("A", 1, wsPart, "", PublicSubsFcsVars.LocRM.GetString("Weir"))
            ' Level and gate widths in columns B to E are labelled in cm; the flow result in
            ' column F is labelled in l/s.
            InsertCellInWorksheet("B", 1, wsPart, "", PublicSubsFcsVars.LocRM.GetString("Level") & " (cm)")
            InsertCellInWorksheet("C", 1, wsPart, "", PublicSubsFcsVars.LocRM.GetString("sLbl34_fHGEdit") & " (cm)")
            InsertCellInWorksheet("D", 1, wsPart, "", PublicSubsFcsVars.LocRM.GetString("sLbl35_fHGEdit") & " (cm)")
            InsertCellInWorksheet("E", 1, wsPart, "", PublicSubsFcsVars.LocRM.GetString("sLbl36_fHGEdit") & " (cm)")
            InsertCellInWorksheet("F", 1, wsPart, "", PublicSubsFcsVars.LocRM.GetString("sLbl5_fPrecipTotal") & " (l/s)")
            ' Row 2 is a Thompson example and row 3 a Poncelet example. The zeros become Number
            ' cells with no stored value, because InsertCellInWorksheet writes no value for 0.
            InsertCellInWorksheet("A", 2, wsPart, "", "Thompson")
            InsertCellInWorksheet("B", 2, wsPart, "", "10")
            InsertCellInWorksheet("C", 2, wsPart, "", "0")
            InsertCellInWorksheet("D", 2, wsPart, "", "0")
            InsertCellInWorksheet("E", 2, wsPart, "", "0")
            InsertCellInWorksheet("A", 3, wsPart, "", "Poncelet")
            InsertCellInWorksheet("B", 3, wsPart, "", "5")
            InsertCellInWorksheet("C", 3, wsPart, "", "100")
            InsertCellInWorksheet("D", 3, wsPart, "", "10")
            InsertCellInWorksheet("E", 3, wsPart, "", "8")
            'Insert cell formula
            InsertCellInWorksheet("F", 2, wsPart, "1.4*(B2/100)^2.5")
            ' Each centimetre input from B3 to E3 is divided by 100 to get metres before it enters
            ' the Poncelet expression.
            InsertCellInWorksheet("F", 3, wsPart, "0.405+0.027/(B3/100)-0.03*(1-(D3/100)/(C3/100))*(1+0.55*((D3/100)/(C3/100))^2*((B3/100)/((B3/100)+(E3/100)))^2)*(D3/100)*(2*9.81)^0.5*(B3/100)^1.5")

            'then hide this sheet
            Dim sheets As Sheets = wbPart.Workbook.GetFirstChild(Of Sheets)()
            ' VeryHidden keeps the matching sheet from being unhidden through Excel's normal
            ' unhide command.
            For Each sheet As Sheet In sheets
                If sheet.Name = PublicSubsFcsVars.LocRM.GetString("Miscellaneous") Then
                    sheet.State.Value = SheetStateValues.VeryHidden
                End If
            Next

        End Using

    End Sub

    ''' <summary>
    ''' An empty sText selects the formula path; otherwise sText is written and sFormula is ignored.
    ''' </summary>
    Private Shared Function InsertCellInWorksheet(columnName As String,
                                                 rowIndex As UInteger, worksheetPart As WorksheetPart, sFormula As String, Optional sText As String = "") As Cell
        Dim worksheet As Worksheet = worksheetPart.Worksheet
        Dim sheetData As SheetData = worksheet.GetFirstChild(Of SheetData)()
        Dim cellReference As String = columnName & rowIndex
        ' If the worksheet does not contain a row with the specified row index, insert one.
        Dim row As Row
        ' A missing row is appended at the end of SheetData, not sorted in among the existing
        ' rows.
        If sheetData.Elements(Of Row)().Where(Function(r) r.RowIndex.Value = rowIndex).Count() <> 0 Then
            row = sheetData.Elements(Of Row)().Where(Function(r) r.RowIndex.Value = rowIndex).First()
        Else
            row = New Row() With {
                    .RowIndex = rowIndex
                }
            sheetData.Append(row)
        End If

        ' If there is not a cell with the specified column name, insert one.

        If row.Elements(Of Cell)().Where(Function(_c) _c.CellReference.Value = cellReference).Count() > 0 Then
            ' An existing cell is returned unchanged, so the formula or text passed in is not
            ' applied.
            Return row.Elements(Of Cell)().Where(Function(_c) _c.CellReference.Value = cellReference).First()
        Else
            ' Cells must be In order
            Dim refCell As Cell = Nothing

            For Each cell As Cell In row.Elements(Of Cell)()
                ' Only references of equal length are compared, so AA2 is never ordered against
                ' B2. Among equal lengths, a case-insensitive compare gives column order:
                ' inserting B2 into a row holding A2 and C2 stops at C2.
                If cell.CellReference.Value.Length = cellReference.Length Then

                    If String.Compare(cell.CellReference.Value, cellReference, True) > 0 Then
                        refCell = cell
                        Exit For
                    End If
                End If
            Next

            Dim newCell As Cell = New Cell()
            newCell.CellReference = cellReference

            If sText = "" Then 'formula
                newCell.CellValue = Nothing
                newCell.DataType = New EnumValue(Of CellValues)(CellValues.Number)
                newCell.CellFormula = New CellFormula(sFormula)
            Else
                If IsNumeric(sText) Then
                    newCell.DataType = New EnumValue(Of CellValues)(CellValues.Number)
                    ' A value of 0 leaves the Number cell without a CellValue.
                    If CDbl(sText) <> 0 Then newCell.CellValue = New CellValue(CDbl(sText))
                Else
                    newCell.DataType = New EnumValue(Of CellValues)(CellValues.String)
                    newCell.CellValue = New CellValue(sText)
                End If
            End If
            ' When refCell is Nothing, no later cell was found and the new cell is appended at the
            ' end of the row.
            row.InsertBefore(newCell, refCell)
            ' The worksheet is saved after every single insert.
            worksheet.Save()
            Return newCell
        End If
    End Function

    Private Function PasteClipboardChem() As Boolean
        Try
            Dim bFirstRow As Boolean = True
            ' The table is replaced before the clipboard check, so an empty clipboard leaves an
            ' empty table.
            dtImportTableChem = New DataTable

            Dim S As String = Clipboard.GetText()
            If S.Length = 0 Then
                Beep()
                Return False
            End If

            ' Splitting on CR and then trimming a leading LF handles CRLF line ends:
            ' "a<TAB>b<CR><LF>c<TAB>d<CR><LF>" gives "a<TAB>b", "<LF>c<TAB>d" and a lone "<LF>".
            Dim Rows() As String = S.Split(ControlChars.Cr)
            For Each RowString As String In Rows
                Dim Cells() As String = RowString.TrimStart(ControlChars.Lf).Split(vbTab)

                If bFirstRow Then
                    ' The first row fixes the column count; the columns are named with the
                    ' localized prefix plus 0, 1, and so on, all typed String.
                    For col As Integer = 0 To Cells.GetLength(0) - 1
                        Dim Col1 As New DataColumn
                        Col1.ColumnName = PublicSubsFcsVars.LocRM.GetString("Column") & col
                        Col1.DataType = System.Type.GetType("System.String")
                        dtImportTableChem.Columns.Add(Col1)
                    Next
                    bFirstRow = False
                End If

                ' Pieces of length 0 or 1 are skipped, such as the lone LF left by a trailing line
                ' break.
                If RowString.Length > 1 Then
                    Dim Row As DataRow = dtImportTableChem.NewRow
                    ' A row with fewer cells than the first row leaves its remaining columns at
                    ' DBNull.
                    For c As Integer = 0 To Cells.GetLength(0) - 1
                        Row(c) = Cells(c)
                    Next
                    dtImportTableChem.Rows.Add(Row)
                End If
            Next

        Catch ex As FormatException
            ' Only a FormatException is caught here; it shows a localized warning and returns
            ' False.
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg5_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fASCIIDataImportOption"))
            Return False
        End Try

        Return True
    End Function
#End Region

End Class

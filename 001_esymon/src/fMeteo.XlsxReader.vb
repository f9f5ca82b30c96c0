Imports System.Globalization
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

Partial Public Class fMeteo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the sheet sSheet of the workbook sFile from row iFirstRow (0-based) on into text columns
    ''' Column0, Column1, ... (a cell goes to the column of its reference, missing cells are DBNull).
    ''' Shared and inline strings are resolved, numbers in a date format become "yyyy-MM-dd HH:mm:ss"
    ''' and other numbers are written with the current decimal separator.
    ''' </summary>
    Private Function ReadXLSX(ByVal sFile As String, ByVal sSheet As String, ByVal iFirstRow As Integer) As DataTable
        Dim dt As New DataTable
        Using oDoc As SpreadsheetDocument = SpreadsheetDocument.Open(sFile, False)
            Dim oWbPart As WorkbookPart = oDoc.WorkbookPart
            Dim oSheet As Sheet = oWbPart.Workbook.Descendants(Of Sheet).First(Function(s) s.Name.Value = sSheet)
            Dim oStyles As Stylesheet = If(oWbPart.WorkbookStylesPart Is Nothing, Nothing, oWbPart.WorkbookStylesPart.Stylesheet)
            Dim iRow As Integer = -1
            For Each oRow As Row In CType(oWbPart.GetPartById(oSheet.Id.Value), WorksheetPart).Worksheet.Descendants(Of Row)
                iRow = If(oRow.RowIndex Is Nothing, iRow + 1, CInt(oRow.RowIndex.Value) - 1)
                If iRow < iFirstRow Then Continue For
                Dim lValues As New List(Of Object)
                For Each oCell As Cell In oRow.Elements(Of Cell)
                    If oCell.CellReference IsNot Nothing Then
                        ' Column letters to a number: "A" is 1, "AB" is 28.
                        Dim iCol As Integer = 0
                        For Each ch As Char In oCell.CellReference.Value
                            If Char.IsLetter(ch) Then iCol = iCol * 26 + Asc(Char.ToUpper(ch)) - 64
                        Next
                        Do While lValues.Count < iCol - 1
                            lValues.Add(DBNull.Value)
                        Loop
                    End If
                    lValues.Add(XlsxCellValue(oCell, oWbPart.SharedStringTablePart, oStyles))
                Next
                Do While dt.Columns.Count < lValues.Count
                    dt.Columns.Add(LocRM.GetString("Column") & dt.Columns.Count, GetType(String))
                Loop
                dt.Rows.Add(lValues.ToArray)
            Next
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Text of one cell for ReadXLSX. Built-in number formats 14 to 22 and 45 to 47 and custom formats
    ''' with y, d or h are dates.
    ''' </summary>
    Private Function XlsxCellValue(ByVal oCell As Cell, ByVal oStrings As SharedStringTablePart, ByVal oStyles As Stylesheet) As Object
        If oCell.DataType IsNot Nothing AndAlso oCell.DataType.Value = CellValues.InlineString Then Return oCell.InnerText
        If oCell.CellValue Is Nothing Then Return DBNull.Value
        Dim sText As String = oCell.CellValue.Text
        If oCell.DataType IsNot Nothing Then
            If oCell.DataType.Value = CellValues.SharedString Then Return oStrings.SharedStringTable.ElementAt(CInt(sText)).InnerText
            Return sText
        End If
        Dim dValue As Double
        If Not Double.TryParse(sText, NumberStyles.Float, CultureInfo.InvariantCulture, dValue) Then Return sText
        If oCell.StyleIndex IsNot Nothing AndAlso oStyles IsNot Nothing AndAlso oStyles.CellFormats IsNot Nothing Then
            Dim oFormat As CellFormat = oStyles.CellFormats.Elements(Of CellFormat).ElementAt(CInt(oCell.StyleIndex.Value))
            Dim iFmt As UInteger = If(oFormat.NumberFormatId Is Nothing, 0UI, oFormat.NumberFormatId.Value)
            Dim oCustom As NumberingFormat = Nothing
            If oStyles.NumberingFormats IsNot Nothing Then oCustom = oStyles.NumberingFormats.Elements(Of NumberingFormat).FirstOrDefault(Function(f) f.NumberFormatId.Value = iFmt)
            If (iFmt >= 14 AndAlso iFmt <= 22) OrElse (iFmt >= 45 AndAlso iFmt <= 47) OrElse
                (oCustom IsNot Nothing AndAlso oCustom.FormatCode.Value.ToLower.IndexOfAny({"y"c, "d"c, "h"c}) >= 0) Then
                Return DateTime.FromOADate(dValue).ToString("yyyy-MM-dd HH:mm:ss")
            End If
        End If
        Return dValue.ToString
    End Function
End Class

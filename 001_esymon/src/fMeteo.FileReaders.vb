' Loads tabular logger exports into DataTables and reshapes two logger layouts into fixed column
' sets for the fMeteo form. Excel sheets are read through the Jet OLE DB provider, comma files by
' plain line splitting, and delimited text by a two-pass reader that sizes the table before
' filling it. The two Organize routines both read and replace the form-level dtImportTable, so
' they depend on it already holding the raw import. The ZL6 routine also loads the object's port
' rows into the form-level dtObjectData over the form's MySQL connection and adds soil columns per
' configured port. Errors inside the Try blocks are shown in a dialog instead of being rethrown.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports System.Globalization
Imports esymon.PublicSubsFcsVars
Imports MySql.Data.MySqlClient
Imports Renci.SshNet

Partial Public Class fMeteo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns whatever the adapter managed to fill; on any failure the error dialog is shown and
    ''' the table comes back empty or partly filled, so callers must check its row count rather than
    ''' expect an exception.
    ''' </summary>
    Private Function ReadXLS(fileName As String, sheetName As String) As DataTable
        ' Create new datatbale to inport data from xls file
        Dim rDatatable As New DataTable

        Try
            ' Jet 4.0 with "Excel 8.0" reads the binary .xls format, and HDR=YES makes the first
            ' sheet row supply the column names instead of becoming a data row.
            Dim connString As String = "Provider=Microsoft.Jet.OLEDB.4.0" &
            ";Data Source=" & fileName &
            "; Jet OLEDB:Engine Type=5" & ";Extended Properties=""Excel 8.0;HDR=YES"""
            ' HDR=Yes or No depends if the Excel has the field headers in the first row
            Using connection As New OleDbConnection(connString)

                connection.Open()
                ' The sheet name is placed inside the brackets exactly as given, so the caller
                ' must pass the name in the form the provider expects for a worksheet.
                Dim adapter As New OleDbDataAdapter("select * from [" & sheetName & "]",
                                                        connection)
                adapter.Fill(rDatatable)
                connection.Close()
            End Using
        Catch ex As Exception
            Dim objVersionHelper As VersionHelper = New VersionHelper
            ' The diagnostic text gathers the selected area, user, host and version so the error
            ' dialog can show where the failure happened.
            Dim extraMessage As String = "Class: fMeteo; Sub: ReadXLS, " &
                            "Area: " + cbArea.SelectedItem.ToString +
                            ", User: " + UserName +
                                PublicSubsFcsVars.getMacAddressHostName +
                                ", " + Environment.UserName +
                                ", Version: " + objVersionHelper.GetCurrentVersion


            Using ShowMessage As New fErrorMessage(ex.Message,
                                                       ex.ToString,
                                                       extraMessage)
                ShowMessage.ShowDialog()
            End Using
        End Try

        Return rDatatable
    End Function

    ''' <summary>
    ''' Reads a csv file... this function was not tested yet.
    ''' </summary>
    ''' <param name="fileName">Path of csv file</param>
    ''' <remarks> 
    ''' This function was not tested yet.
    ''' </remarks>
    Private Function ReadCSV(fileName As String) As DataTable

        Dim rDatatable As New DataTable
        ' The whole file is read into memory, and an empty file throws at Max().
        Dim lines As String() = File.ReadAllLines(fileName)
        ' The column count comes from the widest line, and the first line is also added below as a
        ' data row, not as a header.
        Dim n As Integer = lines.Max(Function(l) l.Split(","c).Length)
        ' Columns are numbered from 1, giving names Column_1 to Column_n.
        For i = 1 To n
            rDatatable.Columns.Add(New DataColumn("Column_" & i, GetType(String)))
        Next

        For Each line In lines
            ' A plain Split is used, so a comma inside quotes still splits the field and the
            ' quotes stay in the text.
            Dim fields = line.Split(","c)
            Dim fieldStrings = fields.Select(Function(field) CObj(field))
            Dim newRow = rDatatable.Rows.Add()
            ' A line with fewer fields than n fills only the leading columns, and the remaining
            ' cells stay null.
            newRow.ItemArray = fieldStrings.ToArray()
        Next

        Return rDatatable
    End Function


    ''' <summary>
    ''' Reads delimited text into a table of string columns, skipping the lines before iRow (counted
    ''' from 1; iRow = 3 drops the first two lines), optionally turning comma decimals into the
    ''' system separator, and trimming cell values at the end.
    ''' </summary>
    Private Function ReadText(sFile As String,
                              cSplit() As Char,
                              SplitOption As System.StringSplitOptions,
                              iRow As Integer,
                              iCodePage As Integer,
                              bComma As Boolean) As DataTable

        Dim sInString As String, cols As DataColumn
        Dim ds As New Data.DataTable
        Dim r As DataRow
        Dim iFields As Integer, iMaxFields As Integer = 0, iLine As Integer = 0
        ' The first pass only sizes the table. Fields are counted on line iRow and every later
        ' line, and the widest of them sets the column count.
        Using sr As New StreamReader(sFile)
            sInString = sr.ReadLine
            iLine += 1
            ' Only the field count matters here, so the loop reads through to end of file before
            ' any column exists.
            While sInString IsNot Nothing
                iFields = 0
                For Each sField As String In sInString.Split(cSplit, SplitOption)
                    iFields += 1
                Next
                If iLine >= iRow Then
                    If iFields > iMaxFields Then
                        iMaxFields = iFields
                    End If
                End If

                sInString = sr.ReadLine
                iLine += 1
            End While
            ' Columns are numbered from 0, so a widest line of 4 fields gives four columns with
            ' suffixes 0 to 3.
            For i As Integer = 0 To iMaxFields - 1
                cols = New Data.DataColumn
                cols.ColumnName = LocRM.GetString("Column") & i
                cols.DataType = System.Type.GetType("System.String")
                ds.Columns.Add(cols)
            Next
        End Using

        ' The line counter is reset so the second pass applies the same iRow cutoff as the first.
        iLine = 0

        ' The second pass opens the file with the given code page, while the sizing pass above
        ' uses the reader's default detection.
        Using sr2 As New StreamReader(sFile, Encoding.GetEncoding(iCodePage))
            Dim oEnc As Encoding = Encoding.GetEncoding(iCodePage)
            sInString = sr2.ReadLine
            iLine += 1
            While sInString IsNot Nothing
                ' Because the table was sized from the widest kept line, no kept line can hold
                ' more fields than there are columns.
                If iLine >= iRow Then
                    r = ds.NewRow
                    iFields = 0
                    Dim oBytes() As Byte = Nothing
                    For Each sField As String In sInString.Split(cSplit, SplitOption)
                        ' Each field is encoded with the code page, converted to UTF-8 bytes and
                        ' decoded back into a .NET string before it is stored.
                        oBytes = oEnc.GetBytes(sField)
                        Dim oBytesUnicode() As Byte = Encoding.Convert(oEnc, Encoding.UTF8, oBytes)
                        Dim iUnicodeChars As Char() = New Char(Encoding.UTF8.GetCharCount(oBytesUnicode, 0, oBytesUnicode.Length) - 1) {}
                        Encoding.UTF8.GetChars(oBytesUnicode, 0, oBytesUnicode.Length, iUnicodeChars, 0)
                        Dim sUnicode As String = New String(iUnicodeChars)

                        ' With bComma set, a field such as "12,5" on a system whose separator is
                        ' "." becomes "12.5", passes IsNumeric and is stored that way; "ab,c"
                        ' fails IsNumeric and is stored unchanged. When the system separator is
                        ' already a comma, Replace changes nothing.
                        If bComma And
                           IsNumeric(Replace(sUnicode,
                                             ",",
                                             CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)) Then
                            'Change comma by system decimal separator if source file uses comma as decimal separator and system decimal separator is not comma
                            r.Item(iFields) = Replace(sUnicode,
                                                      ",",
                                                      CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                        Else
                            r.Item(iFields) = sUnicode
                        End If

                        ' iFields is the target column index, so fields land left to right and a
                        ' shorter line leaves its last cells null.
                        iFields += 1
                    Next

                    ds.Rows.Add(r)
                End If

                sInString = sr2.ReadLine
                iLine += 1
            End While
        End Using

        Dim DataGridViewTrimValue As String
        ' The loop starts at row index 1, so the first kept row is not trimmed. ToString turns
        ' null cells into empty strings, which are then written back.
        For y = 1 To ds.Rows.Count - 1
            For x As Integer = 0 To ds.Columns.Count - 1
                ' Column index 2 loses only its leading spaces, while every other column is
                ' trimmed on both sides.
                If x = 2 Then
                    'This is to keep the spaces in the timestamp column to avoid confusion
                    DataGridViewTrimValue = ds.Rows(y).Item(x).ToString().TrimStart
                    ds.Rows(y).Item(x) = DataGridViewTrimValue
                Else
                    DataGridViewTrimValue = ds.Rows(y).Item(x).ToString().Trim
                    ds.Rows(y).Item(x) = DataGridViewTrimValue
                End If

            Next
        Next
        Return ds
    End Function

    ''' <summary>
    ''' Rebuilds dtImportTable into a fixed 11-column layout, dropping the first two source rows and
    ''' reordering the source columns into these named slots.
    ''' </summary>
    Private Sub OrganizeDataTracTable()
        Dim dtTransformed As New DataTable
        dtTransformed.Clear()

        ' All output columns are strings, so source values are copied as they are without parsing.
        Dim cols As DataColumn
        cols = New DataColumn
        cols.ColumnName = "Date/Time"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        cols = New DataColumn
        cols.ColumnName = "P1:VP-4 Humidity/Temp/Barometer  kPa"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        cols = New DataColumn
        cols.ColumnName = "P1:VP-4 Humidity/Temp/Barometer % RH"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        cols = New DataColumn
        cols.ColumnName = "P1:VP-4 Humidity/Temp/Barometer °C"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        cols = New DataColumn
        cols.ColumnName = "P2:ECRN-100 Precipitation  mm"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        cols = New DataColumn
        cols.ColumnName = "P3:QSO-S PAR Photon Flux  μmol/m²s"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        cols = New DataColumn
        cols.ColumnName = "P4:Davis Cup Anemometer °"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        cols = New DataColumn
        cols.ColumnName = "P4:Davis Cup Anemometer  m/s"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        cols = New DataColumn
        cols.ColumnName = "P4:Davis Cup Anemometer  m/s 2"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        cols = New DataColumn
        cols.ColumnName = "P5:5TM Moisture/Temp % VWC"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        cols = New DataColumn
        cols.ColumnName = "P5:5TM Moisture/Temp °C"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        Dim row As DataRow

        Try
            ' Starting at index 2 skips the first two rows of the raw import, and rows are copied
            ' in order.
            For i = 2 To dtImportTable.Rows.Count - 1

                row = dtTransformed.NewRow

                row(0) = dtImportTable.Rows(i)(0)
                ' The source order differs from the output order: kPa comes from source column 3,
                ' humidity from 1 and temperature from 2. Source column 9 is not copied, and a
                ' source table with fewer than 12 columns throws here and goes to the Catch.
                row(1) = dtImportTable.Rows(i)(3)
                row(2) = dtImportTable.Rows(i)(1)
                row(3) = dtImportTable.Rows(i)(2)
                row(4) = dtImportTable.Rows(i)(4)
                row(5) = dtImportTable.Rows(i)(5)
                ' The anemometer slots are swapped as well, so output columns 6, 7 and 8 take
                ' source columns 8, 7 and 6.
                row(6) = dtImportTable.Rows(i)(8)
                row(7) = dtImportTable.Rows(i)(7)
                row(8) = dtImportTable.Rows(i)(6)
                row(9) = dtImportTable.Rows(i)(10)
                row(10) = dtImportTable.Rows(i)(11)
                dtTransformed.Rows.Add(row)
            Next

            ' The import table is replaced only after every row has been copied. If any row
            ' throws, the error is shown and it gets the new columns without rows.
            dtImportTable = New DataTable
            dtImportTable.Clear()
            dtImportTable = dtTransformed
        Catch ex As Exception
            ShowError(ex, "OrganizeDataTracTable")
            ' Clone copies only the schema, so after a failure the form sees the new column layout
            ' with no data.
            dtImportTable = dtTransformed.Clone
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds dtImportTable from a ZL6 export into the ATMOS 41 column set plus one pair of soil
    ''' columns for each port that has a row in Objects_data, so the result depends on both the file
    ''' and the object's stored configuration.
    ''' </summary>
    Private Sub OrganizeZentraZL6CSVTable()
        Dim dtTransformed As New DataTable
        dtTransformed.Clear()

        ' Convert the ZL6 file to the typical ATMOS 41 and soil sensors
        Dim cols As DataColumn
        cols = New DataColumn
        cols.ColumnName = "Date/Time"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        cols = New DataColumn
        cols.ColumnName = "Solar Radiation W/m2 ATMOS 41 P1"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)


        cols = New DataColumn
        cols.ColumnName = "Precipitation mm ATMOS 41 P1"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)


        cols = New DataColumn
        cols.ColumnName = "Wind Direction° ATMOS 41 P1"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)


        cols = New DataColumn
        cols.ColumnName = "Wind Speed m/s ATMOS 41 P1"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        cols = New DataColumn
        cols.ColumnName = "Gust Speed m/s ATMOS 41 P1"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        cols = New DataColumn
        cols.ColumnName = "Air Temperature °C ATMOS 41 P1"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        cols = New DataColumn
        cols.ColumnName = "Atmospheric Pressure kPa ATMOS 41 P1"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        cols = New DataColumn
        cols.ColumnName = "Relative Humidity calculated"
        cols.DataType = Type.GetType("System.String")
        dtTransformed.Columns.Add(cols)

        ' Number of ports
        Dim OId As Long = CType(dgvSensors.Tag, Long)
        ' The object id is taken from the sensor grid's Tag, and ports are read from the database
        ' each time this runs. This query and Fill sit outside the Try, so database errors reach
        ' the caller instead of the error dialog.
        Dim sQuerySelectPortsInObject As String = "SELECT OID, Short_name, Parameter, ValPar FROM Objects_data WHERE OID = " &
                                       OId & " ORDER BY Parameter;"
        Dim portsAdapter As MySqlDataAdapter = New MySqlDataAdapter(sQuerySelectPortsInObject, conn)
        dtObjectData = New DataTable()
        dtObjectData.Clear()
        portsAdapter.Fill(dtObjectData)

        Dim portSelection() As Data.DataRow
        ' Parameter values '1' to '5' map to soil columns P2 to P6. Pairs are added only for
        ' values that exist, so an object with no port rows gets just the nine weather columns.
        If dtObjectData.Rows.Count > 0 Then
            portSelection = dtObjectData.Select("Parameter = '1'")
            If portSelection.Count > 0 Then
                cols = New DataColumn
                cols.ColumnName = "Water Content m3/m3 TEROS 11 P2"
                cols.DataType = Type.GetType("System.String")
                dtTransformed.Columns.Add(cols)


                cols = New DataColumn
                cols.ColumnName = "Soil Temperature °C TEROS 11 P2"
                cols.DataType = Type.GetType("System.String")
                dtTransformed.Columns.Add(cols)
            End If

            portSelection = dtObjectData.Select("Parameter = '2'")
            If portSelection.Count > 0 Then
                cols = New DataColumn
                cols.ColumnName = "Water Content m3/m3 TEROS 11 P3"
                cols.DataType = Type.GetType("System.String")
                dtTransformed.Columns.Add(cols)

                cols = New DataColumn
                cols.ColumnName = "Soil Temperature °C TEROS 11 P3"
                cols.DataType = Type.GetType("System.String")
                dtTransformed.Columns.Add(cols)
            End If

            portSelection = dtObjectData.Select("Parameter = '3'")
            If portSelection.Count > 0 Then
                cols = New DataColumn
                cols.ColumnName = "Water Content m3/m3 TEROS 11 P4"
                cols.DataType = Type.GetType("System.String")
                dtTransformed.Columns.Add(cols)

                cols = New DataColumn
                cols.ColumnName = "Soil Temperature °C TEROS 11 P4"
                cols.DataType = Type.GetType("System.String")
                dtTransformed.Columns.Add(cols)
            End If

            portSelection = dtObjectData.Select("Parameter = '4'")
            If portSelection.Count > 0 Then
                cols = New DataColumn
                cols.ColumnName = "Water Content m3/m3 TEROS 11 P5"
                cols.DataType = Type.GetType("System.String")
                dtTransformed.Columns.Add(cols)

                cols = New DataColumn
                cols.ColumnName = "Soil Temperature °C TEROS 11 P5"
                cols.DataType = Type.GetType("System.String")
                dtTransformed.Columns.Add(cols)
            End If

            portSelection = dtObjectData.Select("Parameter = '5'")
            If portSelection.Count > 0 Then
                cols = New DataColumn
                cols.ColumnName = "Water Content m3/m3 TEROS 11 P6"
                cols.DataType = Type.GetType("System.String")
                dtTransformed.Columns.Add(cols)

                cols = New DataColumn
                cols.ColumnName = "Soil Temperature °C TEROS 11 P6"
                cols.DataType = Type.GetType("System.String")
                dtTransformed.Columns.Add(cols)
            End If
        End If

        Dim row As DataRow

        Try
            For i = 0 To dtImportTable.Rows.Count - 1
                ' TryParse sets its output to 0 on failure, so the value is reset to -999 to mark
                ' source column 9 as missing and keep it apart from a real zero.
                Dim dTemp As Double = -999
                If Not Double.TryParse(dtImportTable.Rows(i)(9), dTemp) Then dTemp = -999
                Dim dRh As Double = -999
                ' Source column 15 is parsed the same way. Source columns 3, 4 and 11 to 14 are
                ' never copied.
                If Not Double.TryParse(dtImportTable.Rows(i)(15), dRh) Then dRh = -999

                row = dtTransformed.NewRow

                row(0) = dtImportTable.Rows(i)(0)
                row(1) = dtImportTable.Rows(i)(1)
                row(2) = dtImportTable.Rows(i)(2)
                row(3) = dtImportTable.Rows(i)(5)
                row(4) = dtImportTable.Rows(i)(6)
                row(5) = dtImportTable.Rows(i)(7)
                row(6) = dtImportTable.Rows(i)(8)
                row(7) = dtImportTable.Rows(i)(10)

                ' If either input is missing, including a value that really parses as -999, the
                ' calculated column is left null.
                If dTemp = -999 Or dRh = -999 Then
                Else
                    row(8) = (dTemp / (dTemp + dRh)) * 100
                End If

                ' Keep water content and soil temperature only for those ports with teros 11, which at this moment is the only soil sensor used
                ' for supporting the new zentra instrument.
                portSelection = dtObjectData.Select("Parameter = '1'")
                If portSelection.Count > 0 Then
                    ' Assigning by index works only here: when Parameter '1' exists its pair is
                    ' always added first after the nine weather columns, so it sits at indexes 9
                    ' and 10.
                    row(9) = dtImportTable.Rows(i)(16)
                    row(10) = dtImportTable.Rows(i)(17)
                End If
                portSelection = dtObjectData.Select("Parameter = '2'")
                If portSelection.Count > 0 Then
                    ' The later ports are set by column name because their position shifts with
                    ' which earlier ports exist; if only '2' exists, the P3 pair sits at indexes 9
                    ' and 10. Port n always reads source columns 14 + 2n and 15 + 2n, so '2' reads
                    ' 18 and 19.
                    row("Water Content m3/m3 TEROS 11 P3") = dtImportTable.Rows(i)(18)
                    row("Soil Temperature °C TEROS 11 P3") = dtImportTable.Rows(i)(19)
                End If
                portSelection = dtObjectData.Select("Parameter = '3'")
                If portSelection.Count > 0 Then
                    row("Water Content m3/m3 TEROS 11 P4") = dtImportTable.Rows(i)(20)
                    row("Soil Temperature °C TEROS 11 P4") = dtImportTable.Rows(i)(21)
                End If
                portSelection = dtObjectData.Select("Parameter = '4'")
                If portSelection.Count > 0 Then
                    row("Water Content m3/m3 TEROS 11 P5") = dtImportTable.Rows(i)(22)
                    row("Soil Temperature °C TEROS 11 P5") = dtImportTable.Rows(i)(23)
                End If
                portSelection = dtObjectData.Select("Parameter = '5'")
                If portSelection.Count > 0 Then
                    row("Water Content m3/m3 TEROS 11 P6") = dtImportTable.Rows(i)(24)
                    row("Soil Temperature °C TEROS 11 P6") = dtImportTable.Rows(i)(25)
                End If

                ' A source row with fewer columns than a selected port needs throws
                ' IndexOutOfRange, which ends the loop and sends control to the Catch below.
                dtTransformed.Rows.Add(row)
            Next

            ' As in the DataTrac conversion, the import table is swapped only after all rows
            ' succeed. If an exception occurs, it is shown and the table gets the new columns
            ' without rows.
            dtImportTable = New DataTable
            dtImportTable.Clear()
            dtImportTable = dtTransformed
        Catch ex As Exception
            ' The failure leaves dtImportTable with the new schema but no rows, the same outcome
            ' as in OrganizeDataTracTable.
            ShowError(ex, "OrganizeZentraZL6CSVTable")
            dtImportTable = dtTransformed.Clone
        End Try

    End Sub
End Class

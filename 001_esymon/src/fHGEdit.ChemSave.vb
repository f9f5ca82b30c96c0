' Turns the chemistry grid dgvChemData into a script of SampleTab and ValueTab inserts and hands
' it to the background worker bWorker to run. UlozDataIntoDB_Chem first reads header row 0 to find
' the descriptive columns. It then loads the objects named in the grid, the Absolute/Relative
' parameter pairs and the objects' RL rows, and walks the data rows from index 2. Depending on the
' background colours of its parameter cells, a row adds values to an existing sample found through
' the per-user vSampleValue view, creates a new sample with its values, or is skipped. The script
' is written to SampleValueTab.sql under sAppLocalTemp between START TRANSACTION and COMMIT.
' SqlNumber normalises every numeric literal that goes into it.
Imports System.IO
Imports MySql.Data.MySqlClient

Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' function UlozDataIntoDB_Chem
    ''' </summary>
    Private Function UlozDataIntoDB_Chem() As Boolean

        ' Holds the text of whichever query or insert was built last. The Catch blocks copy it
        ' into the error caption, so the dialog shows the last statement assembled before the
        ' failure.
        Dim sSQLCmd As Object

        '**********************************
        'ULOZENI DAT DO DB
        '**********************************

        'CISLO SLOUPCE KDE JE NAZEV OBJEKTU (short name) 
        Dim iCelaCira As Integer = -1
        ' Every column index stays -1 until a header matches. Later checks use ">= 0", so a
        ' descriptive column at index 0 is used like any other.
        Dim iDate As Integer = -1
        Dim iDepth As Integer = -1
        Dim iDescription As Integer = -1
        Dim iMethod As Integer = -1
        Dim iLab As Integer = -1
        Dim iLabNum As Integer = -1
        Dim iStaff As Integer = -1
        Dim iValType As Integer = -1
        ' Depth and geology are optional. The inserts below add a Depth or Geology column only
        ' when its index was found and the row's cell is not empty.
        Dim iGeol As Integer = -1


        ' Set once a direct value insert or a sample insert is written. While it stays False, the
        ' script is never handed to bWorker.
        Dim bSampleAdded As Boolean

        ' Counts every line written to the script, START TRANSACTION and COMMIT included. It later
        ' becomes the progress bar maximum and the argument passed to bWorker. Example: one new
        ' sample with two plain values gives 1 + 1 + 2 + 1 = 5 lines.
        Dim iProgIdx As Integer = 0

        ' The status text is set and the strip repainted at once, because everything up to the
        ' worker loop runs on the UI thread without yielding.
        myStatusLabel.Text = (PublicSubsFcsVars.LocRM.GetString("sMsg27_fInklinoEdit"))
        StatusStrip1.Refresh()

        'NAJDEME CISLO SLOUPCE S UDAJI CELA CISLA PODNIKU
        For iH = 0 To dgvChemData.Columns.Count - 1

            'first line of column has to be checked, if contains measurement unit from Parameters table
            Dim dgCombo As New DataGridViewComboBoxCell

            ' Row 0 holds the column headers as combo cells, and the cell created on the line
            ' above is replaced by the grid's own cell. A header value is either a numeric code or
            ' a localized caption, so the two branches below map the same roles.
            dgCombo = dgvChemData.Rows(0).Cells(iH)

            ' Columns with no header value get no role. The later scans skip them too, so they
            ' never count as parameter columns.
            If IsNothing(dgCombo.Value) = False Then

                If IsNumeric(dgCombo.Value) = True Then


                    ' If two columns carry the same code, the later column index wins because the
                    ' loop just overwrites it. Codes 10000 and 10004 get no index here, but the
                    ' parameter scans below still treat them as descriptive.
                    Select Case dgCombo.Value

                        Case 10001 ' name
                            iCelaCira = iH
                        Case 10002 ' datetime
                            iDate = iH
                        Case 10003 ' depth
                            iDepth = iH
                        Case 10005 ' staff
                            iStaff = iH
                        Case 10006 ' method
                            iMethod = iH
                        Case 10007 ' lab
                            iLab = iH
                        Case 10008 ' labnum
                            iLabNum = iH
                        Case 10009 ' description
                            iDescription = iH
                        Case 10010 ' value type
                            iValType = iH
                        Case 10011 ' geology
                            iGeol = iH

                    End Select


                Else 'là biến string chứ không phải số

                    ' Localized captions from LocRM map to the same roles as the numeric codes. A
                    ' header that matches none of them is left for the parameter scans.
                    Select Case dgCombo.Value

                        Case LocRM.GetString("myName") ' name
                            iCelaCira = iH
                        Case LocRM.GetString("myDateTime") ' datetime
                            iDate = iH
                        Case LocRM.GetString("Depth_piezo") ' depth
                            iDepth = iH
                        Case LocRM.GetString("Staff") ' staff
                            iStaff = iH
                        Case LocRM.GetString("Method") ' method
                            iMethod = iH
                        Case LocRM.GetString("Lab") ' lab
                            iLab = iH
                        Case LocRM.GetString("LabNum") ' labnum
                            iLabNum = iH
                        Case LocRM.GetString("Description") ' description
                            iDescription = iH
                        Case LocRM.GetString("ValueType") ' value type
                            iValType = iH
                        Case LocRM.GetString("Geology") ' geology
                            iGeol = iH

                    End Select

                End If

            End If

        Next

        'MAME INDEXY SLOUPCU S HLAVICKAMI
        'tedka prochazime jednotlive obejkty a parametry a ukladame do db

        'nejprve si udelame seznam vsech obejktu (short names) - stejnych, nez unikatnich

        Dim lNamesSource As List(Of String) = New List(Of String)

        'frist line with 0 and1, so beginning from second line
        For iH = 2 To dgvChemData.Rows.Count - 1

            ' Cells(iCelaCira) needs a name column to have been found, because -1 is not a valid
            ' cell index. Rows 0 and 1 are header rows, so collection starts at row 2.
            lNamesSource.Add(dgvChemData.Rows(iH).Cells(iCelaCira).Value)

        Next

        ' Distinct leaves one entry per short name, so an object sampled on several dates appears
        ' only once in the IN list.
        Dim lNamesDestin = lNamesSource.Distinct.ToList

        'ted to dame do where
        Dim sWHERE_cond As String = "In ("

        For iName = 0 To lNamesDestin.Count - 1

            ' Each name is escaped and quoted. A null cell value becomes an empty quoted string
            ' through If(..., "").
            sWHERE_cond = sWHERE_cond & "'" & MySqlHelper.EscapeString(If(lNamesDestin(iName), "")) & "', "

        Next

        ' Drops the trailing comma and space and closes the list. Names A and B first give In
        ' ('A', 'B', and then In ('A', 'B').
        sWHERE_cond = Microsoft.VisualBasic.Left(sWHERE_cond, Len(sWHERE_cond) - 2) & ")"

        ProgressBar1.Minimum = 0
        ' First scale of the bar: one step for the setup queries plus one per grid row. The bar is
        ' rescaled to the number of script lines once the script is written.
        ProgressBar1.Maximum = dgvChemData.Rows.Count

        ' Area and type are escaped once here and reused in the object query, both sample lookups
        ' and every SampleTab insert.
        Dim sArea As String = MySqlHelper.EscapeString(If(CStr(cbArea.SelectedItem), ""))
        Dim sType As String = MySqlHelper.EscapeString(If(CStr(cbMonit.SelectedItem), ""))

        'vybereme data ze vsech objektu abychom meli parovano short name ktery vyplnuje user a cislo objektu z databaze
        sSQLCmd = "SELECT * FROM Objects_pnts WHERE Short_name " & sWHERE_cond & " AND Area = '" & sArea & "' AND Type = '" & sType & "';"

        ' dr receives the objects of the chosen area and type whose short names occur in the grid.
        ' Each data row later finds its OID here by short name.
        Dim da As New MySqlDataAdapter(sSQLCmd, conn)
        Dim dr As New DataTable

        dr.Clear()
        da.Fill(dr)

        'vybereme data ze vsech param_rel_abs abychom meli na zacatku vztahy absolutnich a relativnich parametru 
        'potrebne pro vypocet absolutniho paramtru minus hlubiskove intervaly
        'ty pro ruzne pocty merich bodu 
        sSQLCmd = "SELECT * FROM Param_rel_abs;"
        ' ds holds the Absolute and Relative parameter name pairs. It decides which parameters are
        ' written as entered and which relative values also produce a derived absolute value.
        da = New MySqlDataAdapter(sSQLCmd, conn)
        Dim ds As New DataTable

        ds.Clear()
        da.Fill(ds)



        'ulozime si vsechny radky ktere jsou dulezite do pomocne tabulky
        'tady je dohromady pouze vybrano X objektu z databaze
        sWHERE_cond = "In ("

        ' OIDs are numeric, so they go into the list without quotes.
        For iName = 0 To dr.Rows.Count - 1

            sWHERE_cond += dr.Rows(iName).Item("OID") & ", "

        Next


        ' With no object found the OID list would be empty, so IN (NULL) is used instead. It
        ' matches no row and leaves dt empty.
        sWHERE_cond = If(dr.Rows.Count = 0, "In (NULL)", Microsoft.VisualBasic.Left(sWHERE_cond, Len(sWHERE_cond) - 2) & ")")

        sSQLCmd = "SELECT * FROM ObjectsRL WHERE OID " & sWHERE_cond & ";"
        ' dt holds the RL rows of the found objects. The relative-to-absolute conversion takes
        ' from it the latest RL at or before a sample's date.
        Dim da2 As New MySqlDataAdapter(sSQLCmd, conn)
        Dim dt As New DataTable

        dt.Clear()
        da2.Fill(dt)

        ' One progress step for the setup queries.
        ProgressBar1.Increment(1)
        StatusStrip1.Refresh()

        ' Reset before the row loop. Only the direct value inserts and the sample inserts set it
        ' again.
        bSampleAdded = False

        'tady si najdeme radky se vzorky ktere zapisujeme do systemu

        Dim SqlFile As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(sAppLocalTemp & "\SampleValueTab.sql", False)


        'START TRANSACTION STATEMENT
        SqlFile.WriteLine("START TRANSACTION$$")
        ' The transaction opener is the script's first line. Every line written, this one and
        ' COMMIT included, ends with the $$ marker instead of a semicolon.
        iProgIdx += 1

        ' Each data row is first classified by the background colours of its parameter cells, then
        ' handled by the Select Case further down.
        For iRow = 2 To dgvChemData.Rows.Count - 1

            ' isParamValueTrue is set by any white parameter cell. isWhiteBackPresented, despite
            ' its name, is set by any parameter cell whose background is not white.
            Dim isParamValueTrue As Boolean = False
            Dim isWhiteBackPresented As Boolean = False


            'musime zkontrolovat jesli pritomen parametr (whiteback) vubec je, protoze pokud neni, pak preskakujeme
            For ix = 0 To dgvChemData.Columns.Count - 1

                'first line of column has to be checked, if contains measurement unit from Parameters table
                Dim dgCombo As New DataGridViewComboBoxCell

                ' Same header read as in the role scan. Only columns whose header is not a
                ' descriptive role count as parameter columns.
                dgCombo = dgvChemData.Rows(0).Cells(ix)

                If IsNothing(dgCombo.Value) = False Then

                    ' The numeric list covers every code from 10000 to 10011, so none of those
                    ' columns affects the two flags.
                    If IsNumeric(dgCombo.Value) = True Then

                        'definujem si jmenne udaji a nechceme na zaklade nich kontrolovat hodnoty
                        If dgCombo.Value = 10002 OrElse dgCombo.Value = 10000 OrElse dgCombo.Value = 10001 OrElse dgCombo.Value = 10003 OrElse
                            dgCombo.Value = 10006 OrElse dgCombo.Value = 10005 OrElse dgCombo.Value = 10007 OrElse dgCombo.Value = 10008 OrElse
                            dgCombo.Value = 10004 OrElse dgCombo.Value = 10009 OrElse dgCombo.Value = 10010 OrElse dgCombo.Value = 10011 Then

                        Else

                            ' Empty cells are not excluded here, so an empty white cell also sets
                            ' isParamValueTrue. Empty cells are skipped only later, when values
                            ' are written.
                            If dgvChemData.Rows(iRow).Cells(ix).Style.BackColor = Color.White Then

                                isParamValueTrue = True

                            Else

                                isWhiteBackPresented = True

                            End If

                        End If

                    Else 'là biến string chứ không phải số

                        'definujeme si jmenne udaji a nechceme na zaklade nich kontrolovat hodnoty
                        If dgCombo.Value = LocRM.GetString("myName") Or dgCombo.Value = LocRM.GetString("myDateTime") Or dgCombo.Value = LocRM.GetString("Depth_piezo") Or
                            dgCombo.Value = LocRM.GetString("myType") Or dgCombo.Value = LocRM.GetString("Staff") Or dgCombo.Value = LocRM.GetString("Method") Or
                            dgCombo.Value = LocRM.GetString("Lab") Or dgCombo.Value = LocRM.GetString("LabNum") Or dgCombo.Value = LocRM.GetString("Description") Or
                            dgCombo.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Or dgCombo.Value = LocRM.GetString("ValueType") Or dgCombo.Value = LocRM.GetString("Geology") Then

                        Else

                            ' The caption list contains the keys of the role scan plus myType and
                            ' sLbl13_fASCIIDataImportOption. Those two are treated as descriptive
                            ' but get no column index.
                            If dgvChemData.Rows(iRow).Cells(ix).Style.BackColor = Color.White Then

                                isParamValueTrue = True

                            Else

                                isWhiteBackPresented = True

                            End If

                        End If

                    End If

                End If

            Next

            ' Cases are tested in order. Only non-white cells: the row is skipped. White and
            ' non-white cells: values go to an existing sample. Only white cells: a new sample is
            ' created. No parameter column at all: Case Else.
            Select Case True

                ' Nothing is written for a row whose parameter cells are all non-white.
                Case Not isParamValueTrue And isWhiteBackPresented


                ' Mixed colours: the row's sample is looked up in the database, and only its
                ' white, non-empty cells are added to it as values.
                Case isParamValueTrue And isWhiteBackPresented

                    'is datum v pořádku
                    Dim myDateTime As DateTime = DateTime.Parse(dgvChemData.Rows(iRow).Cells(iDate).Value.ToString)
                    'is Name = Object v pořádku
                    Dim myShName As String = dgvChemData.Rows(iRow).Cells(iCelaCira).Value

                    Dim rSamplesArray() As DataRow
                    'kterej samplename obsahuje iRow ? 
                    rSamplesArray = dr.Select("Short_name = '" & If(myShName, "").Replace("'", "''") & "'")
                    'obsahuje vždycky jen jeden řádek
                    Dim iOID As Integer = rSamplesArray(0)("OID")

                    ' The lookup uses a view named after the current user. The date is compared
                    ' to the second, the same format new samples are inserted with.
                    sSQLCmd = "SELECT SID, OID, Object, myDate, Parameter" & " FROM vSampleValue_" & PublicSubsFcsVars.UserName & " WHERE OID = " &
                        iOID & " AND Area = '" & sArea & "' AND myType = '" & sType & "' AND myDate = '" & Format(myDateTime, "yyyy-MM-dd HH:mm:ss") & "';"

                    ' When a depth column exists and the row's depth is not empty, the query above
                    ' is replaced by one that also matches Depth, so samples taken at different
                    ' depths on the same date are told apart.
                    If iDepth >= 0 Then

                        ' With an empty depth cell, the query without Depth stays in force.
                        If IsDBNull(dgvChemData.Rows(iRow).Cells(iDepth).Value) = True OrElse dgvChemData.Rows(iRow).Cells(iDepth).Value = "" Then

                            'nothing will happen if no value for depth was not set

                        Else

                            'tady znovu overime existenci objektu, parametru a casu, a vzorku i s depth bracket

                            Dim sDepth As String = dgvChemData.Rows(iRow).Cells(iDepth).Value

                            ' SqlNumber turns the depth into an invariant numeric literal, for
                            ' example 2,5 into 2.5. It throws FormatException on text it cannot
                            ' parse.
                            sSQLCmd = "SELECT SID, OID, Object, myDate, Parameter, Depth" & " FROM vSampleValue_" & PublicSubsFcsVars.UserName & " WHERE OID = " &
                                iOID & " AND Area = '" & sArea & "' AND myType = '" & sType & "' AND myDate = '" & Format(myDateTime, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & SqlNumber(sDepth) & ";"

                        End If

                    End If

                    ' The adapter variable is reused for each row's lookup, and dResS receives the
                    ' matching samples.
                    da = New MySqlDataAdapter(sSQLCmd, conn)

                    Dim dResS As New DataTable 'promena pro select z databaze

                    dResS.Clear()
                    da.Fill(dResS)


                    ' When no sample matches, the row writes nothing and the loop moves on to the
                    ' next row.
                    If dResS.Rows.Count > 0 Then

                        ' SID is the first selected column. When several samples match, the first
                        ' returned row is used.
                        Dim SID As Long = dResS.Rows(0).Item(0)

                        ' Edited receives the user name and the current time in the current
                        ' culture's default format.
                        Dim CurrUserStr As String = UserName & ", " & Now.ToString

                        Try


                            ' Every column is scanned again. Only non-descriptive, non-empty,
                            ' white cells become ValueTab inserts for this SID.
                            For iz = 0 To dgvChemData.Columns.Count - 1


                                Dim dgCombo As New DataGridViewComboBoxCell

                                dgCombo = dgvChemData.Rows(0).Cells(iz)

                                If IsNothing(dgCombo.Value) = False Then

                                    If IsNumeric(dgCombo.Value) = True Then

                                        'definujem si jmenne udaji a nechceme na zaklade nich kontrolovat hodnoty
                                        If dgCombo.Value = 10002 OrElse dgCombo.Value = 10000 OrElse dgCombo.Value = 10001 OrElse dgCombo.Value = 10003 OrElse
                                            dgCombo.Value = 10006 OrElse dgCombo.Value = 10005 OrElse dgCombo.Value = 10007 OrElse dgCombo.Value = 10008 OrElse
                                            dgCombo.Value = 10004 OrElse dgCombo.Value = 10009 OrElse dgCombo.Value = 10010 OrElse dgCombo.Value = 10011 Then


                                        Else

                                            ' Empty or DBNull cells are skipped, which also keeps
                                            ' sParamVal(0) below from indexing an empty string.
                                            If IsDBNull(dgvChemData.Rows(iRow).Cells(iz).Value) = True OrElse dgvChemData.Rows(iRow).Cells(iz).Value = "" Then


                                            Else

                                                ' Only white cells are written, so the row's
                                                ' non-white cells stay out of the script.
                                                If dgvChemData.Rows(iRow).Cells(iz).Style.BackColor = Color.White Then


                                                    ' A numeric header is a parameter ID looked up in
                                                    ' dtParamTable by PID. The next line reads row 0 of
                                                    ' the result, so the PID must exist there.
                                                    rSamplesArray = dtParamTable.Select("PID = " & dgCombo.Value)

                                                    ' sParam is written as entered only when it does not
                                                    ' appear in the Absolute column of ds. Absolute
                                                    ' parameters are produced below from their relative
                                                    ' partner instead.
                                                    Dim sParam As String = rSamplesArray(0)("Param_name")

                                                    'tady se provede kontrola jestli parametr existuje v tabulce param_rel_abs 'ds'
                                                    Dim rPRA As DataRow() = ds.Select("Absolute = '" & sParam & "'")

                                                    'we select row only if parameter is absolute 
                                                    If rPRA.Count = 0 Then


                                                        'hodnota parametru ktera je ted ?
                                                        Dim sParamVal As String = dgvChemData.Rows(iRow).Cells(iz).Value
                                                        'jen tu vymenim za <>
                                                        If sParamVal(0) = "<"c Or sParamVal(0) = ">"c Then

                                                            ' A leading < or > becomes the Operator and the rest
                                                            ' becomes the value. For example, <0.05 gives
                                                            ' Operator '<' and ValPar 0.05.
                                                            Dim cMathOp As Char = sParamVal(0)
                                                            Dim sParValue As String = SqlNumber(sParamVal.Substring(1, sParamVal.Length - 1))
                                                            sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & SID & ", '" & MySqlHelper.EscapeString(sParam) & "', '" & cMathOp & "', " & sParValue & ", '" & CurrUserStr & "')$$"

                                                        Else

                                                            ' Any other text is stored with '='. For example,
                                                            ' 12,3 gives ValPar 12.3. Text that SqlNumber cannot
                                                            ' parse throws and lands in the Catch of this
                                                            ' branch.
                                                            sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & SID & ", '" & MySqlHelper.EscapeString(sParam) & "', '=', " & SqlNumber(sParamVal) & ", '" & CurrUserStr & "')$$"

                                                        End If

                                                        ' Written to the script and counted toward the
                                                        ' progress maximum.
                                                        SqlFile.WriteLine(sSQLCmd)
                                                        iProgIdx += 1

                                                        ' Marks that the script has real content, so bWorker
                                                        ' will run it.
                                                        bSampleAdded = True

                                                        'samo sebou: vztah hodnoty absolutniho parametru ku hodolnote relativniho parametru v jeho absolutni hodnote 
                                                        'relativni hodnotu prevedu na absolutni = LAT (+ TOC)
                                                        rPRA = ds.Select("Relative = '" & sParam & "'")

                                                        ' When sParam is the Relative member of a pair, the
                                                        ' paired Absolute parameter is also written, derived
                                                        ' from the object's reference level. Only the first
                                                        ' matching pair is used.
                                                        If rPRA.Count > 0 Then
                                                            'tady zapisujem ke kazdemu absolutnimu parametru jeho dopocet relativniho parametru (napriklad LAT: LAT + TOC)
                                                            'a ke vsem vztahum ve smyste duvodu <, >, =

                                                            'datove pole pro relativni leveli (tady vztahuje se k parametru LAT)
                                                            Dim sSampleDate As String = Format(myDateTime, "yyyy-MM-dd HH:mm:ss")

                                                            ' This object's rows in dt dated at or before the
                                                            ' sample are sorted ascending, so LastOrDefault
                                                            ' yields the latest reference level still in force
                                                            ' on the sample date.
                                                            Dim MinVval As DataRow = dt.Select("OID = " & iOID & " AND myDate <= '" & sSampleDate & "'", "myDate ASC").LastOrDefault

                                                            ' Without such a level the conversion cannot be
                                                            ' made. The user is warned, the file is closed and
                                                            ' False is returned before bWorker is started, so
                                                            ' none of the lines written so far are run.
                                                            If MinVval Is Nothing Then

                                                                MsgBox(LocRM.GetString("myObject") & " " & myShName & " " & LocRM.GetString("sMsg108_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))

                                                                SqlFile.Close()
                                                                Return False

                                                            End If

                                                            Dim dVal As Double
                                                            ' The RL of that row is the level from which the
                                                            ' measured value is subtracted.
                                                            Dim Vval As Double = MinVval("RL")
                                                            Dim stemp As String

                                                            ' The derived value is RL minus the measured value,
                                                            ' which reverses an inequality. With RL 250: <3.5
                                                            ' gives '>' 246.5, >3.5 gives '<' 246.5, and 3.5
                                                            ' gives '=' 246.5.
                                                            Select Case sParamVal(0)

                                                                Case "<"
                                                                    dVal = Vval - Double.Parse(SqlNumber(sParamVal.Substring(1, sParamVal.Length - 1)), Globalization.CultureInfo.InvariantCulture)
                                                                    ' dVal.ToString uses the current culture, so a
                                                                    ' decimal comma is replaced with a point before the
                                                                    ' value goes into SQL.
                                                                    stemp = dVal.ToString.Replace(",", ".")
                                                                    sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & SID & ", '" & MySqlHelper.EscapeString(CStr(rPRA(0)("Absolute"))) & "', '>', " & stemp & ", '" & CurrUserStr & "')$$"
                                                                Case ">"
                                                                    dVal = Vval - Double.Parse(SqlNumber(sParamVal.Substring(1, sParamVal.Length - 1)), Globalization.CultureInfo.InvariantCulture)
                                                                    stemp = dVal.ToString.Replace(",", ".")
                                                                    sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & SID & ", '" & MySqlHelper.EscapeString(CStr(rPRA(0)("Absolute"))) & "', '<', " & stemp & ", '" & CurrUserStr & "')$$"
                                                                Case Else
                                                                    ' A plain value keeps the '=' operator. SqlNumber
                                                                    ' output is invariant, so parsing it again with
                                                                    ' InvariantCulture reads it back exactly.
                                                                    dVal = Vval - Double.Parse(SqlNumber(sParamVal), Globalization.CultureInfo.InvariantCulture)
                                                                    Dim stemp2 As String = dVal.ToString.Replace(",", ".")
                                                                    sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & SID & ", '" & MySqlHelper.EscapeString(CStr(rPRA(0)("Absolute"))) & "', '=', " & stemp2 & ", '" & CurrUserStr & "')$$"

                                                            End Select

                                                            ' The derived row is counted like any other line.
                                                            ' bSampleAdded was already set by the direct insert
                                                            ' above.
                                                            SqlFile.WriteLine(sSQLCmd)
                                                            iProgIdx += 1

                                                        End If


                                                    End If

                                                End If

                                            End If

                                        End If

                                    Else 'là biến string chứ không phải số

                                        'definujem si jmenne udaji a nechceme na zaklade nich kontrolovat hodnoty
                                        If dgCombo.Value = LocRM.GetString("myName") Or dgCombo.Value = LocRM.GetString("myDateTime") Or dgCombo.Value = LocRM.GetString("Depth_piezo") Or
                                            dgCombo.Value = LocRM.GetString("myType") Or dgCombo.Value = LocRM.GetString("Staff") Or dgCombo.Value = LocRM.GetString("Method") Or
                                            dgCombo.Value = LocRM.GetString("Lab") Or dgCombo.Value = LocRM.GetString("LabNum") Or dgCombo.Value = LocRM.GetString("Description") Or
                                            dgCombo.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Or dgCombo.Value = LocRM.GetString("ValueType") Or dgCombo.Value = LocRM.GetString("Geology") Then

                                        Else

                                            If IsDBNull(dgvChemData.Rows(iRow).Cells(iz).Value) = True OrElse dgvChemData.Rows(iRow).Cells(iz).Value = "" Then


                                            Else

                                                If dgvChemData.Rows(iRow).Cells(iz).Style.BackColor = Color.White Then


                                                    ' A text header identifies the parameter by its
                                                    ' ParamUnitChem caption instead of by PID. The rest
                                                    ' of this branch follows the numeric branch above
                                                    ' step by step.
                                                    rSamplesArray = dtParamTable.Select("ParamUnitChem = '" & dgCombo.Value & "'")

                                                    Dim sParam As String = rSamplesArray(0)("Param_name")

                                                    'tady se provede kontrola jestli parametr existuje v tabulce param_rel_abs 'ds'
                                                    Dim rPRA As DataRow() = ds.Select("Absolute = '" & sParam & "'")

                                                    'we select row only if parameter is absolute 
                                                    If rPRA.Count = 0 Then


                                                        'hodnota parametru ktera je ted ?
                                                        Dim sParamVal As String = dgvChemData.Rows(iRow).Cells(iz).Value
                                                        'jen tu vymenim za <>
                                                        If sParamVal(0) = "<"c Or sParamVal(0) = ">"c Then

                                                            ' Same operator split as in the PID branch: >10
                                                            ' gives Operator '>' and ValPar 10.
                                                            Dim cMathOp As Char = sParamVal(0)
                                                            Dim sParValue As String = SqlNumber(sParamVal.Substring(1, sParamVal.Length - 1))
                                                            sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & SID & ", '" & MySqlHelper.EscapeString(sParam) & "', '" & cMathOp & "', " & sParValue & ", '" & CurrUserStr & "')$$"

                                                        Else

                                                            ' A value without a prefix gets '=', and its text is
                                                            ' normalised by SqlNumber.
                                                            sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & SID & ", '" & MySqlHelper.EscapeString(sParam) & "', '=', " & SqlNumber(sParamVal) & ", '" & CurrUserStr & "')$$"

                                                        End If

                                                        SqlFile.WriteLine(sSQLCmd)
                                                        iProgIdx += 1

                                                        ' Flags the script for execution by bWorker.
                                                        bSampleAdded = True

                                                        'samo sebou: vztah hodnoty absolutniho parametru ku hodolnote relativniho parametru v jeho absolutni hodnote 
                                                        'relativni hodnotu prevedu na absolutni = LAT (+ TOC)
                                                        rPRA = ds.Select("Relative = '" & sParam & "'")

                                                        ' Relative parameters again also produce their
                                                        ' paired absolute value from the object's reference
                                                        ' level.
                                                        If rPRA.Count > 0 Then
                                                            'tady zapisujem ke kazdemu absolutnimu parametru jeho dopocet relativniho parametru (napriklad LAT: LAT + TOC)
                                                            'a ke vsem vztahum ve smyste duvodu <, >, =

                                                            'datove pole pro relativni leveli (tady vztahuje se k parametru LAT)
                                                            Dim sSampleDate As String = Format(myDateTime, "yyyy-MM-dd HH:mm:ss")

                                                            ' Same search for the latest RL at or before the
                                                            ' seconds-precision sample date, keyed by the
                                                            ' object's OID.
                                                            Dim MinVval As DataRow = dt.Select("OID = " & iOID & " AND myDate <= '" & sSampleDate & "'", "myDate ASC").LastOrDefault

                                                            ' Same abort as in the PID branch: warning, file
                                                            ' closed, False returned, worker never started.
                                                            If MinVval Is Nothing Then

                                                                MsgBox(LocRM.GetString("myObject") & " " & myShName & " " & LocRM.GetString("sMsg108_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))

                                                                SqlFile.Close()
                                                                Return False

                                                            End If

                                                            Dim dVal As Double
                                                            Dim Vval As Double = MinVval("RL")
                                                            Dim stemp As String

                                                            ' The operator is reversed by the subtraction, as in
                                                            ' the PID branch: with RL 100 and >2, the absolute
                                                            ' row is '<' 98.
                                                            Select Case sParamVal(0)

                                                                Case "<"
                                                                    dVal = Vval - Double.Parse(SqlNumber(sParamVal.Substring(1, sParamVal.Length - 1)), Globalization.CultureInfo.InvariantCulture)
                                                                    stemp = dVal.ToString.Replace(",", ".")
                                                                    sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & SID & ", '" & MySqlHelper.EscapeString(CStr(rPRA(0)("Absolute"))) & "', '>', " & stemp & ", '" & CurrUserStr & "')$$"
                                                                Case ">"
                                                                    dVal = Vval - Double.Parse(SqlNumber(sParamVal.Substring(1, sParamVal.Length - 1)), Globalization.CultureInfo.InvariantCulture)
                                                                    stemp = dVal.ToString.Replace(",", ".")
                                                                    sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & SID & ", '" & MySqlHelper.EscapeString(CStr(rPRA(0)("Absolute"))) & "', '<', " & stemp & ", '" & CurrUserStr & "')$$"
                                                                Case Else
                                                                    dVal = Vval - Double.Parse(SqlNumber(sParamVal), Globalization.CultureInfo.InvariantCulture)
                                                                    Dim stemp2 As String = dVal.ToString.Replace(",", ".")
                                                                    sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & SID & ", '" & MySqlHelper.EscapeString(CStr(rPRA(0)("Absolute"))) & "', '=', " & stemp2 & ", '" & CurrUserStr & "')$$"

                                                            End Select

                                                            ' The derived line is written right after the
                                                            ' relative value it came from.
                                                            SqlFile.WriteLine(sSQLCmd)
                                                            iProgIdx += 1

                                                        End If


                                                    End If

                                                End If

                                            End If

                                        End If

                                    End If


                                End If

                            Next

                        Catch ex As Exception

                            ' The caption gathers the last built statement, area, user, host
                            ' identification and program version for the error dialog.
                            Dim c As New VersionHelper
                            Dim Caption As String = "Class: fHGEdit; Sub: UlozDataIntoDB_Chem, INSERT INTO ValueTab only, Additional: " & sSQLCmd & ", Area: " & cbArea.SelectedItem & ", User: " & UserName & getMacAddressHostName() & ", Version: " & c.GetCurrentVersion
                            Using ErrorMessage = New fErrorMessage(ex.Message, ex.ToString, Caption)

                                ErrorMessage.ShowDialog()

                            End Using

                            ' The shared connection is closed if it was left open.
                            If conn.State = ConnectionState.Open Then conn.Close()

                            ' The writer is closed and disposed so the temp file can be deleted on
                            ' the next line.
                            SqlFile.Close()
                            SqlFile.Dispose()

                            ' The partly written script is deleted, so no unfinished file stays in
                            ' the temp folder.
                            IO.File.Delete(sAppLocalTemp & "\SampleValueTab.sql")

                            ' The progress bar is reset before False is returned to the caller.
                            ProgressBar1.Value = 0
                            StatusStrip1.Refresh()

                            Return False

                        End Try


                    End If

                ' Only white cells: the row becomes a new SampleTab row, and its values are tied
                ' to it through LAST_INSERT_ID().
                Case isParamValueTrue And Not isWhiteBackPresented

                    'novy vzorek - zapiseme SampleTab a k nemu hodnoty parametru
                    Try

                        ' Method, lab and lab number are read without a >= 0 check, so a missing
                        ' column throws here and is handled by this branch's Catch.
                        Dim sMethod As String = MySqlHelper.EscapeString(dgvChemData.Rows(iRow).Cells(iMethod).Value.ToString)
                        Dim sMaterial As String = "Water"

                        ' Material follows cbMaterial's index: 0 is Air, 1 is Soil, and any other
                        ' index is Water.
                        If cbMaterial.SelectedIndex = 0 Then
                            sMaterial = "Air"
                        ElseIf cbMaterial.SelectedIndex = 1 Then
                            sMaterial = "Soil"
                        Else
                            sMaterial = "Water"
                        End If

                        ' Edited receives the user name and the current time, as in the
                        ' existing-sample branch.
                        Dim CurrUserStr As String = UserName & ", " & Now.ToString

                        Dim sLab As String = MySqlHelper.EscapeString(dgvChemData.Rows(iRow).Cells(iLab).Value.ToString)
                        Dim sLabNum As String = MySqlHelper.EscapeString(dgvChemData.Rows(iRow).Cells(iLabNum).Value.ToString)

                        ' Staff is the unquoted SQL null unless the column exists and the cell is
                        ' not empty. In that case it is escaped and quoted.
                        Dim sStaff As String = "null"
                        If iStaff >= 0 AndAlso dgvChemData.Rows(iRow).Cells(iStaff).Value.ToString <> "" Then
                            sStaff = "'" & MySqlHelper.EscapeString(dgvChemData.Rows(iRow).Cells(iStaff).Value.ToString) & "'"
                        End If

                        ' The description goes into myComment with the same null-or-quoted rule as
                        ' staff.
                        Dim sDescription As String = "null"
                        If iDescription >= 0 AndAlso dgvChemData.Rows(iRow).Cells(iDescription).Value.ToString <> "" Then
                            sDescription = "'" & MySqlHelper.EscapeString(dgvChemData.Rows(iRow).Cells(iDescription).Value.ToString) & "'"
                        End If

                        ' The date is reformatted to seconds precision. This is the form the
                        ' existing-sample lookup compares against and the RL search uses as its
                        ' upper bound.
                        Dim myDateTime As DateTime = DateTime.Parse(dgvChemData.Rows(iRow).Cells(iDate).Value.ToString)
                        Dim sDate As String = Format(myDateTime, "yyyy-MM-dd HH:mm:ss")

                        Dim myShName As String = dgvChemData.Rows(iRow).Cells(iCelaCira).Value

                        ' Same short-name lookup as in the existing-sample case, but here a
                        ' missing object throws inside the Try.
                        Dim rSamplesArray() As DataRow = dr.Select("Short_name = '" & If(myShName, "").Replace("'", "''") & "'")
                        'obsahuje vždycky jen jeden řádek
                        Dim iOID As Integer = rSamplesArray(0)("OID")

                        ' The value type cell is converted to Byte. Non-numeric text or a number
                        ' outside 0 to 255 throws and reaches the Catch.
                        Dim bValType As Byte = dgvChemData.Rows(iRow).Cells(iValType).Value

                        ' Escaped copy of the name for the SQL text. The unescaped name is kept
                        ' for the DataTable filter and the warning message.
                        Dim sShNameSql As String = MySqlHelper.EscapeString(If(myShName, ""))

                        ' Depth and geology give four column sets: neither, Geology only, Depth
                        ' only, or both. A missing column is handled the same way as an empty
                        ' cell.
                        If iDepth >= 0 Then

                            If IsDBNull(dgvChemData.Rows(iRow).Cells(iDepth).Value) = True OrElse dgvChemData.Rows(iRow).Cells(iDepth).Value = "" Then

                                If iGeol >= 0 Then

                                    If IsDBNull(dgvChemData.Rows(iRow).Cells(iGeol).Value) = True OrElse dgvChemData.Rows(iRow).Cells(iGeol).Value = "" Then

                                        ' SID is inserted as null so the database assigns it.
                                        ' EditedDate takes the current time in the same pattern as
                                        ' myDate.
                                        sSQLCmd = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType) VALUES (null, '" & sShNameSql & "', '" & sDate & "', '" & sType & "', '" & sArea & "', " & sStaff & ", '" & sMethod & "', '" & sLab & "', '" & sLabNum & "', '" & sMaterial & "', " & sDescription & ", '" & CurrUserStr & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValType & ")$$"

                                    Else

                                        Dim sGeol As String = MySqlHelper.EscapeString(CStr(dgvChemData.Rows(iRow).Cells(iGeol).Value))
                                        ' The geology value is escaped and added as an extra
                                        ' quoted column.
                                        sSQLCmd = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType, Geology) VALUES (null, '" & sShNameSql & "', '" & sDate & "', '" & sType & "', '" & sArea & "', " & sStaff & ", '" & sMethod & "', '" & sLab & "', '" & sLabNum & "', '" & sMaterial & "', " & sDescription & ", '" & CurrUserStr & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValType & ", '" & sGeol & "')$$"

                                    End If

                                Else

                                    sSQLCmd = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType) VALUES (null, '" & sShNameSql & "', '" & sDate & "', '" & sType & "', '" & sArea & "', " & sStaff & ", '" & sMethod & "', '" & sLab & "', '" & sLabNum & "', '" & sMaterial & "', " & sDescription & ", '" & CurrUserStr & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValType & ")$$"

                                End If

                            Else

                                ' Depth goes in as an unquoted number normalised by SqlNumber. A
                                ' value SqlNumber cannot parse throws into the Catch.
                                Dim sDepth As String = SqlNumber(dgvChemData.Rows(iRow).Cells(iDepth).Value.ToString)

                                If iGeol >= 0 Then

                                    If IsDBNull(dgvChemData.Rows(iRow).Cells(iGeol).Value) = True OrElse dgvChemData.Rows(iRow).Cells(iGeol).Value = "" Then

                                        ' Depth present, geology empty: the base columns plus
                                        ' Depth.
                                        sSQLCmd = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType, Depth) VALUES (null, '" & sShNameSql & "', '" & sDate & "', '" & sType & "', '" & sArea & "', " & sStaff & ", '" & sMethod & "', '" & sLab & "', '" & sLabNum & "', '" & sMaterial & "', " & sDescription & ", '" & CurrUserStr & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValType & ", " & sDepth & ")$$"

                                    Else

                                        Dim sGeol As String = MySqlHelper.EscapeString(CStr(dgvChemData.Rows(iRow).Cells(iGeol).Value))
                                        ' Both depth and geology are filled, so both extra columns
                                        ' are added.
                                        sSQLCmd = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType, Geology, Depth) VALUES (null, '" & sShNameSql & "', '" & sDate & "', '" & sType & "', '" & sArea & "', " & sStaff & ", '" & sMethod & "', '" & sLab & "', '" & sLabNum & "', '" & sMaterial & "', " & sDescription & ", '" & CurrUserStr & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValType & ", '" & sGeol & "', " & sDepth & ")$$"

                                    End If

                                Else

                                    ' No geology column: only Depth is added.
                                    sSQLCmd = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType, Depth) VALUES (null, '" & sShNameSql & "', '" & sDate & "', '" & sType & "', '" & sArea & "', " & sStaff & ", '" & sMethod & "', '" & sLab & "', '" & sLabNum & "', '" & sMaterial & "', " & sDescription & ", '" & CurrUserStr & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValType & ", " & sDepth & ")$$"

                                End If

                            End If

                        Else

                            ' Without a depth column, only the geology check chooses between the
                            ' two remaining column sets.
                            If iGeol >= 0 Then

                                If IsDBNull(dgvChemData.Rows(iRow).Cells(iGeol).Value) = True OrElse dgvChemData.Rows(iRow).Cells(iGeol).Value = "" Then

                                    ' Empty geology: the base column set.
                                    sSQLCmd = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType) VALUES (null, '" & sShNameSql & "', '" & sDate & "', '" & sType & "', '" & sArea & "', " & sStaff & ", '" & sMethod & "', '" & sLab & "', '" & sLabNum & "', '" & sMaterial & "', " & sDescription & ", '" & CurrUserStr & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValType & ")$$"

                                Else

                                    Dim sGeol As String = MySqlHelper.EscapeString(CStr(dgvChemData.Rows(iRow).Cells(iGeol).Value))
                                    ' Filled geology: the base columns plus Geology.
                                    sSQLCmd = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType, Geology) VALUES (null, '" & sShNameSql & "', '" & sDate & "', '" & sType & "', '" & sArea & "', " & sStaff & ", '" & sMethod & "', '" & sLab & "', '" & sLabNum & "', '" & sMaterial & "', " & sDescription & ", '" & CurrUserStr & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValType & ", '" & sGeol & "')$$"

                                End If

                            Else

                                ' Neither column exists: the base column set.
                                sSQLCmd = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, ValueType) VALUES (null, '" & sShNameSql & "', '" & sDate & "', '" & sType & "', '" & sArea & "', " & sStaff & ", '" & sMethod & "', '" & sLab & "', '" & sLabNum & "', '" & sMaterial & "', " & sDescription & ", '" & CurrUserStr & "', " & iOID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', " & bValType & ")$$"

                            End If

                        End If

                        ' The sample insert is written before any of its values. The
                        ' LAST_INSERT_ID() references below depend on that order.
                        SqlFile.WriteLine(sSQLCmd)
                        iProgIdx += 1

                        ' Flags the script for execution even if the row has no writable value
                        ' cell.
                        bSampleAdded = True

                        ' Same column scan as for an existing sample, but every insert uses
                        ' LAST_INSERT_ID() in place of a known SID.
                        For iz = 0 To dgvChemData.Columns.Count - 1

                            Dim dgCombo As New DataGridViewComboBoxCell

                            dgCombo = dgvChemData.Rows(0).Cells(iz)

                            If IsNothing(dgCombo.Value) = False Then

                                If IsNumeric(dgCombo.Value) = True Then

                                    'definujem si jmenne udaji a nechceme na zaklade nich kontrolovat hodnoty
                                    If dgCombo.Value = 10002 OrElse dgCombo.Value = 10000 OrElse dgCombo.Value = 10001 OrElse dgCombo.Value = 10003 OrElse
                                        dgCombo.Value = 10006 OrElse dgCombo.Value = 10005 OrElse dgCombo.Value = 10007 OrElse dgCombo.Value = 10008 OrElse
                                        dgCombo.Value = 10004 OrElse dgCombo.Value = 10009 OrElse dgCombo.Value = 10010 OrElse dgCombo.Value = 10011 Then


                                    Else

                                        ' Empty or DBNull cells produce no value row.
                                        If IsDBNull(dgvChemData.Rows(iRow).Cells(iz).Value) = True OrElse dgvChemData.Rows(iRow).Cells(iz).Value = "" Then


                                        Else

                                            ' Only white cells are written.
                                            If dgvChemData.Rows(iRow).Cells(iz).Style.BackColor = Color.White Then

                                                ' The numeric header is looked up as a PID in
                                                ' dtParamTable. The next line reads row 0 of the
                                                ' result, so the PID must exist.
                                                rSamplesArray = dtParamTable.Select("PID = " & dgCombo.Value)

                                                ' sParam is then checked against the Absolute column
                                                ' of ds. Only names not listed there are written
                                                ' directly.
                                                Dim sParam As String = rSamplesArray(0)("Param_name")

                                                'tady se provede kontrola jestli parametr existuje v tabulce param_rel_abs 'ds'
                                                Dim rPRA As DataRow() = ds.Select("Absolute = '" & sParam & "'")

                                                'we select row only if parameter is absolute 
                                                If rPRA.Count = 0 Then

                                                    'hodnota parametru ktera je ted ?
                                                    Dim sParamVal As String = dgvChemData.Rows(iRow).Cells(iz).Value

                                                    ' A leading < or > becomes the Operator, for example
                                                    ' <1 gives '<' and 1.
                                                    If sParamVal(0) = "<"c Or sParamVal(0) = ">"c Then

                                                        Dim cMathOp As Char = sParamVal(0)
                                                        Dim sParValue As String = SqlNumber(sParamVal.Substring(1, sParamVal.Length - 1))
                                                        ' LAST_INSERT_ID() is left as text in the script and
                                                        ' is evaluated by MySQL when the script runs, not
                                                        ' here.
                                                        sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & MySqlHelper.EscapeString(sParam) & "', '" & cMathOp & "', " & sParValue & ", '" & CurrUserStr & "')$$"

                                                    Else

                                                        ' Values without a prefix get '=' and a
                                                        ' SqlNumber-normalised number.
                                                        sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & MySqlHelper.EscapeString(sParam) & "', '=', " & SqlNumber(sParamVal) & ", '" & CurrUserStr & "')$$"

                                                    End If

                                                    ' Each value line is counted for the progress
                                                    ' maximum.
                                                    SqlFile.WriteLine(sSQLCmd)
                                                    iProgIdx += 1

                                                    'relativni hodnotu prevedu na absolutni = LAT (+ TOC)
                                                    rPRA = ds.Select("Relative = '" & sParam & "'")

                                                    ' A relative parameter also yields its paired
                                                    ' absolute value, derived from the object's RL.
                                                    If rPRA.Count > 0 Then

                                                        ' sDate, the seconds-precision sample date, bounds
                                                        ' the RL search. The latest row at or before it
                                                        ' wins.
                                                        Dim MinVval As DataRow = dt.Select("OID = " & iOID & " AND myDate <= '" & sDate & "'", "myDate ASC").LastOrDefault

                                                        ' With no RL row, the user is warned and False is
                                                        ' returned before the worker starts, so nothing
                                                        ' written so far is run.
                                                        If MinVval Is Nothing Then

                                                            MsgBox(LocRM.GetString("myObject") & " " & myShName & " " & LocRM.GetString("sMsg108_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))

                                                            SqlFile.Close()
                                                            Return False

                                                        End If

                                                        Dim dVal As Double
                                                        ' The RL of the chosen row is the level the value is
                                                        ' subtracted from.
                                                        Dim Vval As Double = MinVval("RL")
                                                        Dim stemp As String

                                                        ' The operator is reversed by the subtraction: with
                                                        ' RL 50, <4 becomes '>' 46 and >4 becomes '<' 46.
                                                        Select Case sParamVal(0)

                                                            Case "<"
                                                                dVal = Vval - Double.Parse(SqlNumber(sParamVal.Substring(1, sParamVal.Length - 1)), Globalization.CultureInfo.InvariantCulture)
                                                                ' The decimal comma of the current culture is
                                                                ' replaced with a point for SQL.
                                                                stemp = dVal.ToString.Replace(",", ".")
                                                                sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & MySqlHelper.EscapeString(CStr(rPRA(0)("Absolute"))) & "', '>', " & stemp & ", '" & CurrUserStr & "')$$"
                                                            Case ">"
                                                                dVal = Vval - Double.Parse(SqlNumber(sParamVal.Substring(1, sParamVal.Length - 1)), Globalization.CultureInfo.InvariantCulture)
                                                                stemp = dVal.ToString.Replace(",", ".")
                                                                sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & MySqlHelper.EscapeString(CStr(rPRA(0)("Absolute"))) & "', '<', " & stemp & ", '" & CurrUserStr & "')$$"
                                                            Case Else
                                                                dVal = Vval - Double.Parse(SqlNumber(sParamVal), Globalization.CultureInfo.InvariantCulture)
                                                                Dim stemp2 As String = dVal.ToString.Replace(",", ".")
                                                                sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & MySqlHelper.EscapeString(CStr(rPRA(0)("Absolute"))) & "', '=', " & stemp2 & ", '" & CurrUserStr & "')$$"

                                                        End Select

                                                        ' The derived absolute line is written right after
                                                        ' its relative value.
                                                        SqlFile.WriteLine(sSQLCmd)
                                                        iProgIdx += 1

                                                    End If

                                                End If

                                            End If

                                        End If

                                    End If

                                Else 'là biến string chứ không phải số

                                    'definujem si jmenne udaji a nechceme na zaklade nich kontrolovat hodnoty
                                    If dgCombo.Value = LocRM.GetString("myName") Or dgCombo.Value = LocRM.GetString("myDateTime") Or dgCombo.Value = LocRM.GetString("Depth_piezo") Or
                                        dgCombo.Value = LocRM.GetString("myType") Or dgCombo.Value = LocRM.GetString("Staff") Or dgCombo.Value = LocRM.GetString("Method") Or
                                        dgCombo.Value = LocRM.GetString("Lab") Or dgCombo.Value = LocRM.GetString("LabNum") Or dgCombo.Value = LocRM.GetString("Description") Or
                                        dgCombo.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Or dgCombo.Value = LocRM.GetString("ValueType") Or dgCombo.Value = LocRM.GetString("Geology") Then

                                    Else

                                        ' Text-header branch: empty cells are skipped here as
                                        ' well.
                                        If IsDBNull(dgvChemData.Rows(iRow).Cells(iz).Value) = True OrElse dgvChemData.Rows(iRow).Cells(iz).Value = "" Then


                                        Else

                                            ' Only white cells are written.
                                            If dgvChemData.Rows(iRow).Cells(iz).Style.BackColor = Color.White Then

                                                ' The parameter is found by its ParamUnitChem
                                                ' caption. The next line reads row 0 of the result,
                                                ' so the caption must exist in dtParamTable.
                                                rSamplesArray = dtParamTable.Select("ParamUnitChem = '" & dgCombo.Value & "'")

                                                ' From here the steps follow the numeric-header
                                                ' branch above.
                                                Dim sParam As String = rSamplesArray(0)("Param_name")

                                                'tady se provede kontrola jestli parametr existuje v tabulce param_rel_abs 'ds'
                                                Dim rPRA As DataRow() = ds.Select("Absolute = '" & sParam & "'")

                                                'we select row only if parameter is absolute 
                                                If rPRA.Count = 0 Then

                                                    'hodnota parametru ktera je ted ?
                                                    Dim sParamVal As String = dgvChemData.Rows(iRow).Cells(iz).Value

                                                    ' Same operator split, for example >7 gives '>' and
                                                    ' 7.
                                                    If sParamVal(0) = "<"c Or sParamVal(0) = ">"c Then

                                                        Dim cMathOp As Char = sParamVal(0)
                                                        Dim sParValue As String = SqlNumber(sParamVal.Substring(1, sParamVal.Length - 1))
                                                        sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & MySqlHelper.EscapeString(sParam) & "', '" & cMathOp & "', " & sParValue & ", '" & CurrUserStr & "')$$"

                                                    Else

                                                        ' A value without a prefix is stored with '='.
                                                        sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & MySqlHelper.EscapeString(sParam) & "', '=', " & SqlNumber(sParamVal) & ", '" & CurrUserStr & "')$$"

                                                    End If

                                                    ' Written and counted for the progress maximum.
                                                    SqlFile.WriteLine(sSQLCmd)
                                                    iProgIdx += 1

                                                    'relativni hodnotu prevedu na absolutni = LAT (+ TOC)
                                                    rPRA = ds.Select("Relative = '" & sParam & "'")

                                                    ' Relative parameters again add a derived absolute
                                                    ' row.
                                                    If rPRA.Count > 0 Then

                                                        ' Latest RL at or before the sample date for this
                                                        ' OID.
                                                        Dim MinVval As DataRow = dt.Select("OID = " & iOID & " AND myDate <= '" & sDate & "'", "myDate ASC").LastOrDefault

                                                        ' Without an RL row, the function aborts with a
                                                        ' warning before the worker starts.
                                                        If MinVval Is Nothing Then

                                                            MsgBox(LocRM.GetString("myObject") & " " & myShName & " " & LocRM.GetString("sMsg108_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))

                                                            SqlFile.Close()
                                                            Return False

                                                        End If

                                                        Dim dVal As Double
                                                        Dim Vval As Double = MinVval("RL")
                                                        Dim stemp As String

                                                        ' RL minus the value reverses < and >, as in the
                                                        ' branches above.
                                                        Select Case sParamVal(0)

                                                            Case "<"
                                                                dVal = Vval - Double.Parse(SqlNumber(sParamVal.Substring(1, sParamVal.Length - 1)), Globalization.CultureInfo.InvariantCulture)
                                                                stemp = dVal.ToString.Replace(",", ".")
                                                                sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & MySqlHelper.EscapeString(CStr(rPRA(0)("Absolute"))) & "', '>', " & stemp & ", '" & CurrUserStr & "')$$"
                                                            Case ">"
                                                                dVal = Vval - Double.Parse(SqlNumber(sParamVal.Substring(1, sParamVal.Length - 1)), Globalization.CultureInfo.InvariantCulture)
                                                                stemp = dVal.ToString.Replace(",", ".")
                                                                sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & MySqlHelper.EscapeString(CStr(rPRA(0)("Absolute"))) & "', '<', " & stemp & ", '" & CurrUserStr & "')$$"
                                                            Case Else
                                                                dVal = Vval - Double.Parse(SqlNumber(sParamVal), Globalization.CultureInfo.InvariantCulture)
                                                                Dim stemp2 As String = dVal.ToString.Replace(",", ".")
                                                                sSQLCmd = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (LAST_INSERT_ID(), '" & MySqlHelper.EscapeString(CStr(rPRA(0)("Absolute"))) & "', '=', " & stemp2 & ", '" & CurrUserStr & "')$$"

                                                        End Select

                                                        ' The derived line follows its relative value in the
                                                        ' script.
                                                        SqlFile.WriteLine(sSQLCmd)
                                                        iProgIdx += 1

                                                    End If

                                                End If

                                            End If

                                        End If

                                    End If

                                End If

                            End If

                        Next

                    Catch ex As Exception

                        ' Same error reporting as in the existing-sample branch, labelled for the
                        ' SampleTab and ValueTab inserts.
                        Dim c As New VersionHelper
                        Dim Caption As String = "Class: fHGEdit; Sub: UlozDataIntoDB_Chem, INSERT INTO SampleTab, ValueTab tabs, Additional: " & sSQLCmd & ", Area: " & cbArea.SelectedItem & ", User: " & UserName & getMacAddressHostName() & ", Version: " & c.GetCurrentVersion
                        Using ErrorMessage = New fErrorMessage(ex.Message, ex.ToString, Caption)

                            ErrorMessage.ShowDialog()

                        End Using

                        ' The shared connection is closed if it is open.
                        If conn.State = ConnectionState.Open Then conn.Close()

                        ' The writer is released so the temp file can be deleted.
                        SqlFile.Close()
                        SqlFile.Dispose()

                        ' The partly written script is deleted.
                        IO.File.Delete(sAppLocalTemp & "\SampleValueTab.sql")

                        ' Progress is reset before returning.
                        ProgressBar1.Value = 0
                        StatusStrip1.Refresh()

                        ' False tells the caller that nothing was saved.
                        Return False

                    End Try

                ' Neither flag is set only when the row has no parameter column at all, so nothing
                ' is written.
                Case Else

            End Select


            ' One progress step per data row, whichever case ran.
            ProgressBar1.Increment(1)
            StatusStrip1.Refresh()

        Next

        'END TRANSACTION (COMMIT) STATEMENT

        SqlFile.WriteLine("COMMIT$$")
        ' COMMIT closes the transaction opened on the first line and is counted like every other
        ' line.
        iProgIdx += 1


        ' The file is closed before bWorker starts, so all lines are flushed to disk.
        SqlFile.Close()
        SqlFile.Dispose()

        ProgressBar1.Minimum = 0
        ' The bar now measures script lines; for example, five written lines give a maximum of 5.
        ProgressBar1.Maximum = iProgIdx
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()

        ' A script that holds only START TRANSACTION and COMMIT is not run.
        If bSampleAdded = True Then


            bWorker.WorkerReportsProgress = True
            ' The line count goes to the worker as its argument.
            bWorker.RunWorkerAsync(iProgIdx)


        End If

        ' The UI thread waits here until the worker has finished. If the worker was never started,
        ' IsBusy is False and the loop is skipped.
        While bWorker.IsBusy

            ' Progress advances by elapsed time, one step per pause, not by statements done.
            ' ProgressBar.Increment stops at Maximum.
            ProgressBar1.Increment(1)
            Threading.Thread.Sleep(iSleepTime)
            ' DoEvents lets the form repaint and process the worker's events while this method
            ' holds the UI thread.
            Application.DoEvents()


        End While

        'delete file after writing 
        IO.File.Delete(sAppLocalTemp & "\SampleValueTab.sql")


        ' True is returned once the worker is idle and the script is deleted, also when no sample
        ' was added.
        Return True

    End Function

    ''' <summary>
    ''' Converts number text typed by the user into an invariant SQL numeric literal, or throws
    ''' FormatException.
    ''' </summary>
    Private Shared Function SqlNumber(ByVal sValue As String) As String
        ' Commas become points first, so 3,5 and 3.5 parse the same. A value with both separators,
        ' such as 1,234.5, becomes 1.234.5 and throws FormatException.
        Dim dValue As Double = Double.Parse(sValue.Replace(",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture)
        ' Invariant parsing accepts the texts NaN and Infinity. They are rejected here because
        ' they are not SQL numbers.
        If Double.IsNaN(dValue) OrElse Double.IsInfinity(dValue) Then
            Throw New FormatException(sValue)
        End If
        ' The R format keeps enough digits to round-trip the double, and the invariant culture
        ' always writes a point. For example, 3,50 returns 3.5.
        Return dValue.ToString("R", Globalization.CultureInfo.InvariantCulture)
    End Function

End Class

' Shared state and helpers for a monitoring-data desktop client. Module-wide fields hold the MySQL
' connection, the signed-in user, chart texts and fonts, FTP or SFTP settings and local paths, and
' the routines below read and write through them. Most queries run on conn through
' MySqlDataAdapter, which opens and closes a closed connection by itself. They target per-user
' views whose names end in UserName passed through EscapeIdentifierPart, so UserName must be set
' first. Grid import uses PasteClipboard and FillBatchGrid to load data, VycistitDGV to reset
' marks, CheckBatchGrid or CheckImportGrid to mark bad cells, and SaveImportGrid, which writes
' through RunInTransaction and InsertSample.
Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Resources
Imports Microsoft.Office.Interop
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports Microsoft.Reporting.WinForms
Imports DocumentFormat.OpenXml.Office2010.PowerPoint

Module PublicSubsFcsVars
    ''' <summary>
    ''' The connection almost every routine here uses. Adapter reads work whether it is open or
    ''' closed. RunInTransaction and ReadStrangeFile call Open themselves, so it has to be closed
    ''' when they start. CheckAndUpdateMySQLConnection can replace it when it is passed by
    ''' reference.
    ''' </summary>
    Public conn As MySqlConnection
    Public cous As MySqlConnection
    ''' <summary>
    ''' Besides naming the signed-in account, this value is spliced into the view names
    ''' vSampleValue_, vSampleGeolDok_, vUser_areas_, vTypMon_ and vMyDetails_, and written into the
    ''' Edited and Deleted_data records. Changing it therefore switches which rows every query sees.
    ''' </summary>
    Public UserName As String
    ''' <summary>
    ''' Kept with UserName so CheckAndUpdateMySQLConnection can build a new connection without
    ''' asking again; both must be non-empty for that path to be tried.
    ''' </summary>
    Public UserPass As String
    ''' <summary>
    ''' GetUserRights sets this to one of "select only", "power user" or "full access".
    ''' </summary>
    Public UserRights As String
    Public UserRole As String
    Public dtSlucOs As DataTable
    ''' <summary>
    ''' Resource lookup for all texts. The import checks also compare grid column meanings with
    ''' strings from it (myName, myDateTime, ValueType, Method, Geology, Description), so the combo
    ''' items handed to FillBatchGrid must come from the same resources.
    ''' </summary>
    Public LocRM As ResourceManager 'localize
    ''' <summary>
    ''' Fixed palette of 21 colors, indexes 0 to 20.
    ''' </summary>
    Public myColor() As Color = {Color.Blue, Color.Red, Color.Gray, Color.Orange, Color.SkyBlue, Color.Green, Color.Navy, Color.Brown, Color.Lime,
        Color.Fuchsia, Color.Purple, Color.Aqua, Color.DarkRed, Color.Olive, Color.Violet, Color.Tan, Color.Aquamarine, Color.Khaki, Color.SteelBlue,
        Color.SaddleBrown, Color.Indigo}
    ''' <summary>
    ''' Titles, date texts, fonts and sizes are kept per chart kind, each kind with its own set of
    ''' fields.
    ''' </summary>
    Public strTitleStiff As String
    Public strSubTitleStiff As String
    Public strDateStiff As String
    Public fntTitleStiff As Font
    Public fntSubTitleStiff As Font
    Public fntDateStiff As Font
    Public fntLegendStiff As Font
    Public strTitlePiper As String
    Public fntTitlePiper As Font
    Public strDatePiper As String                                  'Datum criado para inserir a data, quando for gerada qualquer piper
    Public fntDatePiper As Font
    Public fntLegendPiper As Font
    Public fntIonPiper As Font
    Public fntPercentPiper As Font
    Public iSizePiper As Integer
    Public strTitleDurov As String
    Public fntTitleDurov As Font
    Public strDateDurov As String                                  'Datum criado para inserir a data, quando for gerada qualquer piper
    Public fntDateDurov As Font
    Public fntLegendDurov As Font
    Public fntIonDurov As Font
    Public fntPercentDurov As Font
    Public iSizeDurov As Integer
    Public colStiff As Color = Color.Blue
    Public bAggregateWithLimit As Boolean = True
    Public dtImportText As DataTable
    Public dtOutLyrProp As DataTable
    Public strShapeName As String
    ''' <summary>
    ''' For "ftp" this is the base URI that names are appended to directly. GetActualFTPFolderName
    ''' adds "folder_structure.txt", and UploadFilesFtp adds the folder, "/" and the file name, so
    ''' the URI needs its trailing slash. For SFTP the value is passed to SftpClient as the host.
    ''' </summary>
    Public sFTPLinq As String                           'Přihlašovací údaje do serveru pro FTP
    Public sFTPUserName As String
    Public sFTPPassword As String
    ''' <summary>
    ''' A new object name may not equal any of these words; CheckBatchGrid compares after ToUpper.
    ''' The match is on the whole name, so a name that only contains one of the words is accepted.
    ''' </summary>
    Public sKeyWords As String() = {"ADD", "ALL", "ALTER", "ANALYZE", "AND", "AS", "ASC", "ASENSITIVE", "BEFORE", "BETWEEN", "BIGINT", "BINARY",
                                    "BLOB", "BOTH", "BY", "CALL", "CASCADE", "CASE", "CHANGE", "CHAR", "CHARACTER", "CHECK", "COLLATE", "COLUMN",
                                    "COLUMNS[a]", "CONDITION", "CONNECTION[b]", "CONSTRAINT", "CONTINUE", "CONVERT", "CREATE", "CROSS", "CURRENT_DATE",
                                    "CURRENT_TIME", "CURRENT_TIMESTAMP", "CURRENT_USER", "CURSOR", "DATABASE", "DATABASES", "DAY_HOUR", "DAY_MICROSECOND",
                                    "DAY_MINUTE", "DAY_SECOND", "DEC", "DECIMAL", "DECLARE", "DEFAULT", "DELAYED", "DELETE", "DESC", "DESCRIBE",
                                    "DETERMINISTIC", "DISTINCT", "DISTINCTROW", "DIV", "DOUBLE", "DROP", "DUAL", "EACH", "ELSE", "ELSEIF", "ENCLOSED",
                                    "ESCAPED", "EXISTS", "EXIT", "EXPLAIN", "FALSE", "FETCH", "FIELDS[c]", "FLOAT", "FLOAT4", "FLOAT8", "FOR", "FORCE",
                                    "FOREIGN", "FROM", "FULLTEXT", "GOTO[d]", "GRANT", "GROUP", "HAVING", "HIGH_PRIORITY", "HOUR_MICROSECOND",
                                    "HOUR_MINUTE", "HOUR_SECOND", "IF", "IGNORE", "IN", "INDEX", "INFILE", "INNER", "INOUT", "INSENSITIVE", "INSERT",
                                    "INT", "INT1", "INT2", "INT3", "INT4", "INT8", "INTEGER", "INTERVAL", "INTO", "IS", "ITERATE", "JOIN", "KEY",
                                    "KEYS", "KILL", "LABEL[e]", "LEADING", "LEAVE", "LEFT", "LIKE", "LIMIT", "LINES", "LOAD", "LOCALTIME",
                                    "LOCALTIMESTAMP", "LOCK", "LONG", "LONGBLOB", "LONGTEXT", "LOOP", "LOW_PRIORITY", "MATCH", "MEDIUMBLOB",
                                    "MEDIUMINT", "MEDIUMTEXT", "MIDDLEINT", "MINUTE_MICROSECOND", "MINUTE_SECOND", "MOD", "MODIFIES", "NATURAL", "NOT",
                                    "NO_WRITE_TO_BINLOG", "NULL", "NUMERIC", "ON", "OPTIMIZE", "OPTION", "OPTIONALLY", "OR", "ORDER", "OUT", "OUTER",
                                    "OUTFILE", "PRECISION", "PRIMARY", "PRIVILEGES[f]", "PROCEDURE", "PURGE", "READ", "READS", "REAL", "REFERENCES",
                                    "REGEXP", "RELEASE[g]", "RENAME", "REPEAT", "REPLACE", "REQUIRE", "RESTRICT", "RETURN", "REVOKE", "RIGHT", "RLIKE",
                                    "SCHEMA", "SCHEMAS", "SECOND_MICROSECOND", "SELECT", "SENSITIVE", "SEPARATOR", "SET", "SHOW", "SMALLINT", "SONAME",
                                    "SPATIAL", "SPECIFIC", "SQL", "SQLEXCEPTION", "SQLSTATE", "SQLWARNING", "SQL_BIG_RESULT", "SQL_CALC_FOUND_ROWS",
                                    "SQL_SMALL_RESULT", "SSL", "STARTING", "STRAIGHT_JOIN", "TABLE", "TABLES[h]", "TERMINATED", "THEN", "TINYBLOB",
                                    "TINYINT", "TINYTEXT", "TO", "TRAILING", "TRIGGER", "TRUE", "UNDO", "UNION", "UNIQUE", "UNLOCK", "UNSIGNED",
                                    "UPDATE", "UPGRADE[i]", "USAGE", "USE", "USING", "UTC_DATE", "UTC_TIME", "UTC_TIMESTAMP", "VALUES", "VARBINARY",
                                    "VARCHAR", "VARCHARACTER", "VARYING", "WHEN", "WHERE", "WHILE", "WITH", "WRITE", "XOR", "YEAR_MONTH", "ZEROFILL"}
    ''' <summary>
    ''' SSH client and local port forward shared across the program. CheckAndUpdateMySQLConnection
    ''' itself always connects to a fixed local host and port written in its connection string.
    ''' </summary>
    Public client As SshClient
    Public portFwdl As ForwardedPortLocal
    Public strSubDir As String
    Public AreaName As String = ""                      'Jméno oblasti sledování, pro kterou se bude program spouštet
    Public LangName As String = ""                      'Jazyková mutace v jaké se má program spustit
    Public lAreaMonitor As List(Of AreaMonitor)         'List<AreaMonitor> používám namísto dataTable, obsahující jména areas a monitoringů
    ''' <summary>
    ''' Every SFTP helper here passes this port to SftpClient, so a real port has to be assigned
    ''' before any of them runs.
    ''' </summary>
    Public iFTPPort As Integer = -999                   'Port sloužící k nastavení FTP aby se improvizovaně mohlo pracovat na více adresářích (sFTPSubDir)
    ''' <summary>
    ''' Empty means no subfolder, and GetActualFTPFolderName then reads "folder_structure.txt" as a
    ''' relative path; otherwise it reads "/" &amp; sFTPSubDir &amp; "/folder_structure.txt".
    ''' CheckIfFtpFileExists and DeleteFile build "/" &amp; sFTPSubDir &amp; fileUri.
    ''' </summary>
    Public sFTPSubDir As String = String.Empty          '(String) Sté directory v rámci FTP serveru, kam se datagbáze a fotodokument ukládá
    ''' <summary>
    ''' Compared after ToLower with "ftp". Any other value, the empty default included, sends
    ''' CheckIfFtpFileExists, DeleteFile and GetActualFTPFolderName to their SFTP branch.
    ''' </summary>
    Public sFTPType As String = String.Empty            '(String) Určuje zda se pomocí FTPS nebo SFTP jsou je ukládána na FTP server.
    ''' <summary>
    ''' Parent folder of Application.LocalUserAppDataPath, normalized by GetFullPath and ending in a
    ''' separator. Names can then be appended without Path.Combine, as sAppLocalTemp does.
    ''' </summary>
    Public sAppLocal As String = IO.Path.GetFullPath(IO.Path.Combine(Application.LocalUserAppDataPath, "..")) & IO.Path.DirectorySeparatorChar  'Cesta k local FSO
    Public sAppLocalTemp As String = sAppLocal + "Temp"
    Public sTemporaryPath As String = ""                        'Cesta k dočasnému Temp adresáři
    Public blnAdjSelect As Boolean = True
    Public iSleepTime As Integer = 12
    Public dSleepFatorSFTP As Double = 20.0
    Public iLimitAgregace As Integer = 200000
    Public iDaysBackwards As Integer = 30
    Public bFixColors As Boolean = True                 'Rozřazení barvy k znače objektů (piezometru, vrtů)
    Public bShowInactiveObjects As Boolean = False      'Zahrnutí neaktivních objektů, velmi pomalé (pravděpodobně nezrychlitelné)
    Public iConnectionTimeout As Integer = 5            'Iniciační spojení databáze - nejprve se zkoumá síť, jestliže jde o neúspěch délka trvání je zde definována
    ' Structure for area and monitoring names
    Structure AreaMonitor
        ''' <summary>
        ''' Value pair of an area name and a monitoring name, kept in lAreaMonitor. As a Structure
        ''' it is copied on read, so an element taken from the list has to be written back for a
        ''' change to stick.
        ''' </summary>
        Private _sAreaStructure As String

        Property sAreaStructure() As String
            Get
                Return _sAreaStructure
            End Get
            Set(ByVal value As String)
                _sAreaStructure = value
            End Set
        End Property

        Private _sMonitorStructure As String
        Property sMonitorStructure() As String
            Get
                Return _sMonitorStructure
            End Get
            Set(ByVal value As String)
                _sMonitorStructure = value
            End Set
        End Property


        ''' <summary>
        ''' Both values go through the properties, so both backing fields are assigned before the
        ''' structure is used.
        ''' </summary>
        Public Sub New(ByVal sArea As String, ByVal sMonitor As String)
            sAreaStructure = sArea
            sMonitorStructure = sMonitor
        End Sub
    End Structure
    ''' <summary>
    ''' Load material list
    ''' </summary>
    ''' <param name="lOIDs"> a list of OIDs </param>
    ''' <param name="sArea"> name of selected area </param>
    ''' <returns></returns>
    Function ReadMaterial(Optional lOIDs As List(Of Int32) = Nothing, Optional ByVal sArea As String = "") As DataTable
        ' Returns one row per distinct material in the user's value view, optionally limited to
        ' given OIDs and an area, sorted by name. A MID column is filled from the Material table,
        ' so the result holds the columns Material and MID.
        Dim strSQL As String
        Dim strPomSQL As String
        Dim sQualifier As String
        ' Two flags as text: the first character is for OIDs, the second for area. OIDs {4, 7}
        ' with sArea "" give "10"; no OIDs with area "North" give "01". Nothing and an empty list
        ' both count as no OIDs.
        If IsNothing(lOIDs) OrElse lOIDs.Count = 0 Then sQualifier = "0" Else sQualifier = "1"     'pokud není zadaná žádná podmínka OID
        If sArea = "" Then sQualifier += "0" Else sQualifier += "1"            'pokud není zadaná žádná podmínka vývrtu

        Select Case sQualifier
            Case "00"
                strPomSQL = ""

            Case "01"
                strPomSQL = "WHERE Area = @Area"

            Case "10"
                ' OIDs are integers and go into the text directly. {4, 7} builds "WHERE OID In (4,
                ' 7, ", and Left drops the last two characters, giving "WHERE OID In (4, 7)".
                strPomSQL = "WHERE OID In ("
                For Each OID As Integer In lOIDs
                    strPomSQL += OID & ", "
                Next
                strPomSQL = Left(strPomSQL, Len(strPomSQL) - 2) & ")"
            Case "11"
                strPomSQL = "WHERE OID In ("
                For Each OID As Integer In lOIDs
                    strPomSQL += OID & ", "
                Next
                ' Same list as case "10", with the area condition appended after the closing
                ' parenthesis.
                strPomSQL = Left(strPomSQL, Len(strPomSQL) - 2) & ") AND Area = @Area"
            Case Else
                strPomSQL = ""
        End Select

        strSQL = "SELECT Distinct(Material) FROM `vSampleValue_" & EscapeIdentifierPart(UserName) & "` " & strPomSQL & " ORDER BY Material;"
        ' Výsledná DataTable, jména + PID
        Dim dt = New DataTable
        Dim da As MySqlDataAdapter
        dt.Clear()

        da = New MySqlDataAdapter(strSQL, conn)
        ' @Area is bound in every case, including the texts that do not use it.
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.Fill(dt)

        Dim dtMat As DataTable
        ' The whole Material table is loaded and used below as an in-memory lookup instead of a
        ' join.
        strSQL = "SELECT Material, MID FROM Material;"
        da = New MySqlDataAdapter(strSQL, conn)
        dtMat = New DataTable
        dtMat.Clear()
        da.Fill(dtMat)

        Dim column As DataColumn = New DataColumn()
        column.ColumnName = "MID"
        ' MID is stored as Double, whatever its type in the Material table.
        column.DataType = Type.GetType("System.Double")
        dt.Columns.Add(column)
        For i As Integer = 0 To dt.Rows.Count - 1
            ' Single quotes are doubled for DataTable.Select syntax, so a material named Clay's
            ' becomes 'Clay''s'. The first matching row supplies the MID.
            Dim iArr() As DataRow = dtMat.Select("Material = '" & dt.Rows(i).Item("Material").ToString.Replace("'", "''") & "'")
            dt.Rows(i).Item("MID") = iArr(0)("MID")
        Next
        Return dt
    End Function


    ''' <summary>
    ''' Načte list ze zadanými controls a listviewitem relevantními daty Param_name a PID.
    ''' </summary>
    ''' <param name="oControls"></param>
    ''' <param name="sLang"></param>
    ''' <param name="strBHs"></param>
    Sub ReadParam(oControls() As Object, sMatrice As String, sLang As String, Optional ByVal strBHs() As String = Nothing, Optional ByVal sArea As String = "")
        ' Fills each ListView in oControls with PID, parameter name and unit for sMatrice, and
        ' each other control as a ComboBox of names. The list holds parameters that have values in
        ' the user's view, optionally only for the wells in strBHs and the area sArea, ordered by
        ' OrderParam_ of sLang.
        Dim lvi As New ListViewItem
        Dim ssmall As New ImageList
        Dim slarge As New ImageList
        Dim strOrigin As String
        Dim iArr() As DataRow
        Dim strSQL, strPomSQL, strPomArea As String


        ' věci při sestavování podmíneného SQL
        ' Podmínka výběru parametrů podle vrtů
        If IsNothing(strBHs) OrElse strBHs.Length = 0 Then
            strPomSQL = ""
        Else
            ' Each well name gets its own placeholder. {"V1", "V2"} gives "And
            ' Objects_pnts.Short_name In (@Object0,@Object1,", and Left removes the final comma.
            ' The values are bound later with the same indexes.
            strPomSQL = "And Objects_pnts.Short_name In ("
            Dim iBH As Integer = 0
            For Each sBH As String In strBHs
                strPomSQL += "@Object" & iBH & ","
                iBH += 1
            Next
            strPomSQL = Left(strPomSQL, Len(strPomSQL) - 1) & ")"
        End If

        ' Podmínka výběru parametrů podle hodnocení a matric
        strOrigin = "Unit_" & sMatrice.ToLower & " is not null"

        ' Podmínka vyběru podle plochy
        If sArea <> "" Then
            ' Added only for a non-empty sArea, although @Area is bound in either case.
            strPomArea = " AND `vSampleValue_" & EscapeIdentifierPart(UserName) & "`.Area=@Area"
        Else
            strPomArea = ""
        End If

        ' One row per parameter, with columns in this order: Ord, PID, Param_name, Param_orig,
        ' Unit_water, Unit_air, Unit_soil. The list loop reads the unit by position 4, 5 or 6, so
        ' the SELECT order must not change. Inner joins drop values whose object or parameter has
        ' no match in Objects_pnts, Parameter_ or OrderParam_.
        strSQL = "SELECT OrderParam_" & sLang & ".Ord, Parameter_" & sLang & ".PID, Parameter_" & sLang & ".Param_name, Parameter_" & sLang & ".Param_orig, " &
            "Parameter_" & sLang & ".Unit_water, Parameter_" & sLang & ".Unit_air, Parameter_" & sLang & ".Unit_soil " &
            "FROM `vSampleValue_" & EscapeIdentifierPart(UserName) & "` INNER JOIN Objects_pnts ON `vSampleValue_" & EscapeIdentifierPart(UserName) & "`.Object = Objects_pnts.Short_name " &
            "INNER JOIN Parameter_" & sLang & " ON `vSampleValue_" & EscapeIdentifierPart(UserName) & "`.Parameter = Parameter_" & sLang & ".Param_name " &
            "INNER JOIN OrderParam_" & sLang & " ON Parameter_" & sLang & ".PID = OrderParam_" & sLang & ".PID " &
            "WHERE `vSampleValue_" & EscapeIdentifierPart(UserName) & "`.ValPar Is Not Null " & strPomSQL & strPomArea & "GROUP BY OrderParam_" & sLang & ".Ord, " &
            "Parameter_" & sLang & ".PID, Parameter_" & sLang & ".Param_name, Parameter_" & sLang & ".Param_orig, " &
            "Parameter_" & sLang & ".Unit_water, Parameter_" & sLang & ".Unit_air, Parameter_" & sLang & ".Unit_soil ORDER BY OrderParam_" & sLang & ".Ord;"


        ' Výsledná DataTable, jména + PID
        Dim dtlbxHeader As Object = New DataTable
        Dim da As MySqlDataAdapter
        ' dtlbxHeader is declared As Object, so this call and the Select below are resolved at run
        ' time.
        dtlbxHeader.Clear()
        da = New MySqlDataAdapter(strSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        ' Placeholder names @Object0, @Object1 and so on match the indexes used when strPomSQL was
        ' built.
        If Not IsNothing(strBHs) Then
            For iPar As Integer = 0 To strBHs.Length - 1
                da.SelectCommand.Parameters.AddWithValue("@Object" & iPar, strBHs(iPar))
            Next
        End If
        ' After filling, rows are narrowed in memory with strOrigin. For example, sMatrice "Water"
        ' gives "Unit_water is not null", so only parameters with a unit for that material remain,
        ' sorted by Ord. sMatrice therefore has to name water, air or soil, in any letter case.
        da.Fill(dtlbxHeader)
        ' načtení ListBoxu příznačnými daty
        iArr = dtlbxHeader.Select(strOrigin, "Ord ASC")

        ' Nahrání dat do dílčích controlů (Tab a Grid). Neořádný word jsem vyřešil tím, že to importuju zvlášť 
        For Each abc As Object In oControls

            'pokud se jedná o Listview, pak takto ...
            Dim oo As ListView = TryCast(abc, ListView)
            If oo IsNot Nothing Then
                ' Clear on a ListView removes both items and columns, so every call rebuilds the
                ' header as well.
                oo.Clear()
                '.. přidání hlaviček gridu, tj. názvy sloupců, velikost atd
                oo.View = View.Details
                oo.LabelEdit = False
                oo.AllowColumnReorder = True
                oo.CheckBoxes = True
                oo.FullRowSelect = True
                oo.GridLines = True

                ' Three columns: PID, parameter name, and a unit column labelled with the material
                ' name.
                oo.Columns.Add("PID", 65, HorizontalAlignment.Left)
                oo.Columns.Add(LocRM.GetString("sLbl1_fBHinfo"), 150, HorizontalAlignment.Left)
                oo.Columns.Add(LocRM.GetString("Unit") & " " & sMatrice, 100, HorizontalAlignment.Left)


                Dim dtMat As New DataTable
                dtMat.Clear()

                ' The Material row for sMatrice is fetched once per ListView; its MID decides
                ' which unit column is shown.
                strSQL = "SELECT * FROM Material WHERE Material=@Material;"
                da = New MySqlDataAdapter(strSQL, conn)
                da.SelectCommand.Parameters.AddWithValue("@Material", sMatrice)
                da.Fill(dtMat)

                ' vloží načtěná data do příslušného control, tj. seznamu
                For j As Integer = 0 To iArr.GetUpperBound(0)
                    lvi = New ListViewItem(iArr(j)("PID").ToString)
                    Dim itm As New ListViewItem.ListViewSubItem
                    itm.Text = iArr(j)("Param_name")
                    lvi.SubItems.Add(itm)
                    itm = New ListViewItem.ListViewSubItem
                    ' MID "1" shows Unit_water (position 4), "2" shows Unit_air (5) and "3" shows
                    ' Unit_soil (6); any other MID leaves the unit cell empty. Rows(0) is read, so
                    ' sMatrice must exist in Material.
                    Select Case dtMat.Rows(0).Item("MID").ToString
                        Case "1"
                            itm.Text = iArr(j)(4).ToString
                        Case "2"
                            itm.Text = iArr(j)(5).ToString
                        Case "3"
                            itm.Text = iArr(j)(6).ToString
                    End Select
                    lvi.SubItems.Add(itm)
                    oo.Items.AddRange(New ListViewItem() {lvi})
                Next

                ' nastavení hodnot
                oo.SmallImageList = ssmall
                oo.LargeImageList = slarge

                ' Check boxes and multi-select stay on only when exactly one well name is given.
                ' Otherwise both are switched off, overriding the CheckBoxes value set above.
                If strBHs Is Nothing = False AndAlso strBHs.Length = 1 Then
                    oo.CheckBoxes = True
                    oo.MultiSelect = True
                Else
                    oo.CheckBoxes = False
                    oo.MultiSelect = False
                End If
            Else

                'pokud se jedná o ComboBox
                Dim col As ComboBox = TryCast(abc, ComboBox)
                ' Any control that is not a ListView is treated as a ComboBox. It gets the
                ' parameter names in Ord order, appended to the items it already has.
                For Each jk As DataRow In iArr
                    col.Items.Add(jk("Param_name"))
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Load Parameter data for given wells (monitoring objects in report).
    ''' </summary>
    ''' <param name="oControls">controls to add data to </param>
    ''' <param name="sMatrice">sampled material, used to determine unit (water/soil/air)</param>
    ''' <param name="sLang">Langauge used</param>
    ''' <param name="strBHs">Well names</param>
    ''' <param name="sArea">Area (locality)</param>
    ''' <returns></returns>
    Function ReadParamFast(oControls As List(Of Object), sMatrice As String, sLang As String, ByVal strBHs() As String,
                           ByVal sArea As String) As DataTable
        ' Builds the same lists as ReadParam but from two simpler queries. The first gets distinct
        ' parameter and material pairs for the wells and area; the second gets the whole parameter
        ' table of the current language; the two are joined in memory. The returned table covers
        ' all materials, while the controls get only rows of sMatrice.
        Dim lvi As New ListViewItem
        Dim ssmall As New ImageList
        Dim slarge As New ImageList
        Dim iar() As DataRow
        Dim strPomAr, strSQL As String
        Dim strPomSQL As String

        ' strBHs must hold at least one name. {"V1", "V2"} becomes "Object In (@Object0,@Object1)"
        ' after Left drops the trailing comma.
        strPomSQL = "Object In ("
        Dim iBH As Integer = 0
        For Each sBH As String In strBHs
            strPomSQL += "@Object" & iBH & ","
            iBH += 1
        Next
        strPomSQL = Left(strPomSQL, Len(strPomSQL) - 1) & ")"
        ' Unlike in ReadParam, the area condition is always added here.
        strPomAr = " AND `vSampleValue_" & EscapeIdentifierPart(UserName) & "`.Area=@Area"

        ' Result columns are Param_name and Material, one row per distinct pair.
        strSQL = "SELECT distinct Parameter as Param_name, Material FROM `vSampleValue_" & EscapeIdentifierPart(UserName) & "` WHERE " & strPomSQL & strPomAr & ";"


        'Final data tabel with valid parameters
        Dim dtlvHeader = New DataTable
        dtlvHeader.Clear()
        Dim da As MySqlDataAdapter
        da = New MySqlDataAdapter(strSQL, conn)
        For iPar As Integer = 0 To strBHs.Length - 1
            da.SelectCommand.Parameters.AddWithValue("@Object" & iPar, strBHs(iPar))
        Next
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.Fill(dtlvHeader)
        ' Columns are added and moved until the layout is Ord 0, PID 1, Param_name 2, Param_orig
        ' 3, Unit_water 4, Unit_air 5, Unit_soil 6, Material 7. Ord goes before Param_name, PID
        ' goes after Ord, the four text columns go at the end, and Material is moved last. Unit
        ' positions 4 to 6 then match ReadParam, which the list loop relies on.
        dtlvHeader.Columns.Add("Ord", System.Type.GetType("System.Double")).SetOrdinal(0)
        dtlvHeader.Columns.Add("PID", System.Type.GetType("System.Double")).SetOrdinal(1)
        dtlvHeader.Columns.Add("Param_orig", System.Type.GetType("System.String"))
        dtlvHeader.Columns.Add("Unit_water", System.Type.GetType("System.String"))
        dtlvHeader.Columns.Add("Unit_air", System.Type.GetType("System.String"))
        dtlvHeader.Columns.Add("Unit_soil", System.Type.GetType("System.String"))
        dtlvHeader.Columns("Material").SetOrdinal(dtlvHeader.Columns.Count - 1)

        'Load needed parameter values from DB
        strSQL = "SELECT OrderParam_" & LangName & ".Ord, Parameter_" & LangName & ".PID, Parameter_" & LangName & ".Param_name, Parameter_" & LangName & ".Param_orig, " &
            "Parameter_" & LangName & ".Unit_water, Parameter_" & LangName & ".Unit_air, Parameter_" & LangName & ".Unit_soil " &
            "FROM Parameter_" & LangName & " " &
            "INNER JOIN OrderParam_" & LangName & " ON Parameter_" & LangName & ".PID = OrderParam_" & LangName & ".PID " &
            "ORDER BY OrderParam_" & LangName & ".Ord;"

        Dim dtSQL = New DataTable
        da = New MySqlDataAdapter(strSQL, conn)
        dtSQL.Clear()
        da.Fill(dtSQL)

        'Doplnění hlaviček gridu dtlvHeader
        For j As Integer = 0 To dtlvHeader.Rows.Count - 1
            ' Lookup by name, with quotes doubled for Select. The first match fills the new
            ' columns, and DBNull source values leave the target null. Parameters with no match
            ' keep null Ord and PID.
            iar = dtSQL.Select("Param_name = '" & dtlvHeader.Rows(j).Item("Param_name").ToString.Replace("'", "''") & "'")
            If iar.Count > 0 Then
                If Not IsDBNull(iar(0).Item("Ord")) Then dtlvHeader.Rows(j).Item("Ord") = iar(0).Item("Ord")
                If Not IsDBNull(iar(0).Item("PID")) Then dtlvHeader.Rows(j).Item("PID") = iar(0).Item("PID")
                If Not IsDBNull(iar(0).Item("Param_orig")) Then dtlvHeader.Rows(j).Item("Param_orig") = iar(0).Item("Param_orig")
                If Not IsDBNull(iar(0).Item("Unit_water")) Then dtlvHeader.Rows(j).Item("Unit_water") = iar(0).Item("Unit_water")
                If Not IsDBNull(iar(0).Item("Unit_air")) Then dtlvHeader.Rows(j).Item("Unit_air") = iar(0).Item("Unit_air")
                If Not IsDBNull(iar(0).Item("Unit_soil")) Then dtlvHeader.Rows(j).Item("Unit_soil") = iar(0).Item("Unit_soil")
            End If
        Next
        ' Only rows of the chosen material reach the controls, sorted by Ord.
        iar = dtlvHeader.Select("Material = '" & sMatrice.Replace("'", "''") & "'", "Ord ASC")

        ' Nahrání dat do dílčích controlů (Tab a Grid). Neořádný word jsem vyřešil tím, že to importuju zvlášť 
        For Each kp In oControls

            'pokud se jedná o Listview, pak takto ...
            Dim oo As ListView = TryCast(kp, ListView)
            If oo IsNot Nothing Then
                oo.Clear()
                '.. přidání hlaviček gridu, tj. názvy sloupců, velikost atd
                oo.View = View.Details
                oo.LabelEdit = False
                oo.AllowColumnReorder = True
                oo.CheckBoxes = True
                oo.FullRowSelect = True
                oo.GridLines = True


                oo.Columns.Add("PID", 65, HorizontalAlignment.Left)
                oo.Columns.Add(LocRM.GetString("sLbl1_fBHinfo"), 150, HorizontalAlignment.Left)
                oo.Columns.Add(LocRM.GetString("Unit") & " " & sMatrice, 100, HorizontalAlignment.Left)

                Dim dtMat As New DataTable
                dtMat.Clear()

                strSQL = "SELECT * FROM Material WHERE Material=@Material;"
                da = New MySqlDataAdapter(strSQL, conn)
                da.SelectCommand.Parameters.AddWithValue("@Material", sMatrice)
                da.Fill(dtMat)

                ' vloží načtěná data do příslušného control, tj. seznamu
                For j As Integer = 0 To iar.GetUpperBound(0)
                    lvi = New ListViewItem(iar(j).Item("PID").ToString)
                    Dim itm As New ListViewItem.ListViewSubItem
                    itm.Text = iar(j).Item("Param_name")
                    lvi.SubItems.Add(itm)
                    itm = New ListViewItem.ListViewSubItem
                    ' Same MID-to-position mapping as in ReadParam: "1" reads position 4, "2"
                    ' reads 5 and "3" reads 6, which are the unit columns after the reordering
                    ' above.
                    Select Case dtMat.Rows(0).Item("MID").ToString
                        Case "1"
                            itm.Text = iar(j)(4).ToString
                        Case "2"
                            itm.Text = iar(j)(5).ToString
                        Case "3"
                            itm.Text = iar(j)(6).ToString
                    End Select
                    lvi.SubItems.Add(itm)

                    oo.Items.AddRange(New ListViewItem() {lvi})
                Next

                ' nastavení hodnot
                oo.SmallImageList = ssmall
                oo.LargeImageList = slarge

                If strBHs Is Nothing = False AndAlso strBHs.Length = 1 Then
                    oo.CheckBoxes = True
                    oo.MultiSelect = True
                Else
                    oo.CheckBoxes = False
                    oo.MultiSelect = False
                End If
            Else

                'pokud se jedná o ComboBox
                Dim col As ComboBox = TryCast(kp, ComboBox)
                For Each jk As DataRow In iar
                    col.Items.Add(jk("Param_name"))
                Next
            End If
        Next
        ' The returned table holds every material found for the wells, not only sMatrice.
        Return dtlvHeader
    End Function
    ''' <summary>
    ''' Vygeneruje pořadové číslo do levého sloupce gridu, který čísluje řádky
    ''' </summary>
    ''' <param name="dgv"></param>
    Sub GenerateNumOfRows(dgv As DataGridView)
        ' Writes 1-based numbers into the row header cells, so row 0 shows "1". The grid's new-row
        ' placeholder is numbered too when the grid shows one. The header width is fixed at 60
        ' pixels and has to fit the longest number.
        Dim i As Integer
        For i = 0 To dgv.Rows.Count - 1
            dgv.Rows(i).HeaderCell.Value = Format(i + 1, "0")
        Next
        dgv.RowHeadersWidth = 60
        Return
    End Sub
    ''' <summary>
    ''' Zaokrouhluje na dané číslo platných cifer
    ''' </summary>
    ''' <param name="dValue">Číslo</param>
    ''' <param name="iValid">Číslice platných cifer</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function RoundValid(ByVal dValue As Double, ByVal iValid As Byte) As Double
        Dim iPow As Integer
        Dim dx As Double
        ' Zero is handled first because Log10 of 0 is negative infinity.
        If dValue = 0 Then
            RoundValid = 0
        Else
            ' celý počet cifer (záporné = za čárkou, kladné = před čárkou mínus 1)
            iPow = Math.Floor(Math.Log10(Math.Abs(dValue)))
            ' iPow is the decimal exponent floor(log10|x|): 1234.5 gives 3 and 0.012345 gives -2.
            If iPow <= 0 Then
                ' je za desetinnou čárkou
                iPow = Math.Abs(iPow) + iValid - 1
                ' Math.Round without a mode rounds halves to even, so 0.125 with 2 valid digits
                ' gives 0.12.
                RoundValid = Math.Round(dValue, iPow)
            Else
                ' je před desetinnou čárkou
                If iValid > iPow Then
                    ' When more digits are wanted than sit before the point, the rest go after it.
                    ' 1234.5 with 5 digits keeps 5 - 3 - 1 = 1 decimal and stays 1234.5.
                    RoundValid = Math.Round(dValue, iValid - iPow - 1)
                Else
                    ' Otherwise the value is scaled down, rounded to an integer and scaled back.
                    ' 1234.5 with 2 digits divides by 10^(3 - 2 + 1) = 100, rounds 12.345 to 12
                    ' and returns 1200; 56.78 with 1 digit returns 60.
                    dx = Math.Round(dValue / 10 ^ (iPow - iValid + 1), 0)
                    dx = dx * 10 ^ (iPow - iValid + 1)
                    RoundValid = dx
                End If
            End If
        End If
    End Function


    ''' <summary>
    ''' Načítá textový soubor EPSG (a vždy aktuální), dat vzájemného převodu kóda na datumu ESPG a stringu PRJ4 (která popisuje geografický řetězec)
    ''' </summary>
    ''' <param name="FileName">Jméno souboru textu (vždy EPSG)</param>
    ''' <remarks> Čte datum a vytvoří soubor k editaci dalších hodnot pomocí insert command</remarks>
    Sub ReadStrangeFile(ByVal FileName As String)
        ' Parses a projection text file into rows of code, Proj4 text and description, then
        ' inserts every parsed row into the esri table.
        Dim strText As String
        Dim iPos As Integer
        Dim oText As StreamReader
        Dim myDt As New DataTable
        Dim column As DataColumn
        Dim row As DataRow


        ' Otevření souboru
        ' Obsahuje řádky, které buď začínají "#", a to je název souřadného systému, a nebo obsahuje číslo EPSG resp. kóda a pro 
        ' daný souřadný systém definici a vstupní parameteteru pro transformaci
        oText = My.Computer.FileSystem.OpenTextFileReader(FileName)
        ' The reader is closed in Finally, even when parsing throws.
        Try
        ' deklarace tabulky a orientation for MySQL command

        ' vytvoření záhlaví DataTable
        column = New DataColumn()
        ' Columns are EPSG as Double, and Proj4 and Descript as strings, matching the INSERT
        ' parameters below.
        column.ColumnName = "EPSG"
        column.DataType = Type.GetType("System.Double")
        myDt.Columns.Add(column)

        column = New DataColumn()
        column.ColumnName = "Proj4"
        column.DataType = Type.GetType("System.String")
        myDt.Columns.Add(column)

        column = New DataColumn()
        column.ColumnName = "Descript"
        column.DataType = Type.GetType("System.String")
        myDt.Columns.Add(column)

        ' Načítání dat
        Do While oText.Peek() >= 0
            ' Lines come in pairs. A line starting with "#" opens a new row holding its
            ' description, and the following definition line completes and adds that row, so every
            ' definition line must follow a description line.
            strText = oText.ReadLine()
            ' Nacteni radku s '#' na first positioni
            If strText(0) = "#" Then
                ' vytvoreni noveho radku
                row = myDt.NewRow
                ' ukládám řádek s popisem systému
                row("Descript") = strText.Substring(1).Trim(" ")
            Else
                ' načtení name, což je pozd "<>" nalezene ve stringu
                iPos = strText.IndexOf(">")
                ' A definition line is read as "<code> text <>". For "<1234> +proj=abc <>", the
                ' ">" is at 5, the code is Substring(1, 4) = "1234", and the Proj4 text runs from
                ' 6 to the next "<", trimmed to "+proj=abc".
                row("EPSG") = CInt(strText.Substring(1, iPos - 1))
                row("Proj4") = strText.Substring(iPos + 1, strText.IndexOf("<", 1) - iPos - 1).Trim(" ")
                myDt.Rows.Add(row)
            End If
        Loop
        Finally
            oText.Close()
        End Try
        ' otevřu spojení databáze
        conn.Open()
        ' conn must be closed on entry, because Open on an open connection throws. Each row is a
        ' separate INSERT with no transaction, so a failure part way leaves the earlier rows in
        ' esri; conn is closed again either way.
        Try
        ' Each parsed row becomes one parameterised INSERT with EPSG, Proj4 and Descript.
        For j = 0 To myDt.Rows.Count - 1
            Dim q As String = "INSERT INTO esri (EPSG, Proj4, Descript) VALUES (@EPSG, @Proj4, @Descript);"
            Dim cmd As New MySqlCommand(q, conn)
            cmd.Parameters.AddWithValue("@EPSG", myDt.Rows(j).Item("EPSG"))
            cmd.Parameters.AddWithValue("@Proj4", myDt.Rows(j).Item("Proj4"))
            cmd.Parameters.AddWithValue("@Descript", myDt.Rows(j).Item("Descript"))
            cmd.ExecuteNonQuery()
        Next j

        Finally
            ' uzavření DB spojení
            conn.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Zmazání shapefilu včetně záruky dílčích podsouborů. Původní funkce ho smazala, ale zůstala vedle mnoha ostatních podsouborů
    ''' </summary>
    ''' <param name="FileName">Jméno shapefilu</param>
    Sub DeleteShapefile(ByVal FileName As String)
        Try
            ' Deletes the given file and the .shx, .dbf and .prj beside it with the same base
            ' name, so C:\data\wells.shp also removes wells.shx, wells.dbf and wells.prj.
            ' File.Delete does not fail for a missing file, so absent side files do not stop the
            ' others.
            IO.File.Delete(FileName)
            IO.File.Delete(IO.Path.Combine(IO.Path.GetDirectoryName(FileName), IO.Path.GetFileNameWithoutExtension(FileName) + ".shx"))
            IO.File.Delete(IO.Path.Combine(IO.Path.GetDirectoryName(FileName), IO.Path.GetFileNameWithoutExtension(FileName) + ".dbf"))
            IO.File.Delete(IO.Path.Combine(IO.Path.GetDirectoryName(FileName), IO.Path.GetFileNameWithoutExtension(FileName) + ".prj"))
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Posbírání addresse kvůli lepší identifikaci uživatele (popř. posílaní o chybě)
    ''' </summary>
    ''' <returns>Text obsahující portové addresy počítače</returns>
    Function getMacAddressHostName() As String
        ' Builds text for error-report context: ", MacAddress: " with the physical address of the
        ' interface at index 1 of GetAllNetworkInterfaces, then ", HostName: " and the DNS host
        ' name. The leading comma lets callers append it straight after "User: " & UserName.
        Dim netIFArr = Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
        Dim HostName = System.Net.Dns.GetHostName()
        Return ", MacAddress: " & netIFArr(1).GetPhysicalAddress.ToString & ", HostName: " & HostName
    End Function

    ''' <summary>
    ''' Identifikuje práva přihlášeného uživatele
    ''' </summary>
    ''' <param name="sUsr">Přihlašovací jméno uživatele</param>
    ''' <returns>Typ uživatele</returns>
    Function GetUserRights(ByVal sUsr As String) As String
        Dim strSQL As String
        Dim dt As DataTable
        Dim da As MySqlDataAdapter
        Dim st As String
        Dim bFullPrivilegesOnAllTables, bSelectInsertUpdateCreateDeleteOnDB, bSelectOnReportManager As Boolean
        ' Default result, kept when no grant line matches.
        GetUserRights = "select only"
        ' The user name is escaped as a string literal, and the host is fixed to 'localhost', so
        ' only that account's grants are read.
        strSQL = "SHOW GRANTS FOR '" & MySqlHelper.EscapeString(sUsr) & "'@'localhost';"
        dt = New DataTable
        da = New MySqlDataAdapter(strSQL, conn)
        dt.Clear()
        da.Fill(dt)
        For i As Integer = 0 To dt.Rows.Count - 1
            st = dt.Rows(i)(0).ToString
            ' Only grant lines naming the program's database count. Each later matching line
            ' replaces the result of an earlier one.
            If st.Contains("isymon") = True Then
                bFullPrivilegesOnAllTables = st.Contains("GRANT ALL PRIVILEGES ON") And st.Contains("WITH GRANT OPTION")
                bSelectInsertUpdateCreateDeleteOnDB = st.Contains("GRANT SELECT, INSERT, UPDATE, DELETE, CREATE")
                bSelectOnReportManager = st.Contains("GRANT SELECT ON")
                ' Select Case True takes the first flag that holds, so full privileges with grant
                ' option win over narrower grants. For example, "GRANT SELECT, INSERT, UPDATE,
                ' DELETE, CREATE ON ..." yields "power user". A matching line with none of the
                ' flags leaves the previous result.
                Select Case True
                    Case bFullPrivilegesOnAllTables
                        GetUserRights = "full access"
                    Case bSelectInsertUpdateCreateDeleteOnDB
                        GetUserRights = "power user"
                    Case bSelectOnReportManager
                        GetUserRights = "select only"
                End Select
            End If
        Next i
    End Function

    ''' <summary>
    ''' Provede identifikaci role posaného uživatele
    ''' </summary>
    ''' <param name="sUser">Uživatelské jméno</param>
    ''' <returns>Název role</returns>
    Public Function GetUserRole(ByVal sUser As String) As String
        Dim strSQL As String
        Dim dt As DataTable
        Dim da As MySqlDataAdapter

        ' Reads Role from the user's own details view, named with the escaped user name.
        strSQL = "SELECT Role FROM `vMyDetails_" & EscapeIdentifierPart(sUser) & "`;"
        dt = New DataTable
        da = New MySqlDataAdapter(strSQL, conn)
        dt.Clear()
        da.Fill(dt)


        ' The view must return at least one row; the first value is converted to String on return.
        GetUserRole = dt.Rows(0)(0)
    End Function

    ''' <summary>
    ''' Zdvojí zpětné apostrofy v části jména, které se vkládá mezi `...` do SQL
    ''' </summary>
    ''' <param name="sName">Část jména objektu databáze</param>
    ''' <returns>Text použitelný uvnitř `...`</returns>
    Private Function EscapeIdentifierPart(ByVal sName As String) As String
        ' Nothing becomes empty text, which leaves view names ending in the underscore.
        If sName Is Nothing Then Return String.Empty
        ' Doubling keeps a backtick literal inside a `...` quoted name, so ab`c becomes ab``c.
        Return sName.Replace("`", "``")
    End Function


    ''' <summary>
    ''' Ověří spojení, popřípadě jej navzázuje, pokud nastala chyba. Provede přezkoušení v případě uraženého spojení ze strany serveru
    ''' </summary>
    ''' <param name="myConn">MySQL spojení</param>
    Function CheckAndUpdateMySQLConnection(ByRef myConn As MySqlConnection) As Boolean
        ' Returns True when the shared connection answers. Otherwise it tries to rebuild the
        ' connection from stored credentials, and last of all falls back to the login dialog.
        Dim sCon As String, strSQL As String
        Dim dt As DataTable
        Dim da As MySqlDataAdapter
        Dim mySQLConnOK As Boolean = True

        ' Připojím se k databázi
        ' Ptám se na konection na DB, jak jinak se tak zeptat jinak
        Cursor.Current = Cursors.WaitCursor


        ' A trivial query shows whether the server still answers. The probe always runs on the
        ' module-wide conn, not on myConn.
        strSQL = "SELECT 1;"

        da = New MySqlDataAdapter(strSQL, conn)
        dt = New DataTable
        Try
            ' A successful probe returns at once, without touching the credentials.
            da.Fill(dt)
            CheckAndUpdateMySQLConnection = True
            Exit Function
        Catch ex As Exception
            'pokud je nastavený uživatel a jeho password ..
            If UserName <> "" And UserPass <> "" Then
                'Připojím se k databázi
                sCon = "Server=127.0.0.1; Port=3306; Database=isymon; Uid=" & UserName & "; Pwd=" & UserPass & "; Connection Timeout=20; CharSet=utf8mb4;"

                ' myConn is ByRef, so the caller's variable is replaced by a new connection built
                ' from UserName and UserPass, with utf8mb4 and a 20-second connect timeout.
                myConn = New MySqlConnection(sCon)
                Try

                    ' Opening and closing at once only tests the credentials; later reads open the
                    ' connection again through their adapters.
                    myConn.Open()
                    myConn.Close()
                    ' Rights and role are re-read through the module-wide conn, so they come from
                    ' the new connection only when the caller passed conn itself.
                    UserRights = GetUserRights(UserName)
                    UserRole = GetUserRole(UserName)
                    CheckAndUpdateMySQLConnection = True
                    Exit Function
                Catch exConn As Exception
                    ' uzavření spojení
                    If myConn.State = ConnectionState.Open Then myConn.Close()
                    ' Nemá identifikaci uživatele, proto je zvolen false
                    mySQLConnOK = False
                End Try
            Else
                ' není nastaven uživatel, tak se tímto není povoleno spojení
                mySQLConnOK = False
            End If
        End Try
        ' The default cursor is restored before any dialog can appear.
        Cursor.Current = Cursors.Default
        If mySQLConnOK = False Then
            ' The dialog result alone decides the return value; this method does not probe the
            ' connection again after OK.
            Dim myForm As New fLogIn
            If myForm.ShowDialog() = DialogResult.OK Then
                ' pouze jmenoval uživatele, takže jsem se může spojít
                CheckAndUpdateMySQLConnection = True
            Else
                ' chyba příhlášení
                MsgBox("No internet connection or attempted unauthorized access.", MsgBoxStyle.Critical, "eSymon")
                ' Cancelling or closing the login dialog ends in False after the message.
                CheckAndUpdateMySQLConnection = False
            End If
        Else
            ' No connection problem
            CheckAndUpdateMySQLConnection = True
        End If
    End Function

    ''' <summary>
    ''' Vrací skutečný podadresář FTP daného typu
    ''' </summary>
    ''' <returns></returns>
    Function GetActualFTPFolderName(ByVal sFolderTypeNeeded As String) As String
        ' Looks up a server folder name by type. folder_structure.txt has a header line followed
        ' by "FolderName;Type" lines, and the first row whose Type equals sFolderTypeNeeded gives
        ' the result. Every failure, including no match or an exception, yields the text "error",
        ' which callers have to test for.
        Dim iArr() As DataRow

        Dim dtFTPDir As New DataTable
        ' folder_structure.txt kontaktuje na serveru FTP řetězec obsahující jméno adresářové jméno a jeho důležitost
        dtFTPDir.Columns.AddRange(New DataColumn() {New DataColumn("FolderName", GetType(String)), New DataColumn("Type", GetType(String))})


        ' "ftp" in any letter case uses FtpWebRequest against sFTPLinq; any other value uses SFTP.
        If sFTPType.ToLower = "ftp" Then
            Dim FtpReq As FtpWebRequest = Nothing
            Dim LinqAdr As String = sFTPLinq & "folder_structure.txt"
            FtpReq = DirectCast(WebRequest.Create(LinqAdr), FtpWebRequest)
            ' Credentials
            FtpReq.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
            FtpReq.UsePassive = True
            Try
                Using ftpResponse As WebResponse = FtpReq.GetResponse()
                    Using sr As New StreamReader(ftpResponse.GetResponseStream)
                        ' The first line holds column names and is skipped.
                        Dim strLine = sr.ReadLine  ' přeskočí první řádek s popisem columns
                        Dim strName As String
                        Do Until sr.EndOfStream
                            strName = sr.ReadLine
                            ' Lines with fewer than two fields, such as empty lines, are skipped,
                            ' and fields past the second are ignored. "Docs;Dokumenty" yields
                            ' FolderName "Docs" and Type "Dokumenty".
                            Dim strArr() As String = strName.Split(";")
                            'pokud has rozmezí minimálně dvou buněk (jméno + vlastnost)
                            If strArr.Count > 1 Then
                                Dim rr As DataRow = dtFTPDir.NewRow
                                rr(0) = strArr(0)
                                rr(1) = strArr(1)
                                dtFTPDir.Rows.Add(rr)
                            End If
                        Loop
                    End Using
                    If dtFTPDir.Rows.Count > 0 Then
                        ' DataTable.Select compares strings without regard to letter case by
                        ' default, so "dokumenty" also matches "Dokumenty".
                        iArr = dtFTPDir.Select("Type = '" & sFolderTypeNeeded & "'")
                        If iArr.Count > 0 Then
                            ' načetlío se jméno uložiště např. Documents
                            ftpResponse.Close()
                            ftpResponse.Dispose()
                            FtpReq.Abort()
                            GetActualFTPFolderName = iArr(0)("FolderName")
                            Exit Function
                        Else
                            ' načetlo se neco jiného než Documents
                            ftpResponse.Close()
                            ftpResponse.Dispose()
                            FtpReq.Abort()
                            GetActualFTPFolderName = "error"
                            Exit Function
                        End If
                    Else
                        ' načetlo se neco
                        ftpResponse.Close()
                        ftpResponse.Dispose()
                        FtpReq.Abort()
                        GetActualFTPFolderName = "error"
                        Exit Function
                    End If
                End Using
            Catch ex As Exception
                ' On any error, the report form shows area, user, machine and program version
                ' before "error" is returned.
                Dim asc = New VersionHelper
                Dim at = "Class: PublicSubsFcsVars; Sub: GetActualFTPFolderName, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & asc.GetCurrentVersion
                Using form5 As New fErrorMessage(ex.Message, ex.ToString, at)
                    form5.ShowDialog()
                End Using
                FtpReq.Abort()
                GetActualFTPFolderName = "error"
                Exit Function
            End Try
        Else
            Try
                ' The client takes host sFTPLinq, port iFTPPort and the stored credentials; Using
                ' disposes it on every path.
                Using sftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                sftp.Connect()
                Dim sPath As String
                ' Without a subfolder the file is read by relative path; otherwise from "/" &
                ' sFTPSubDir & "/folder_structure.txt".
                If sFTPSubDir = String.Empty Then
                    sPath = "folder_structure.txt"
                Else
                    sPath = "/" & sFTPSubDir & "/folder_structure.txt"
                End If
                Using reader As New StringReader(sftp.ReadAllText(sPath))
                    Dim sLine = reader.ReadLine  ' přeskočí první řádek s popisem columns
                    Dim strLine As String = String.Empty
                    ' ReadLine returns Nothing at the end, which ends the loop; the Nothing check
                    ' keeps that last pass from splitting.
                    Do
                        strLine = reader.ReadLine
                        If IsNothing(strLine) = False Then
                            Dim strArr() As String = strLine.Split(";")
                            'pokud has rozmezí minimálně dvou buněk (jméno + vlastnost)
                            If strArr.Count > 1 Then
                                Dim rr As DataRow = dtFTPDir.NewRow
                                rr(0) = strArr(0)
                                rr(1) = strArr(1)
                                dtFTPDir.Rows.Add(rr)
                            End If
                        End If
                    Loop Until strLine Is Nothing
                End Using
                ' ftp Disconnect it works 
                sftp.Disconnect()
                End Using

                ' Same selection as in the FTP branch, made after the SFTP connection is closed.
                If dtFTPDir.Rows.Count > 0 Then
                    iArr = dtFTPDir.Select("Type = '" & sFolderTypeNeeded & "'")
                    If iArr.Count > 0 Then
                        GetActualFTPFolderName = iArr(0)("FolderName")
                    Else
                        ' načetlo se neco jiného než Documents
                        GetActualFTPFolderName = "error"
                    End If
                Else
                    ' načetlo se neco
                    GetActualFTPFolderName = "error"
                End If

            Catch ex As Exception
                Dim asc = New VersionHelper
                Dim at = "Class: PublicSubsFcsVars; Sub: GetActualFTPFolderName, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & asc.GetCurrentVersion
                Using form5 As New fErrorMessage(ex.Message, ex.ToString, at)
                    form5.ShowDialog()
                End Using
                GetActualFTPFolderName = "error"
            End Try
        End If
    End Function

    ''' <summary>
    ''' Vrací datbalu překladů parametrů, resp. kódů k parametrům
    ''' </summary>
    ''' <returns></returns>
    Public Function FillParamTranslat() As DataTable
        ' Builds a fixed lookup of 160 rows: PTID 1 to 160, a code (Kod), a language (EN, CZ, SK
        ' or BG) and the text. Each of the 40 codes has exactly one row per language, so a lookup
        ' by Kod and Lang finds one text. Codes are the group prefixes Rou, Wea, Inf, Gro, Sha,
        ' Pho and Sta plus a letter, and a "1" code for five of the groups.
        Dim dt As New DataTable
        Dim column As DataColumn
        Dim row As DataRow

        ' definice columns
        column = New DataColumn
        ' Columns are PTID as Double, then Kod, Lang and Parameter as strings, filled by position
        ' 0 to 3 below.
        column.ColumnName = "PTID"
        column.DataType = Type.GetType("System.Double")
        dt.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = "Kod"
        column.DataType = Type.GetType("System.String")
        dt.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = "Lang"
        column.DataType = Type.GetType("System.String")
        dt.Columns.Add(column)
        column = New DataColumn
        column.ColumnName = "Parameter"
        column.DataType = Type.GetType("System.String")
        dt.Columns.Add(column)
        ' definice zkoušek
        row = dt.NewRow
        ' Every row repeats the same steps: NewRow, PTID, code, language, text, Add. A new entry
        ' would take the next PTID, 161.
        row(0) = 1
        row(1) = "RouA"
        row(2) = "EN"
        row(3) = "Very Rough"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 2
        row(1) = "RouB"
        row(2) = "EN"
        row(3) = "Rough"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 3
        row(1) = "RouC"
        row(2) = "EN"
        row(3) = "Slightly Rough"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 4
        row(1) = "RouD"
        row(2) = "EN"
        row(3) = "Smooth"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 5
        row(1) = "RouE"
        row(2) = "EN"
        row(3) = "Slickensided"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 6
        row(1) = "RouA"
        row(2) = "CZ"
        row(3) = "Velmi drsné"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 7
        row(1) = "RouB"
        row(2) = "CZ"
        row(3) = "Drsné"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 8
        row(1) = "RouC"
        row(2) = "CZ"
        row(3) = "Částečně drsné"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 9
        row(1) = "RouD"
        row(2) = "CZ"
        row(3) = "Vyhladěné"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 10
        row(1) = "RouE"
        row(2) = "CZ"
        row(3) = "Hladké"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 11
        row(1) = "RouA"
        row(2) = "SK"
        row(3) = "Veľmi drsné"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 12
        row(1) = "RouB"
        row(2) = "SK"
        row(3) = "Drsné"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 13
        row(1) = "RouC"
        row(2) = "SK"
        row(3) = "Čiastočne drsné"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 14
        row(1) = "RouD"
        row(2) = "SK"
        row(3) = "Vyhladené"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 15
        row(1) = "RouE"
        row(2) = "SK"
        row(3) = "Hladké"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 16
        row(1) = "WeaA"
        row(2) = "EN"
        row(3) = "Unweathered"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 17
        row(1) = "WeaB"
        row(2) = "EN"
        row(3) = "Slightly Weathered"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 18
        row(1) = "WeaC"
        row(2) = "EN"
        row(3) = "Moderately Weathered"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 19
        row(1) = "WeaD"
        row(2) = "EN"
        row(3) = "Highly Weathered"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 20
        row(1) = "WeaE"
        row(2) = "EN"
        row(3) = "Decomposed"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 21
        row(1) = "WeaA"
        row(2) = "CZ"
        row(3) = "Zdravá"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 22
        row(1) = "WeaB"
        row(2) = "CZ"
        row(3) = "Navětralá"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 23
        row(1) = "WeaC"
        row(2) = "CZ"
        row(3) = "Středně zvětralá"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 24
        row(1) = "WeaD"
        row(2) = "CZ"
        row(3) = "Vysoce zvětralá"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 25
        row(1) = "WeaE"
        row(2) = "CZ"
        row(3) = "Rozložená"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 26
        row(1) = "WeaA"
        row(2) = "SK"
        row(3) = "Zdravá"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 27
        row(1) = "WeaB"
        row(2) = "SK"
        row(3) = "Navetralá"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 28
        row(1) = "WeaC"
        row(2) = "SK"
        row(3) = "Stredne zvetralá"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 29
        row(1) = "WeaD"
        row(2) = "SK"
        row(3) = "Vysoko zvetralá"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 30
        row(1) = "WeaE"
        row(2) = "SK"
        row(3) = "Rozložená"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 31
        row(1) = "InfA"
        row(2) = "EN"
        row(3) = "None"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 32
        row(1) = "InfB"
        row(2) = "EN"
        row(3) = "Hard filling < 5 mm"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 33
        row(1) = "InfC"
        row(2) = "EN"
        row(3) = "Hard filling > 5 mm"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 34
        row(1) = "InfD"
        row(2) = "EN"
        row(3) = "Soft filling < 5 mm"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 35
        row(1) = "InfE"
        row(2) = "EN"
        row(3) = "Soft filling >5 mm"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 36
        row(1) = "InfA"
        row(2) = "CZ"
        row(3) = "Není"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 37
        row(1) = "InfB"
        row(2) = "CZ"
        row(3) = "Pevná < 5 mm"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 38
        row(1) = "InfC"
        row(2) = "CZ"
        row(3) = "Pevná > 5 mm"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 39
        row(1) = "InfD"
        row(2) = "CZ"
        row(3) = "Měkká < 5 mm"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 40
        row(1) = "InfE"
        row(2) = "CZ"
        row(3) = "Měkká > 5 mm"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 41
        row(1) = "InfA"
        row(2) = "SK"
        row(3) = "Nie"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 42
        row(1) = "InfB"
        row(2) = "SK"
        row(3) = "Pevná < 5 mm"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 43
        row(1) = "InfC"
        row(2) = "SK"
        row(3) = "Pevná > 5 mm"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 44
        row(1) = "InfD"
        row(2) = "SK"
        row(3) = "Mäkká < 5 mm"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 45
        row(1) = "InfE"
        row(2) = "SK"
        row(3) = "Mäkká > 5 mm"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 46
        row(1) = "GroA"
        row(2) = "EN"
        row(3) = "Dry"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 47
        row(1) = "GroB"
        row(2) = "EN"
        row(3) = "Damp"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 48
        row(1) = "GroC"
        row(2) = "EN"
        row(3) = "Wet"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 49
        row(1) = "GroD"
        row(2) = "EN"
        row(3) = "Dripping"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 50
        row(1) = "GroE"
        row(2) = "EN"
        row(3) = "Flowing"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 51
        row(1) = "GroA"
        row(2) = "CZ"
        row(3) = "Suchá"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 52
        row(1) = "GroB"
        row(2) = "CZ"
        row(3) = "Vlhká"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 53
        row(1) = "GroC"
        row(2) = "CZ"
        row(3) = "Mokrá"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 54
        row(1) = "GroD"
        row(2) = "CZ"
        row(3) = "Kapání"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 55
        row(1) = "GroE"
        row(2) = "CZ"
        row(3) = "Tečení"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 56
        row(1) = "GroA"
        row(2) = "SK"
        row(3) = "Suchá"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 57
        row(1) = "GroB"
        row(2) = "SK"
        row(3) = "Vlhká"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 58
        row(1) = "GroC"
        row(2) = "SK"
        row(3) = "Mokrá"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 59
        row(1) = "GroD"
        row(2) = "SK"
        row(3) = "Kvapkanie"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 60
        row(1) = "GroE"
        row(2) = "SK"
        row(3) = "Tečenie"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 61
        row(1) = "ShaA"
        row(2) = "EN"
        row(3) = "Flat"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 62
        row(1) = "ShaB"
        row(2) = "EN"
        row(3) = "Slightly Undulated"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 63
        row(1) = "ShaC"
        row(2) = "EN"
        row(3) = "Undulated"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 64
        row(1) = "ShaD"
        row(2) = "EN"
        row(3) = "Round"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 65
        row(1) = "ShaE"
        row(2) = "EN"
        row(3) = "Irregular"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 66
        row(1) = "ShaA"
        row(2) = "CZ"
        row(3) = "Plochý"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 67
        row(1) = "ShaB"
        row(2) = "CZ"
        row(3) = "Mírně zvlněný"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 68
        row(1) = "ShaC"
        row(2) = "CZ"
        row(3) = "Zvlněný"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 69
        row(1) = "ShaD"
        row(2) = "CZ"
        row(3) = "Oblý"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 70
        row(1) = "ShaE"
        row(2) = "CZ"
        row(3) = "Nepravidelný"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 71
        row(1) = "ShaA"
        row(2) = "SK"
        row(3) = "Plochý"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 72
        row(1) = "ShaB"
        row(2) = "SK"
        row(3) = "Mierne zvlnený"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 73
        row(1) = "ShaC"
        row(2) = "SK"
        row(3) = "Zvlnený"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 74
        row(1) = "ShaD"
        row(2) = "SK"
        row(3) = "Oblý"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 75
        row(1) = "ShaE"
        row(2) = "SK"
        row(3) = "Nepravidelný"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 76
        row(1) = "PhoA"
        row(2) = "EN"
        row(3) = "Drawing of TF"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 77
        row(1) = "PhoB"
        row(2) = "EN"
        row(3) = "Form"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 78
        row(1) = "PhoC"
        row(2) = "EN"
        row(3) = "Other Photo doc"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 79
        row(1) = "PhoA"
        row(2) = "CZ"
        row(3) = "Nákres čelby"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 80
        row(1) = "PhoB"
        row(2) = "CZ"
        row(3) = "Formulář"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 81
        row(1) = "PhoC"
        row(2) = "CZ"
        row(3) = "Ostatní fotodok"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 82
        row(1) = "PhoA"
        row(2) = "SK"
        row(3) = "Nákres čelby"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 83
        row(1) = "PhoB"
        row(2) = "SK"
        row(3) = "Formulár"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 84
        row(1) = "PhoC"
        row(2) = "SK"
        row(3) = "Ostatná fotodok"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 85
        row(1) = "PhoD"
        row(2) = "EN"
        row(3) = "Final pdf"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 86
        row(1) = "PhoD"
        row(2) = "CZ"
        row(3) = "Finální pdf"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 87
        row(1) = "PhoD"
        row(2) = "SK"
        row(3) = "Finálne pdf"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 88
        row(1) = "StaA"
        row(2) = "EN"
        row(3) = "Stable"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 89
        row(1) = "StaB"
        row(2) = "EN"
        row(3) = "Temporarily stable"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 90
        row(1) = "StaC"
        row(2) = "EN"
        row(3) = "Unstable"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 91
        row(1) = "StaA"
        row(2) = "CZ"
        row(3) = "Stabilní"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 92
        row(1) = "StaB"
        row(2) = "CZ"
        row(3) = "Dočasně stabilní"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 93
        row(1) = "StaC"
        row(2) = "CZ"
        row(3) = "Nestabilní"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 94
        row(1) = "StaA"
        row(2) = "SK"
        row(3) = "Stabilná"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 95
        row(1) = "StaB"
        row(2) = "SK"
        row(3) = "Dočasně stabilná"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 96
        row(1) = "StaC"
        row(2) = "SK"
        row(3) = "Nestabilná"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 97
        row(1) = "PhoE"
        row(2) = "EN"
        row(3) = "3D model"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 98
        row(1) = "PhoE"
        row(2) = "CZ"
        row(3) = "3D model"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 99
        row(1) = "PhoE"
        row(2) = "SK"
        row(3) = "3D model"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 100
        row(1) = "PhoF"
        row(2) = "EN"
        row(3) = "Other doc"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 101
        row(1) = "PhoF"
        row(2) = "CZ"
        row(3) = "Další dok"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 102
        row(1) = "PhoF"
        row(2) = "SK"
        row(3) = "Ďalšia dok"
        dt.Rows.Add(row)
        ' BULGARIA added data for bulgarian language 10.11.2021
        row = dt.NewRow
        ' Bulgarian rows cover the same codes and continue the PTID count at 103.
        row(0) = 103
        row(1) = "RouA"
        row(2) = "BG"
        row(3) = "Много груб"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 104
        row(1) = "RouB"
        row(2) = "BG"
        row(3) = "Груб"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 105
        row(1) = "RouC"
        row(2) = "BG"
        row(3) = "Леко груб"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 106
        row(1) = "RouD"
        row(2) = "BG"
        row(3) = "Изгладеното"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 107
        row(1) = "RouE"
        row(2) = "BG"
        row(3) = "Гладка"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 108
        row(1) = "WeaA"
        row(2) = "BG"
        row(3) = "Непокрита"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 109
        row(1) = "WeaB"
        row(2) = "BG"
        row(3) = "Леко изморена"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 110
        row(1) = "WeaC"
        row(2) = "BG"
        row(3) = "Умерено изморен"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 111
        row(1) = "WeaD"
        row(2) = "BG"
        row(3) = "Силно изморен"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 112
        row(1) = "WeaE"
        row(2) = "BG"
        row(3) = "Разпадане"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 113
        row(1) = "InfA"
        row(2) = "BG"
        row(3) = "Нито един"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 114
        row(1) = "InfB"
        row(2) = "BG"
        row(3) = "Твърдо пълнене <5 мм"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 115
        row(1) = "InfC"
        row(2) = "BG"
        row(3) = "Твърдо пълнене> 5 мм"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 116
        row(1) = "InfD"
        row(2) = "BG"
        row(3) = "Мек пълнеж <5 мм"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 117
        row(1) = "InfE"
        row(2) = "BG"
        row(3) = "Мек пълнеж> 5 мм"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 118
        row(1) = "GroA"
        row(2) = "BG"
        row(3) = "Подсушете"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 119
        row(1) = "GroB"
        row(2) = "BG"
        row(3) = "Влажен"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 120
        row(1) = "GroC"
        row(2) = "BG"
        row(3) = "Мокър"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 121
        row(1) = "GroD"
        row(2) = "BG"
        row(3) = "Капене"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 122
        row(1) = "GroE"
        row(2) = "BG"
        row(3) = "Течаща"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 123
        row(1) = "ShaA"
        row(2) = "BG"
        row(3) = "Апартамент"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 124
        row(1) = "ShaB"
        row(2) = "BG"
        row(3) = "Леко необработен"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 125
        row(1) = "ShaC"
        row(2) = "BG"
        row(3) = "Вълнообразно"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 126
        row(1) = "ShaD"
        row(2) = "BG"
        row(3) = "Кръгъл"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 127
        row(1) = "ShaE"
        row(2) = "BG"
        row(3) = "Нередовна"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 128
        row(1) = "PhoA"
        row(2) = "BG"
        row(3) = "Чертеж на челната площ"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 129
        row(1) = "PhoB"
        row(2) = "BG"
        row(3) = "Форма"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 130
        row(1) = "PhoC"
        row(2) = "BG"
        row(3) = "Друга фотодокументация"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 131
        row(1) = "PhoD"
        row(2) = "BG"
        row(3) = "Окончателен pdf"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 132
        row(1) = "StaA"
        row(2) = "BG"
        row(3) = "Стабилен"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 133
        row(1) = "StaB"
        row(2) = "BG"
        row(3) = "Временно стабилен"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 134
        row(1) = "StaC"
        row(2) = "BG"
        row(3) = "Нестабилна"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 135
        row(1) = "PhoE"
        row(2) = "BG"
        row(3) = "3Д модел"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 136
        row(1) = "PhoF"
        row(2) = "BG"
        row(3) = "Други документация"
        dt.Rows.Add(row)
        ' An important translate added to datatable 12.11.2021
        row = dt.NewRow
        ' PhoG has one row in each of the four languages, PTID 137 to 140.
        row(0) = 137
        row(1) = "PhoG"
        row(2) = "EN"
        row(3) = "Measured outflows"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 138
        row(1) = "PhoG"
        row(2) = "CZ"
        row(3) = "Měření výtoků"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 139
        row(1) = "PhoG"
        row(2) = "SK"
        row(3) = "Meranie výtokov"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 140
        row(1) = "PhoG"
        row(2) = "BG"
        row(3) = "Измерване на заустванията"
        dt.Rows.Add(row)
        ' An important translate added to datatable 05.04.2023
        row = dt.NewRow
        ' The "1" codes (Rou1, Wea1, Sha1, Inf1, Gro1) read "n/a" in every language.
        row(0) = 141
        row(1) = "Rou1"
        row(2) = "EN"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 142
        row(1) = "Rou1"
        row(2) = "CZ"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 143
        row(1) = "Rou1"
        row(2) = "SK"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 144
        row(1) = "Rou1"
        row(2) = "BG"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 145
        row(1) = "Wea1"
        row(2) = "EN"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 146
        row(1) = "Wea1"
        row(2) = "CZ"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 147
        row(1) = "Wea1"
        row(2) = "SK"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 148
        row(1) = "Wea1"
        row(2) = "BG"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 149
        row(1) = "Sha1"
        row(2) = "EN"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 150
        row(1) = "Sha1"
        row(2) = "CZ"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 151
        row(1) = "Sha1"
        row(2) = "SK"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 152
        row(1) = "Sha1"
        row(2) = "BG"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 153
        row(1) = "Inf1"
        row(2) = "EN"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 154
        row(1) = "Inf1"
        row(2) = "CZ"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 155
        row(1) = "Inf1"
        row(2) = "SK"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 156
        row(1) = "Inf1"
        row(2) = "BG"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 157
        row(1) = "Gro1"
        row(2) = "EN"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 158
        row(1) = "Gro1"
        row(2) = "CZ"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 159
        row(1) = "Gro1"
        row(2) = "SK"
        row(3) = "n/a"
        dt.Rows.Add(row)
        row = dt.NewRow
        row(0) = 160
        row(1) = "Gro1"
        row(2) = "BG"
        row(3) = "n/a"
        dt.Rows.Add(row)

        ' The table is built anew on each call, so a caller may change it without affecting other
        ' callers.
        Return dt
    End Function

    ''' <summary>
    ''' Známé složky uživatele na tomto počítači (podsložky domovské složky, např. Downloads).
    ''' </summary>
    Public Class KnownFolders
        ''' <summary>
        ''' Cesta ke složce; chybějící složka se založí.
        ''' </summary>
        Public Shared Function GetPath(ByVal kf As KnownFolder) As String
            ' Folder name under the user profile. SavedGames maps to "Saved Games", SavedSearches
            ' maps to "Searches", and every other value maps to its enum name, so Downloads gives
            ' <profile>\Downloads.
            Dim sName As String = If(kf = KnownFolder.SavedGames, "Saved Games", If(kf = KnownFolder.SavedSearches, "Searches", kf.ToString))
            Dim sPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), sName)
            ' CreateDirectory does nothing when the folder exists, so the returned path exists
            ' after every call.
            Directory.CreateDirectory(sPath)
            Return sPath
        End Function
    End Class

    ''' <summary>
    ''' Načte obrázek ze souboru jako kopii, takže soubor nezůstane otevřený.
    ''' </summary>
    Function myGetImage(ByVal path As String) As Image
        ' New Bitmap copies the pixels, so disposing the loaded image at End Using releases the
        ' file. The caller owns the returned bitmap and disposes it.
        Using bmpTemp = Image.FromFile(path)
            Return New Bitmap(bmpTemp)
        End Using
    End Function

    ''' <summary>
    ''' Ověří, zda soubor na FTP serveru existuje. Pro FTP je fileUri celé URI (odpověď 550 = neexistuje),
    ''' pro SFTP cesta za "/" a sFTPSubDir.
    ''' </summary>
    Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = DirectCast(WebRequest.Create(fileUri), FtpWebRequest)
            request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
            ' Asking for the file size serves as the existence probe; any reply means the file is
            ' there.
            request.Method = WebRequestMethods.Ftp.GetFileSize
            request.UsePassive = True
            Try
                request.GetResponse().Close()
            Catch ex As WebException
                ' The error response is closed first, and only status 550
                ' (ActionNotTakenFileUnavailable) turns into False. A WebException with any other
                ' status ends at Return True, and exceptions of other types reach the caller.
                Dim response As FtpWebResponse = TryCast(ex.Response, FtpWebResponse)
                If response IsNot Nothing Then response.Close()
                If response IsNot Nothing AndAlso response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then Return False
            End Try
            Return True
        End If
        ' The SFTP branch has no Catch, so connection errors reach the caller.
        Using sftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
            sftp.Connect()
            ' The path is "/" & sFTPSubDir & fileUri, so fileUri supplies the separator after the
            ' subfolder. Subfolder "proj" with "/doc/a.pdf" gives "/proj/doc/a.pdf".
            Return sftp.Exists("/" & sFTPSubDir & fileUri)
        End Using
    End Function

    ''' <summary>
    ''' Smaže soubor z FTP serveru (cesta jako u CheckIfFtpFileExists). Vrací "ok" nebo "error".
    ''' </summary>
    ''' <summary>
    ''' Table of iCols columns filled row by row from oControls (Nothing = empty cell); column iFillCol and
    ''' row iFillRow take the rest of the space (-1 = none). With a fill row the table fills its parent,
    ''' otherwise it sizes to its content at the top.
    ''' </summary>
    Sub PlaceControls(tlp As TableLayoutPanel, iCols As Integer, iFillCol As Integer, iFillRow As Integer, oControls() As Control)
        tlp.ColumnCount = iCols
        ' Rows are the ceiling of controls over columns: 7 controls in 3 columns give (7 + 2) \ 3
        ' = 3 rows.
        tlp.RowCount = (oControls.Length + iCols - 1) \ iCols
        ' Styles are appended to any the panel already has, so the panel is expected to start
        ' without styles.
        For c As Integer = 0 To iCols - 1
            ' The fill column gets 100 percent, and AutoSize styles ignore the 100. A negative
            ' iFillCol matches no column, so every column then sizes to its content.
            tlp.ColumnStyles.Add(New ColumnStyle(If(c = iFillCol, SizeType.Percent, SizeType.AutoSize), 100.0!))
        Next
        For r As Integer = 0 To tlp.RowCount - 1
            tlp.RowStyles.Add(New RowStyle(If(r = iFillRow, SizeType.Percent, SizeType.AutoSize), 100.0!))
        Next
        For i As Integer = 0 To oControls.Length - 1
            ' Control i goes to column i Mod iCols and row i \ iCols. With 3 columns, index 4
            ' lands in column 1, row 1. A Nothing entry leaves its cell empty.
            If oControls(i) IsNot Nothing Then tlp.Controls.Add(oControls(i), i Mod iCols, i \ iCols)
        Next
        ' Without a fill row the panel sizes to its content and docks at the top. With a fill row
        ' it fills its parent, so the percent row can take the remaining space.
        tlp.AutoSize = iFillRow < 0
        tlp.Dock = If(iFillRow < 0, DockStyle.Top, DockStyle.Fill)
    End Sub

    ''' <summary>
    ''' FTP upload of the files into the server folder of the documents, one after another, for a
    ''' worker's DoWork; the worker reports the share of files sent.
    ''' </summary>
    Sub UploadFilesFtp(ByVal lFiles As List(Of String), ByVal bw As ComponentModel.BackgroundWorker)
        ' The target folder is looked up by type "Dokumenty" in folder_structure.txt on every
        ' call.
        Dim sFolder As String = GetActualFTPFolderName("Dokumenty")
        For i As Integer = 0 To lFiles.Count - 1
            ' This uses FtpWebRequest whatever sFTPType says. The target is sFTPLinq & folder &
            ' "/" & file name, so local folders are dropped and files with equal names go to the
            ' same target.
            Dim req As FtpWebRequest = CType(WebRequest.Create(sFTPLinq & sFolder & "/" & Path.GetFileName(lFiles(i))), FtpWebRequest)
            req.Method = WebRequestMethods.Ftp.UploadFile
            req.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
            req.UsePassive = True
            ' Each file is read whole into memory before it is sent.
            Dim bFile() As Byte = File.ReadAllBytes(lFiles(i))
            Using st As Stream = req.GetRequestStream()
                st.Write(bFile, 0, bFile.Length)
            End Using
            ' Getting the response completes the transfer. Errors here or in the write leave
            ' DoWork, and BackgroundWorker hands them to RunWorkerCompleted in its Error property.
            req.GetResponse().Close()
            ' Reports the percent of files done: 3 files report 33, 67 and 100. ReportProgress
            ' throws unless the worker's WorkerReportsProgress is True.
            bw.ReportProgress(CInt(100 * (i + 1) / lFiles.Count))
        Next
    End Sub

    ''' <summary>
    ''' Deletes one server file. For "ftp", fileuri is the full URI; otherwise it is joined as "/"
    ''' &amp; sFTPSubDir &amp; fileuri. Returns "ok", or "error" after showing the error form with
    ''' the URI, so it does not throw.
    ''' </summary>
    Function DeleteFile(ByVal fileuri As String) As String
        Try
            If sFTPType.ToLower = "ftp" Then
                Dim request As FtpWebRequest = DirectCast(WebRequest.Create(fileuri), FtpWebRequest)
                request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                request.Method = WebRequestMethods.Ftp.DeleteFile
                request.UsePassive = True
                request.GetResponse().Close()
            Else
                Using sftp As New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    sftp.Connect()
                    sftp.DeleteFile("/" & sFTPSubDir & fileuri)
                End Using
            End If
            Return "ok"
        Catch ex As Exception
            Dim asc As New VersionHelper
            Using form5 As New fErrorMessage(ex.Message, ex.ToString, "Class: PublicSubsFcsVars; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & asc.GetCurrentVersion)
                form5.ShowDialog()
            End Using
            Return "error"
        End Try
    End Function

    ''' <summary>
    ''' Převede text na číslo; když text není číslo, zkusí se čárka i tečka jako desetinný oddělovač
    ''' aktuální kultury ("2,5" i "2.5" dá 2.5). Jinak Nothing.
    ''' </summary>
    Function GetNumberFromString_NoTry(ByVal sInput As String) As Double?
        ' Nothing gives a Double? with no value.
        If sInput Is Nothing Then Return Nothing
        ' Only the opposite mark is replaced: under a comma culture "2.5" becomes "2,5", under a
        ' dot culture "2,5" becomes "2.5". A culture with any other separator leaves the text as
        ' given.
        Dim sSep As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        If sSep = "." Then
            sInput = sInput.Replace(",", ".")
        ElseIf sSep = "," Then
            sInput = sInput.Replace(".", ",")
        End If
        ' IsNumeric and CDbl also follow the current culture, so the converted text parses.
        ' Non-numeric text gives an empty Double?.
        If IsNumeric(sInput) Then Return CDbl(sInput)
        Return Nothing
    End Function

    ''' <summary>
    ''' Text ze schránky (řádky, buňky oddělené tabulátorem) jako tabulka textových sloupců; první řádek
    ''' (hlavička) je také řádkem dat a určuje počet sloupců, řádky s jiným počtem buněk se vynechají.
    ''' Prázdná schránka vrací Nothing.
    ''' </summary>
    Function PasteClipboard() As DataTable
        ' GetText returns an empty string when the clipboard holds no text, which the Length test
        ' catches.
        Dim sClipboard As String = Clipboard.GetText()
        If sClipboard.Length = 0 Then
            Beep()
            Return Nothing
        End If
        Dim dt As New DataTable
        ' Splitting on CR and stripping the LF at the start of the next piece handles CRLF line
        ' ends. "a Tab b CR LF 1 Tab 2 CR LF" gives "a Tab b", "1 Tab 2" and a last empty piece.
        For Each sRow As String In sClipboard.Split(ControlChars.Cr)
            Dim sCells() As String = sRow.TrimStart(ControlChars.Lf).Split(ControlChars.Tab)
            ' The first piece fixes the column count. Columns are named with the localized
            ' "Column" text plus an index, so with that text Column you get Column0 and Column1.
            If dt.Columns.Count = 0 Then
                For i As Integer = 0 To sCells.Length - 1
                    dt.Columns.Add(LocRM.GetString("Column") & i, GetType(String))
                Next
            End If
            ' Rows with another cell count are dropped, and so is the single empty cell left by a
            ' trailing line break. The header row is kept as ordinary data.
            If sCells.Length = dt.Columns.Count AndAlso Not (sCells.Length = 1 AndAlso sCells(0) = "") Then dt.Rows.Add(sCells)
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Vyčistí grid od značek kontroly: buňky bílé a bez tooltipu, řádky 1 až iHeadRows - 1 (hlavičky nad daty) šedé.
    ''' </summary>
    Sub VycistitDGV(ByVal dgv As DataGridView, Optional ByVal iHeadRows As Integer = 0)
        For Each oRow As DataGridViewRow In dgv.Rows
            For Each oCell As DataGridViewCell In oRow.Cells
                ' Row 0 is always white, and rows 1 to iHeadRows - 1 are gray: iHeadRows 2 grays
                ' only row 1, while 0 or 1 grays nothing. White is set explicitly, which
                ' SaveImportGrid relies on because it saves only cells whose color equals
                ' Color.White.
                oCell.Style.BackColor = If(oRow.Index > 0 AndAlso oRow.Index < iHeadRows, Color.LightGray, Color.White)
                oCell.ToolTipText = ""
            Next
        Next
        dgv.Refresh()
    End Sub

    ''' <summary>
    ''' Naměřená data objektu v daném okamžiku: jeden řádek na hloubku, sloupec na parametr.
    ''' </summary>
    Function ReadData2Del(ByVal sArea As String, ByVal sTypMon As String, ByVal sObject As String, ByVal dDate As Date) As DataTable
        Dim da As New MySqlDataAdapter("SELECT * FROM `vSampleValue_" & EscapeIdentifierPart(UserName) & "` WHERE Area = @Area AND myType = @myType AND Object = @Object AND myDate = @myDate;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@myType", sTypMon)
        da.SelectCommand.Parameters.AddWithValue("@Object", sObject)
        ' The date is sent as "yyyy-MM-dd HH:mm:ss", so only rows stored at that exact second
        ' match.
        da.SelectCommand.Parameters.AddWithValue("@myDate", dDate.ToString("yyyy-MM-dd HH:mm:ss"))
        Dim dt As New DataTable
        da.Fill(dt)
        Return New Pivot(dt).PivotData("Depth", "ValPar", AggregateFunction.First, {"Parameter"})
    End Function

    ''' <summary>
    ''' Jednořádková tabulka pro report geologické dokumentace čelby: údaje objektu (Objects_pnts, poslední RL),
    ''' autor, datum a geologie a každý parametr z vSampleGeolDok jako sloupec (Param_name, u jiné entity než
    ''' "general" Entity_Param_name). Jméno tabulky je "btx", při MP_face = "ZP" (blokové číslo) "block".
    ''' </summary>
    Function FillTable4Report(ByVal iOID As Integer) As DataTable
        Dim dt As New DataTable("btx")
        ' The RL subquery takes the newest ObjectsRL entry by myDate, so the row shows only the
        ' latest value.
        Dim da As New MySqlDataAdapter("SELECT OID, Short_name, Area, Type, Lat_dec, Lon_dec, Tube, Mouth, Stope, MetricPoint, Description, " &
            "(SELECT RL FROM ObjectsRL WHERE ObjectsRL.OID = Objects_pnts.OID ORDER BY myDate DESC LIMIT 1) AS RL FROM Objects_pnts WHERE OID = @OID;", conn)
        da.SelectCommand.Parameters.AddWithValue("@OID", iOID)
        da.Fill(dt)
        ' An unknown OID still yields one empty row, so the assignments to row 0 below always have
        ' a target.
        If dt.Rows.Count = 0 Then dt.Rows.Add(dt.NewRow)
        Dim dtPar As New DataTable
        da = New MySqlDataAdapter("SELECT Entity, Param_name, Value, Staff, myDate, Geology FROM `vSampleGeolDok_" & EscapeIdentifierPart(UserName) & "` WHERE OID = @OID;", conn)
        da.SelectCommand.Parameters.AddWithValue("@OID", iOID)
        da.Fill(dtPar)
        ' Staff, myDate and Geology take their types from the view and their values from its first
        ' row. The columns exist even with no rows, because Fill sets the schema.
        For Each sCol As String In {"Staff", "myDate", "Geology"}
            dt.Columns.Add(sCol, dtPar.Columns(sCol).DataType)
            If dtPar.Rows.Count > 0 Then dt.Rows(0)(sCol) = dtPar.Rows(0)(sCol)
        Next
        For Each oRow As DataRow In dtPar.Rows
            ' The column name is Param_name alone for entity "general", otherwise Entity & "_" &
            ' Param_name, so entity "left" with "Dip" gives "left_Dip". A column already present,
            ' including object columns such as Description, is overwritten with the parameter
            ' value, and a later row for the same name wins.
            Dim sCol As String = If(oRow("Entity").ToString = "general", "", oRow("Entity").ToString & "_") & oRow("Param_name").ToString
            If Not dt.Columns.Contains(sCol) Then dt.Columns.Add(sCol, GetType(String))
            dt.Rows(0)(sCol) = oRow("Value")
            ' Any row with MP_face equal to "ZP" renames the table to "block"; otherwise it stays
            ' "btx".
            If oRow("Param_name").ToString = "MP_face" AndAlso oRow("Value").ToString = "ZP" Then dt.TableName = "block"
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Naplní grid dávky nových objektů: řádek 0 = výběr významu sloupce z sItems (položka 0 = neimportovat),
    ''' od řádku 1 data ze schránky jen ke čtení (řádek 1 = hlavička). Když hlavička sloupce přesně odpovídá
    ''' některé položce, předvybere se, jinak položka 0.
    ''' </summary>
    Sub FillBatchGrid(ByVal dgv As DataGridView, ByVal dtInput As DataTable, ByVal sItems() As String)
        ' Unbinding first lets Rows.Clear and Columns.Clear work on a grid that was data-bound
        ' before.
        dgv.DataSource = Nothing
        dgv.Rows.Clear()
        dgv.Columns.Clear()
        ' EditOnEnter opens the combo in row 0 on the first click into a cell.
        dgv.EditMode = DataGridViewEditMode.EditOnEnter
        For i As Integer = 0 To dtInput.Columns.Count - 1
            dgv.Columns.Add("Col" & i + 1, "")
            dgv.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        ' Row 0 is added empty before the data, so input row r lands at grid row r + 1, where it
        ' is locked.
        dgv.Rows.Add(1)
        For r As Integer = 0 To dtInput.Rows.Count - 1
            dgv.Rows.Add(dtInput.Rows(r).ItemArray)
            dgv.Rows(r + 1).ReadOnly = True
        Next
        For i As Integer = 0 To dtInput.Columns.Count - 1
            Dim cmbCell As New DataGridViewComboBoxCell
            cmbCell.Items.AddRange(sItems)
            ' Each column's row-0 cell is replaced with a combo of sItems. sItems must not be
            ' empty, because item 0 is the fallback.
            dgv.Rows(0).Cells(i) = cmbCell
            Dim sHead As String = If(dtInput.Rows.Count > 0, dtInput.Rows(0)(i).ToString, "")
            ' The value is always one of the items, either the matched header or sItems(0), so the
            ' combo cell never holds a value outside its list. A header "Latitude_Y" that appears
            ' in sItems is preselected; "lat" falls back to sItems(0).
            cmbCell.Value = If(sItems.Contains(sHead), sHead, sItems(0))
        Next
        dgv.Rows(0).HeaderCell.Value = LocRM.GetString("Parameter")
        ' Row 1 holds the pasted header line and is labelled as such.
        If dgv.Rows.Count > 1 Then dgv.Rows(1).HeaderCell.Value = LocRM.GetString("Header")
        dgv.RowHeadersWidth = 80
        dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' Column headers are squeezed to 12 pixels, since row 0 carries the column meaning.
        dgv.ColumnHeadersHeight = 12
    End Sub

    ''' <summary>
    ''' Významy sloupců z řádku 0 gridu (prázdný text, když není vybrán).
    ''' </summary>
    Private Function GridMeanings(ByVal dgv As DataGridView) As List(Of String)
        Dim lMeaning As New List(Of String)
        For j As Integer = 0 To dgv.Columns.Count - 1
            ' Convert.ToString turns an unset cell (Nothing) into "", so list index j always
            ' matches grid column j.
            lMeaning.Add(Convert.ToString(dgv.Rows(0).Cells(j).Value))
        Next
        Return lMeaning
    End Function

    ''' <summary>
    ''' True (se zprávou), když je některý význam sloupce kromě "neimportovat" vybrán dvakrát.
    ''' </summary>
    Private Function HasDuplicateMeaning(ByVal lMeaning As List(Of String), ByVal sTitle As String) As Boolean
        ' The "do not import" item may repeat, so it is removed before counting. Meanings {name,
        ' X, skip, skip} pass; {name, X, X} fail and show the message.
        Dim lUsed As List(Of String) = lMeaning.Where(Function(s) s <> LocRM.GetString("sLbl13_fASCIIDataImportOption")).ToList
        If lUsed.Count = lUsed.Distinct.Count Then Return False
        MsgBox(LocRM.GetString("sMsg2_fInklinoEdit"), MsgBoxStyle.Exclamation, sTitle)
        Return True
    End Function

    ''' <summary>
    ''' Kontrola dávky nových objektů z FillBatchGrid (data od řádku 2): oblast a typ monitoringu vybrány,
    ''' žádný význam sloupce dvakrát, jméno, Longitude_X, Latitude_Y a sRequired přiřazeny a vyplněny;
    ''' jméno bez zakázaných znaků, není klíčové slovo SQL, v dávce se neopakuje (bez ohledu na velikost písmen)
    ''' a v oblasti ještě neexistuje; souřadnice a sNumeric jsou čísla, sDates data (prázdné nepovinné buňky
    ''' projdou). Chybné buňky se obarví (Salmon) s tooltipem.
    ''' </summary>
    Function CheckBatchGrid(ByVal dgv As DataGridView, ByVal oArea As Object, ByVal oMonit As Object, ByVal sTitle As String,
                            ByVal sRequired() As String, ByVal sNumeric() As String, ByVal sDates() As String) As Boolean
        ' A missing area is checked before a missing monitoring type, and each stops with its own
        ' message.
        If IsNothing(oArea) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, sTitle)
            Return False
        End If
        If IsNothing(oMonit) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, sTitle)
            Return False
        End If
        Dim lMeaning As List(Of String) = GridMeanings(dgv)
        If HasDuplicateMeaning(lMeaning, sTitle) Then Return False
        ' Required meanings are the localized name, Longitude_X and Latitude_Y, plus sRequired. If
        ' any of them is not chosen in row 0, no cell is checked.
        Dim lRequired As New List(Of String) From {LocRM.GetString("myName"), "Longitude_X", "Latitude_Y"}
        lRequired.AddRange(sRequired)
        If lRequired.Any(Function(s) Not lMeaning.Contains(s)) Then
            MsgBox(LocRM.GetString("sMsg3_fInklinoEdit"), MsgBoxStyle.Exclamation, sTitle)
            Return False
        End If
        ' Characters a name may not contain.
        Dim cBad() As Char = {"+"c, "?"c, ":"c, "*"c, "/"c, "\"c, "|"c, "¨"c, "@"c, "#"c, "$"c, "%"c, "^"c, "&"c, "("c, ")"c, "!"c, "¤"c, "="c,
                              "{"c, "}"c, "["c, "]"c, "°"c, "ˇ"c, "´"c, "'"c, ";"c, "."c, "<"c, ">"c, ","c}
        Dim iName As Integer = lMeaning.IndexOf(LocRM.GetString("myName"))
        Dim lNames As New List(Of String)
        Dim bOK As Boolean = True
        ' Data starts at row 2, because row 0 holds meanings and row 1 the pasted header. Colors
        ' are only added here, never cleared, so marks from an earlier call stay unless the grid
        ' is cleaned first.
        For i As Integer = 2 To dgv.Rows.Count - 1
            For j As Integer = 0 To dgv.Columns.Count - 1
                Dim oCell As DataGridViewCell = dgv.Rows(i).Cells(j)
                Dim s As String = Convert.ToString(oCell.Value).Trim
                Dim sErr As String = Nothing
                ' An empty cell is an error only under a required meaning.
                If s = "" Then
                    If lRequired.Contains(lMeaning(j)) Then sErr = "sMsg8_fAdd_Object"
                ElseIf j = iName Then
                    ' Name checks run in order, and the first failure wins: bad character, SQL
                    ' keyword, repeat within this batch, already present in the area. Only the
                    ' last check needs a query, run once per name.
                    If s.IndexOfAny(cBad) >= 0 Then
                        sErr = "sMsg6_fAdd_Object"
                    ElseIf sKeyWords.Contains(s.ToUpper) Then
                        sErr = "sMsg4_fAdd_Object"
                    ElseIf lNames.Contains(s.ToLower) Then
                        sErr = "sMsg12_fAdd_Object"
                    Else
                        Dim da As New MySqlDataAdapter("SELECT Short_name FROM Objects_pnts WHERE Area = @Area AND Short_name = @ShortName;", conn)
                        da.SelectCommand.Parameters.AddWithValue("@Area", oArea.ToString)
                        da.SelectCommand.Parameters.AddWithValue("@ShortName", s)
                        Dim dt As New DataTable
                        da.Fill(dt)
                        If dt.Rows.Count > 0 Then sErr = "sMsg13_fAdd_Object"
                    End If
                    ' Every name is remembered in lower case, even a rejected one, so "Well1"
                    ' followed by "WELL1" flags the second.
                    lNames.Add(s.ToLower)
                ElseIf (lMeaning(j) = "Longitude_X" OrElse lMeaning(j) = "Latitude_Y" OrElse sNumeric.Contains(lMeaning(j))) AndAlso Not IsNumeric(s) Then
                    sErr = "sMsg26_fInklinoEdit"
                ElseIf sDates.Contains(lMeaning(j)) AndAlso Not IsDate(s) Then
                    sErr = "sMsg8_fBHinfo"
                End If
                ' Each bad cell turns Salmon with the localized message as tooltip. Checking goes
                ' on, so all errors show in one pass.
                If sErr IsNot Nothing Then
                    oCell.Style.BackColor = Color.Salmon
                    oCell.ToolTipText = LocRM.GetString(sErr)
                    bOK = False
                End If
            Next
        Next
        Return bOK
    End Function

    ''' <summary>
    ''' Parametr z dtParameters, jehož text v řádku 0 importní tabulky je "Param_name (Unit_soil)" nebo "Param_name"; jinak Nothing.
    ''' </summary>
    Private Function ImportParamName(ByVal dtParameters As DataTable, ByVal sText As String) As String
        ' Linear scan. A row-0 text matches a parameter either bare or as name plus soil unit in
        ' parentheses: with Unit_soil "mg/kg", both "Cl" and "Cl (mg/kg)" return "Cl". It is
        ' called for each cell, so the cost grows with columns times parameters.
        For Each oRow As DataRow In dtParameters.Rows
            If sText = oRow("Param_name").ToString OrElse sText = oRow("Param_name").ToString & " (" & oRow("Unit_soil").ToString & ")" Then Return oRow("Param_name").ToString
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' OID objektu dané oblasti a typu monitoringu podle jména, nebo -1.
    ''' </summary>
    Function GetObjectOID(ByVal sArea As String, ByVal sType As String, ByVal sName As String, Optional ByVal tr As MySqlTransaction = Nothing) As Integer
        ' With tr given, the lookup joins that transaction on the already open conn, as
        ' SaveImportGrid needs. Without tr, the adapter opens and closes conn itself.
        Dim cmd As New MySqlCommand("SELECT OID FROM Objects_pnts WHERE Area = @Area AND Type = @Type AND Short_name = @ShortName;", conn, tr)
        cmd.Parameters.AddWithValue("@Area", sArea)
        cmd.Parameters.AddWithValue("@Type", sType)
        cmd.Parameters.AddWithValue("@ShortName", sName)
        Dim dt As New DataTable
        Call New MySqlDataAdapter(cmd).Fill(dt)
        ' Returns the first match, or -1 when the name is not found in that area and type.
        Return If(dt.Rows.Count > 0, CInt(dt.Rows(0)(0)), -1)
    End Function

    ''' <summary>
    ''' Kontrola importní tabulky měření (řádek 0 = význam sloupce, řádek 1 = hlavička, data od řádku 2):
    ''' oblast, typ monitoringu a autor vybrány; jméno, datum a čas a aspoň jeden parametr z dtParameters
    ''' přiřazeny, žádný význam dvakrát. V řádku musí objekt v oblasti a typu existovat, datum a čas být platné,
    ''' hodnoty čísla (prázdné projdou) a typ hodnoty z dtValueType. Chybné buňky zčervenají (Salmon); hodnoty,
    ''' které už v databázi jsou, zežloutnou (LightYellow) a neuloží se. lOIDs se doplní o OID objektů.
    ''' </summary>
    Function CheckImportGrid(ByVal dgv As DataGridView, ByVal oArea As Object, ByVal oMonit As Object, ByVal oAuthor As Object, ByVal sTitle As String,
                             ByVal dtParameters As DataTable, ByVal dtValueType As DataTable, Optional ByVal lOIDs As List(Of Integer) = Nothing) As Boolean
        ' Area is checked first, then monitoring type, then author; the first missing one picks
        ' the message.
        Dim sMissing As String = If(IsNothing(oArea), "sLbl2_fAdd_TypMon", If(IsNothing(oMonit), "sMsg5_fAdd_Object", If(IsNothing(oAuthor), "sMsg7_fMeteo", Nothing)))
        If sMissing IsNot Nothing Then
            MsgBox(LocRM.GetString(sMissing) & ".", MsgBoxStyle.Exclamation, sTitle)
            Return False
        End If
        Dim lMeaning As List(Of String) = GridMeanings(dgv)
        If HasDuplicateMeaning(lMeaning, sTitle) Then Return False
        Dim iName As Integer = lMeaning.IndexOf(LocRM.GetString("myName"))
        Dim iDate As Integer = lMeaning.IndexOf(LocRM.GetString("myDateTime"))
        Dim iValType As Integer = lMeaning.IndexOf(LocRM.GetString("ValueType"))
        ' The name and date columns must be chosen, and at least one column must resolve to a
        ' parameter through ImportParamName.
        If iName < 0 OrElse iDate < 0 OrElse Not lMeaning.Any(Function(s) ImportParamName(dtParameters, s) IsNot Nothing) Then
            MsgBox(LocRM.GetString("sMsg3_fInklinoEdit"), MsgBoxStyle.Exclamation, sTitle)
            Return False
        End If
        Dim bOK As Boolean = True
        ' Marking clears bOK through the closure, so errors in one row do not stop the checking of
        ' the rest.
        Dim oMark = Sub(oCell As DataGridViewCell, sMsg As String)
                        oCell.Style.BackColor = Color.Salmon
                        oCell.ToolTipText = LocRM.GetString(sMsg)
                        bOK = False
                    End Sub
        For i As Integer = 2 To dgv.Rows.Count - 1
            Dim oRow As DataGridViewRow = dgv.Rows(i)
            ' The object is looked up by trimmed name within area and type. Found OIDs are
            ' appended to lOIDs once per row, so a name on three rows adds its OID three times.
            Dim iOID As Integer = GetObjectOID(oArea.ToString, oMonit.ToString, Convert.ToString(oRow.Cells(iName).Value).Trim)
            If iOID < 0 Then
                oMark(oRow.Cells(iName), "sMsg31_fConvergence")
            ElseIf lOIDs IsNot Nothing Then
                lOIDs.Add(iOID)
            End If
            Dim bDate As Boolean = IsDate(oRow.Cells(iDate).Value)
            If Not bDate Then oMark(oRow.Cells(iDate), "sMsg8_fBHinfo")
            ' A value type is optional. When given, it must appear in the ValueType column of
            ' dtValueType; with no dtValueType, every non-empty value is rejected.
            Dim sValType As String = If(iValType < 0, "", Convert.ToString(oRow.Cells(iValType).Value).Trim)
            If sValType <> "" AndAlso (dtValueType Is Nothing OrElse dtValueType.Select("ValueType = '" & sValType.Replace("'", "''") & "'").Length = 0) Then oMark(oRow.Cells(iValType), "sMsg26_fInklinoEdit")
            For j As Integer = 0 To dgv.Columns.Count - 1
                Dim s As String = Convert.ToString(oRow.Cells(j).Value).Trim
                ' Parameter cells accept "2,5" and "2.5" alike through GetNumberFromString_NoTry;
                ' empty cells pass.
                If s <> "" AndAlso ImportParamName(dtParameters, lMeaning(j)) IsNot Nothing AndAlso Not GetNumberFromString_NoTry(s).HasValue Then oMark(oRow.Cells(j), "sMsg26_fInklinoEdit")
            Next
            ' The stored-value check needs both a known object and a valid date.
            If iOID < 0 OrElse Not bDate Then Continue For
            ' Parameters already stored for this object and type at this exact second.
            Dim da As New MySqlDataAdapter("SELECT Parameter FROM `vSampleValue_" & EscapeIdentifierPart(UserName) & "` WHERE OID = @OID AND myType = @myType AND myDate = @myDate;", conn)
            da.SelectCommand.Parameters.AddWithValue("@OID", iOID)
            da.SelectCommand.Parameters.AddWithValue("@myType", oMonit.ToString)
            da.SelectCommand.Parameters.AddWithValue("@myDate", CDate(oRow.Cells(iDate).Value).ToString("yyyy-MM-dd HH:mm:ss"))
            Dim dt As New DataTable
            da.Fill(dt)
            For j As Integer = 0 To dgv.Columns.Count - 1
                Dim sPar As String = ImportParamName(dtParameters, lMeaning(j))
                ' These cells turn LightYellow unless already Salmon. SaveImportGrid skips any
                ' cell that is not White, so these values are not saved again, yet yellow alone
                ' does not make the result False.
                If sPar IsNot Nothing AndAlso oRow.Cells(j).Style.BackColor <> Color.Salmon AndAlso dt.Select("Parameter = '" & sPar.Replace("'", "''") & "'").Length > 0 Then oRow.Cells(j).Style.BackColor = Color.LightYellow
            Next
        Next
        Return bOK
    End Function

    ''' <summary>
    ''' Vloží v transakci tr vzorek (SampleTab) a jeho hodnoty (ValueTab, parametr -> hodnota, desetinná čárka jako tečka).
    ''' </summary>
    Sub InsertSample(ByVal tr As MySqlTransaction, ByVal sObject As String, ByVal iOID As Integer, ByVal dDate As Date, ByVal sType As String, ByVal sArea As String,
                     ByVal sStaff As String, ByVal sMethod As String, ByVal sMaterial As String, ByVal oComment As Object, ByVal oValueType As Object,
                     ByVal oGeology As Object, ByVal oDepth As Object, ByVal dValues As Dictionary(Of String, String))
        ' Edited text of the form "<user>, <local time>", shared by the sample and all its values.
        Dim sEdited As String = UserName & ", " & Now.ToString
        ' A null SID lets the database assign the key; Lab and LabNum are fixed to 'n/a'. The
        ' command takes tr, so conn must already be open with that transaction.
        Dim cmd As New MySqlCommand("INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, Depth, ValueType, Geology) " &
            "VALUES (null, @Short_name, @myDate, @myType, @Area, @Staff, @Method, 'n/a', 'n/a', @Material, @myComment, @Edited, @OID, @EditedDate, @Depth, @ValueType, @Geology);", conn, tr)
        ' Names and values alternate in this array and are read two at a time below, so each name
        ' must stay directly before its value.
        Dim oPars() As Object = {"@Short_name", sObject, "@myDate", dDate.ToString("yyyy-MM-dd HH:mm:ss"), "@myType", sType, "@Area", sArea, "@Staff", sStaff,
                                 "@Method", sMethod, "@Material", sMaterial, "@myComment", oComment, "@Edited", sEdited, "@OID", iOID,
                                 "@EditedDate", Now.ToString("yyyy-MM-dd HH:mm:ss"), "@Depth", oDepth, "@ValueType", oValueType, "@Geology", oGeology}
        For p As Integer = 0 To oPars.Length - 1 Step 2
            cmd.Parameters.AddWithValue(oPars(p), oPars(p + 1))
        Next
        cmd.ExecuteNonQuery()
        ' LastInsertedId carries the key just assigned to the sample, which links each ValueTab
        ' row to it.
        Dim lSID As Long = cmd.LastInsertedId
        For Each kv As KeyValuePair(Of String, String) In dValues
            ' One row per dictionary entry, with operator '=' and the value as text with its comma
            ' turned into a dot, so "2,5" is stored as "2.5".
            cmd = New MySqlCommand("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (@SID, @Parameter, '=', @ValPar, @Edited);", conn, tr)
            cmd.Parameters.AddWithValue("@SID", lSID)
            cmd.Parameters.AddWithValue("@Parameter", kv.Key)
            cmd.Parameters.AddWithValue("@ValPar", kv.Value.Replace(",", "."))
            cmd.Parameters.AddWithValue("@Edited", sEdited)
            cmd.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' Hodnota buňky pro SQL: prázdná buňka nebo chybějící sloupec (iCol &lt; 0) je DBNull, jinak text.
    ''' </summary>
    Function CellOrNull(ByVal oRow As DataGridViewRow, ByVal iCol As Integer) As Object
        ' IndexOf gives -1 when a meaning was not chosen, so optional columns map to DBNull.
        If iCol < 0 Then Return DBNull.Value
        Dim s As String = Convert.ToString(oRow.Cells(iCol).Value).Trim
        ' The text is trimmed, and empty text becomes DBNull.
        Return If(s = "", CObj(DBNull.Value), s)
    End Function

    ''' <summary>
    ''' Otevře spojení a transakci, provede akci a potvrdí ji; při chybě vše vrátí, ukáže chybu (sWhere) a vrací False.
    ''' </summary>
    Function RunInTransaction(ByVal oAction As Action(Of MySqlTransaction), ByVal sWhere As String) As Boolean
        Dim tr As MySqlTransaction = Nothing
        Try
            ' Open throws when conn is already open, so callers have to leave it closed; that
            ' failure also lands in the Catch.
            conn.Open()
            tr = conn.BeginTransaction
            ' Everything oAction does must use conn and tr to be part of this transaction.
            oAction(tr)
            tr.Commit()
            Return True
        Catch ex As Exception
            ' Rollback runs only when the transaction was started; an Open failure leaves tr as
            ' Nothing.
            If tr IsNot Nothing Then tr.Rollback()
            Dim asc As New VersionHelper
            Using form5 As New fErrorMessage(ex.Message, ex.ToString, sWhere & ", User: " & UserName & getMacAddressHostName() & ", Version: " & asc.GetCurrentVersion)
                form5.ShowDialog()
            End Using
            Return False
        Finally
            ' conn is closed on every path, so adapter reads afterwards find it closed as usual.
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Uloží zkontrolovanou importní tabulku (viz CheckImportGrid) v jedné transakci: za každý řádek s aspoň
    ''' jednou bílou neprázdnou hodnotou parametru jeden vzorek s těmito hodnotami. Metoda, typ hodnoty, geologie
    ''' a popis se berou ze sloupců, když jsou přiřazeny. Při chybě se nic neuloží a vrací False.
    ''' </summary>
    Function SaveImportGrid(ByVal dgv As DataGridView, ByVal sArea As String, ByVal sType As String, ByVal sAuthor As String, ByVal sClass As String,
                            ByVal dtParameters As DataTable, ByVal sMaterial As String) As Boolean
        Dim lMeaning As List(Of String) = GridMeanings(dgv)
        ' Column positions are found by localized meaning, and unchosen ones are -1, which
        ' CellOrNull maps to DBNull. The name and date columns have to exist, as CheckImportGrid
        ' ensures.
        Dim iName As Integer = lMeaning.IndexOf(LocRM.GetString("myName")), iDate As Integer = lMeaning.IndexOf(LocRM.GetString("myDateTime"))
        Dim iMethod As Integer = lMeaning.IndexOf(LocRM.GetString("Method")), iValType As Integer = lMeaning.IndexOf(LocRM.GetString("ValueType"))
        Dim iGeol As Integer = lMeaning.IndexOf(LocRM.GetString("Geology")), iDesc As Integer = lMeaning.IndexOf(LocRM.GetString("Description"))
        Return RunInTransaction(
            Sub(tr)
                ' Data rows start at 2, as in CheckImportGrid.
                For i As Integer = 2 To dgv.Rows.Count - 1
                    Dim oRow As DataGridViewRow = dgv.Rows(i)
                    Dim dValues As New Dictionary(Of String, String)
                    For j As Integer = 0 To dgv.Columns.Count - 1
                        Dim sPar As String = ImportParamName(dtParameters, lMeaning(j))
                        Dim s As String = Convert.ToString(oRow.Cells(j).Value).Trim
                        ' Only cells whose style color is exactly Color.White are saved. A new
                        ' cell's style color is Color.Empty, so the grid has to be whitened by
                        ' VycistitDGV before CheckImportGrid, and Salmon and LightYellow cells
                        ' then drop out. Two columns that resolve to the same parameter, such as
                        ' "Cl" and "Cl (mg/kg)", share one key, and the later column wins.
                        If sPar IsNot Nothing AndAlso s <> "" AndAlso oRow.Cells(j).Style.BackColor = Color.White Then dValues(sPar) = s
                    Next
                    ' A row with nothing to save adds no sample.
                    If dValues.Count = 0 Then Continue For
                    Dim sName As String = Convert.ToString(oRow.Cells(iName).Value).Trim
                    Dim oMethod As Object = CellOrNull(oRow, iMethod)
                    ' The OID is looked up again inside the transaction, an empty method gets the
                    ' localized default text, and Depth is always null here. Any exception rolls
                    ' back every row of the grid.
                    InsertSample(tr, sName, GetObjectOID(sArea, sType, sName, tr), CDate(oRow.Cells(iDate).Value), sType, sArea, sAuthor,
                                 If(IsDBNull(oMethod), LocRM.GetString("sMsg13_fInklinoEdit"), oMethod), sMaterial, CellOrNull(oRow, iDesc),
                                 CellOrNull(oRow, iValType), CellOrNull(oRow, iGeol), DBNull.Value, dValues)
                Next
            End Sub, "Class: " & sClass & "; Sub: UlozDataIntoDB, INSERT INTO SampleTab, ValueTab tabs, Area: " & sArea)
    End Function

    ''' <summary>
    ''' Smaže objekty (OID) i s pořadím, kótami, daty objektu, limity a záznamy dokumentů; vzorky jen po souhlasu
    ''' (Cancel ukončí mazání dalších objektů), soubory dokumentů ze serveru po souhlasu, pokud na ně neukazuje
    ''' jiný objekt. Smazání se zapíše do Deleted_data. Vrací dvojice (oblast, typ monitoringu) smazaných objektů.
    ''' </summary>
    Function DeleteObjects(ByVal iOIDs As List(Of Integer), ByVal sTitle As String) As List(Of List(Of String))
        Dim lEdited As New List(Of List(Of String))
        ' Small helper that runs one adapter query with @OID bound; the adapter opens conn on its
        ' own.
        Dim fSelect = Function(sSQL As String, iOID As Integer) As DataTable
                          Dim da As New MySqlDataAdapter(sSQL, conn)
                          da.SelectCommand.Parameters.AddWithValue("@OID", iOID)
                          Dim dt As New DataTable
                          da.Fill(dt)
                          Return dt
                      End Function
        For Each iOID As Integer In iOIDs
            Dim dtObj As DataTable = fSelect("SELECT Short_name, Area, Type FROM Objects_pnts WHERE OID = @OID;", iOID)
            ' OIDs no longer in Objects_pnts are skipped without a message.
            If dtObj.Rows.Count = 0 Then Continue For
            Dim bSamples As Boolean = False
            ' When samples exist, Yes deletes them with the object and No deletes the object but
            ' keeps its samples. Cancel stops the loop, and objects deleted in earlier passes stay
            ' deleted.
            If fSelect("SELECT SID FROM SampleTab WHERE OID = @OID;", iOID).Rows.Count > 0 Then
                Select Case MsgBox(LocRM.GetString("sMsg4_fInklinoEdit"), MsgBoxStyle.YesNoCancel, sTitle)
                    Case MsgBoxResult.Yes
                        bSamples = True
                    Case MsgBoxResult.Cancel
                        MsgBox(LocRM.GetString("sMsg37_fAdd_Object"), MsgBoxStyle.Information, sTitle)
                        Exit For
                End Select
            End If
            ' Others counts Documents rows of other objects with the same link, so a file shared
            ' with another object stays on the server.
            Dim dtDoc As DataTable = fSelect("SELECT Doc_link, (SELECT COUNT(*) FROM Documents d2 WHERE d2.Doc_link = Documents.Doc_link AND d2.OID <> @OID) AS Others FROM Documents WHERE OID = @OID;", iOID)
            If dtDoc.Rows.Count > 0 AndAlso MsgBox(LocRM.GetString("sMsg2_fDocuLorralinEdit"), MsgBoxStyle.YesNo, sTitle) = MsgBoxResult.Yes Then
                For Each oDoc As DataRow In dtDoc.Rows
                    ' Server files are removed here, before and outside the database transaction
                    ' below, so a later rollback does not bring them back.
                    If CInt(oDoc("Others")) = 0 AndAlso CheckIfFtpFileExists(oDoc("Doc_link").ToString) Then DeleteFile(oDoc("Doc_link").ToString)
                Next
            End If
            ' Deletes run table by table and end with the Deleted_data row, which records user,
            ' area and object name.
            Dim lSQL As New List(Of String) From {"DELETE FROM Objects_pnts WHERE OID = @OID;", "DELETE FROM OrderObjects WHERE OID = @OID;", "DELETE FROM ObjectsRL WHERE OID = @OID;",
                "DELETE FROM Objects_data WHERE OID = @OID;", "DELETE FROM ParamObjectLimit WHERE OID = @OID;", "DELETE FROM Documents WHERE OID = @OID;",
                "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( @User, @Area, 'Objects_pnts,OrderObjects,ObjectsRL,(SampleTab,ValueTab),Documents', '<all>', @Record, @myDate );"}
            ' Sample deletes go first, ValueTab before SampleTab, because the ValueTab subquery
            ' finds its rows through SampleTab.
            If bSamples Then lSQL.InsertRange(0, {"DELETE FROM ValueTab WHERE SID IN (SELECT SID FROM SampleTab WHERE OID = @OID);", "DELETE FROM SampleTab WHERE OID = @OID;"})
            If RunInTransaction(Sub(tr)
                                    For Each sSQL As String In lSQL
                                        Dim cmd As New MySqlCommand(sSQL, conn, tr)
                                        ' Every command receives all five parameters, whether or
                                        ' not its text uses them.
                                        cmd.Parameters.AddWithValue("@OID", iOID)
                                        cmd.Parameters.AddWithValue("@User", UserName)
                                        cmd.Parameters.AddWithValue("@Area", dtObj.Rows(0)("Area"))
                                        cmd.Parameters.AddWithValue("@Record", dtObj.Rows(0)("Short_name"))
                                        cmd.Parameters.AddWithValue("@myDate", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                                        cmd.ExecuteNonQuery()
                                    Next
                                End Sub, "Class: PublicSubsFcsVars; Sub: DeleteObjects, OID: " & iOID) Then
                ' Only committed deletes add their area and type pair, and the same pair can
                ' appear more than once.
                lEdited.Add(New List(Of String) From {dtObj.Rows(0)("Area").ToString, dtObj.Rows(0)("Type").ToString})
            End If
        Next
        Return lEdited
    End Function

    ''' <summary>
    ''' Naplní combo oblastmi uživatele; vrací tabulku oblastí s projekcí (epsgE, epsgD, esriE, esriD) a jazykem (Lang).
    ''' </summary>
    Function ReadAreas(ByVal cb As ComboBox) As DataTable
        ' The view name is quoted once and reused in FROM and in both joins.
        Dim sView As String = "`vUser_areas_" & EscapeIdentifierPart(UserName) & "`"
        ' Proj is matched in both epsg and esri, and a missing match leaves those columns null.
        ' GROUP BY merges duplicate rows coming from the view.
        Dim da As New MySqlDataAdapter("SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD, Lang FROM " & sView &
                                       " LEFT JOIN epsg ON " & sView & ".Proj = epsg.EPSG LEFT JOIN esri ON " & sView & ".Proj = esri.EPSG GROUP BY Area, epsgE, epsgD, esriE, esriD, Lang;", conn)
        Dim dt As New DataTable
        da.Fill(dt)
        cb.Items.Clear()
        ' Combo items follow the table rows, so item index i matches row i of the returned table.
        For Each oRow As DataRow In dt.Rows
            cb.Items.Add(oRow("Area").ToString)
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Naplní combo typy monitoringu oblasti, které zapisuje formulář sForm; jediný typ se vybere a combo se zamkne.
    ''' Vrací počet typů.
    ''' </summary>
    Function ReadTypMonits(ByVal cb As ComboBox, ByVal sArea As String, ByVal sForm As String) As Integer
        ' Only monitoring types that the form sForm may write are listed.
        Dim da As New MySqlDataAdapter("SELECT myType FROM `vTypMon_" & EscapeIdentifierPart(UserName) & "` WHERE Area = @Area AND FormWrite = @Form;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Form", sForm)
        Dim dt As New DataTable
        da.Fill(dt)
        cb.SelectedItem = Nothing
        cb.Items.Clear()
        For Each oRow As DataRow In dt.Rows
            cb.Items.Add(oRow("myType"))
        Next
        ' A single type is selected and the combo locked; zero or several types leave it enabled
        ' with no selection.
        cb.Enabled = dt.Rows.Count <> 1
        If dt.Rows.Count = 1 Then cb.SelectedIndex = 0
        Return dt.Rows.Count
    End Function

    ''' <summary>
    ''' Naplní combo autory vybrané oblasti (bez oblasti nic nedělá).
    ''' </summary>
    Sub ReadAuthors(ByVal cb As ComboBox, ByVal oArea As Object)
        ' Without an area, the combo keeps its current items.
        If IsNothing(oArea) Then Exit Sub
        Dim da As New MySqlDataAdapter("SELECT Author FROM Authors WHERE Area = @Area;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", oArea.ToString)
        Dim dt As New DataTable
        da.Fill(dt)
        cb.SelectedItem = Nothing
        cb.Items.Clear()
        For Each oRow As DataRow In dt.Rows
            cb.Items.Add(oRow("Author"))
        Next
    End Sub

End Module

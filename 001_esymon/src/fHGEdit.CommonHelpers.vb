Imports MySql.Data.MySqlClient

Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

#Region "Čtení polí z tabulek (2)"
    ''' <summary>
    ''' Weir types (table Weir: myTypeID, myType, ListOfParams) into dtWeir and the two weir type lists.
    ''' Type ID 0 takes the flow directly; the other types compute it from the level H.
    ''' </summary>
    Private Sub ReadWeir()
        Dim da As New MySqlDataAdapter("SELECT myTypeID, myType, ListOfParams FROM Weir ORDER BY myTypeID;", conn)
        dtWeir = New DataTable
        da.Fill(dtWeir)
        cbWeirType.Items.Clear()
        cbFiedlerWeirType.Items.Clear()
        For Each oRow As DataRow In dtWeir.Rows
            cbWeirType.Items.Add(oRow("myType").ToString)
            cbFiedlerWeirType.Items.Add(oRow("myType").ToString)
        Next
    End Sub

    ''' <summary>
    ''' Parameters of the area's language (LangName before an area is chosen) into dtParamTable, with
    ''' ParamUnit = "Param_name (Unit_water)" as the HG import headers read, and ParamUnitChem = the name
    ''' with the unit of the chosen material as the chemical import headers read. Also the pairs of
    ''' relative and absolute parameters into dtAbsRelParam.
    ''' </summary>
    Private Sub ReadParamTable()
        Dim sLang As String = LangName
        If Not IsNothing(cbArea.SelectedItem) Then sLang = AreaLang()
        Dim da As New MySqlDataAdapter("SELECT * FROM Parameter_" & sLang & ";", conn)
        dtParamTable = New DataTable
        da.Fill(dtParamTable)
        dtParamTable.Columns.Add("ParamUnit", GetType(String))
        dtParamTable.Columns.Add("ParamUnitChem", GetType(String))
        Dim sUnit As String = Nothing
        Select Case cbMaterial.SelectedItem
            Case LocRM.GetString("Air") : sUnit = "Unit_air"
            Case LocRM.GetString("Water") : sUnit = "Unit_water"
            Case LocRM.GetString("Soil") : sUnit = "Unit_soil"
        End Select
        For Each oRow As DataRow In dtParamTable.Rows
            oRow("ParamUnit") = oRow("Param_name").ToString & " (" & oRow("Unit_water").ToString & ")"
            oRow("ParamUnitChem") = oRow("Param_name").ToString & If(sUnit Is Nothing OrElse IsDBNull(oRow(sUnit)), "", " (" & oRow(sUnit).ToString & ")")
        Next
        dtAbsRelParam = New DataTable
        da = New MySqlDataAdapter("SELECT Relative, Absolute FROM Param_rel_abs;", conn)
        da.Fill(dtAbsRelParam)
    End Sub

    Private Function AreaLang() As String
        Return dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")(0)("Lang").ToString
    End Function

    ''' <summary>
    ''' Value types of the area's language into dtValueType, the grid of acceptable value types and the
    ''' value type lists of the datalogger setups.
    ''' </summary>
    Private Sub ReadValueTypes()
        If IsNothing(cbArea.SelectedItem) Then Exit Sub
        Dim da As New MySqlDataAdapter("SELECT ValueType, Description FROM ValueType WHERE LangName = @LangName ORDER BY ValueType ASC;", conn)
        da.SelectCommand.Parameters.AddWithValue("@LangName", AreaLang())
        dtValueType = New DataTable
        da.Fill(dtValueType)
        dgvValueTypes.DataSource = dtValueType
        dgvValueTypes.Columns(0).HeaderText = LocRM.GetString("ValueType")
        dgvValueTypes.Columns(1).HeaderText = LocRM.GetString("Description")
        For Each cb As ComboBox In {cbDataloggerValueType, cbFiedlerValueType, cbSommerValueType}
            cb.Items.Clear()
            For Each oRow As DataRow In dtValueType.Rows
                cb.Items.Add(oRow("ValueType").ToString)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Stored limits of the area into dtLimitTypes (LID first, as the delete and save read it) and the
    ''' distinct limit types into cbLimitType.
    ''' </summary>
    Private Sub ReadLimitTypes(ByVal sArea As String)
        Dim da As New MySqlDataAdapter("SELECT LID, PID, Param_name, OID, Short_name, Depth, Area, Limit_type, Min, Max FROM ParamObjectLimit WHERE Area = @Area;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        dtLimitTypes = New DataTable
        da.Fill(dtLimitTypes)
        cbLimitType.SelectedItem = Nothing
        cbLimitType.Items.Clear()
        For Each oRow As DataRow In dtLimitTypes.Rows
            If Not cbLimitType.Items.Contains(oRow("Limit_type").ToString) Then cbLimitType.Items.Add(oRow("Limit_type").ToString)
        Next
    End Sub

    ''' <summary>
    ''' Objects of the area and monitoring type with each depth at which they have samples (a NULL depth
    ''' for objects without depth): columns OID, Object, Depth. Runs on bWorker2.
    ''' </summary>
    Private Function ReadObjectDepth(ByVal sArea As String, ByVal sType As String) As DataTable
        Dim da As New MySqlDataAdapter("SELECT DISTINCT Objects_pnts.OID, Objects_pnts.Short_name AS Object, SampleTab.Depth FROM Objects_pnts " &
                                       "LEFT JOIN SampleTab ON SampleTab.OID = Objects_pnts.OID WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type ORDER BY Object, Depth;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim dt As New DataTable
        da.Fill(dt)
        Return dt
    End Function
#End Region

    ''' <summary>
    ''' Input of a single new object: area and type chosen, name, X, Y, RL and its date given, the name
    ''' free of forbidden characters and no keyword, X, Y, RL (and depth and stationing when given)
    ''' numbers and the date of RL a date. The first failure shows its message and returns False.
    ''' </summary>
    Private Function CheckInput() As Boolean
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        StatusStrip1.Refresh()
        Dim cBad() As Char = {"+"c, "?"c, ":"c, "*"c, "/"c, "\"c, "|"c, "¨"c, "@"c, "#"c, "$"c, "%"c, "^"c, "&"c, "("c, ")"c, "!"c, "¤"c, "="c,
                              "{"c, "}"c, "["c, "]"c, "°"c, "ˇ"c, "´"c, "'"c, ";"c, "<"c, ">"c, ","c}
        Dim sKey As String = Nothing
        If IsNothing(cbArea.SelectedItem) Then
            sKey = "sLbl2_fAdd_TypMon"
        ElseIf IsNothing(cbMonit.SelectedItem) Then
            sKey = "sMsg5_fAdd_Object"
        ElseIf tbName.Text = "" OrElse tbX.Text = "" OrElse tbY.Text = "" OrElse tbRL.Text = "" OrElse tbDatRL.Text = "" Then
            sKey = "sMsg1_fAdd_Object"
        ElseIf tbName.Text.IndexOfAny(cBad) >= 0 Then
            sKey = "sMsg6_fAdd_Object"
            tbName.Focus()
            tbName.SelectAll()
        ElseIf sKeyWords.Contains(tbName.Text.ToUpper) Then
            sKey = "sMsg4_fAdd_Object"
        ElseIf Not IsNumeric(tbX.Text) OrElse Not IsNumeric(tbY.Text) OrElse Not IsNumeric(tbRL.Text) OrElse
               (tbDepth.Text <> "" AndAlso Not IsNumeric(tbDepth.Text)) OrElse (tbStationing.Text <> "" AndAlso Not IsNumeric(tbStationing.Text)) Then
            sKey = "sMsg2_fAdd_Object"
        ElseIf Not IsDate(tbDatRL.Text) Then
            sKey = "sMsg8_fBHinfo"
        End If
        If sKey Is Nothing Then Return True
        MsgBox(LocRM.GetString(sKey) & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
        Return False
    End Function

    ''' <summary>
    ''' Records of one parameter column of the chemical import; Matched is True for a record that another
    ''' record of the column repeats (same object, date and depth).
    ''' </summary>
    Private Class TestCol
        Public vr As List(Of Zaznam)

        Public Function Matched(ByVal x As Zaznam) As Boolean
            Return vr.Where(Function(y) y.sObjekt = x.sObjekt AndAlso y.dDate = x.dDate AndAlso y.dHloubka = x.dHloubka).Count > 1
        End Function
    End Class

#Region "Společné pomůcky"
    Private Function ParamName(ByVal sUniName As String) As String
        Return dtParamTable.Select("Uni_name = '" & sUniName & "'")(0)("Param_name").ToString
    End Function

    Private Function ObjOID(ByVal cb As ComboBox) As Integer
        If IsNothing(cb.SelectedItem) OrElse IsNothing(cbArea.SelectedItem) OrElse IsNothing(cbMonit.SelectedItem) Then Return -1
        Return GetObjectOID(cbArea.SelectedItem.ToString, cbMonit.SelectedItem.ToString, cb.SelectedItem.ToString)
    End Function

    Private Sub AddAreaEdited()
        sAreasEdited.Add(New List(Of String) From {CStr(cbArea.SelectedItem), CStr(cbMonit.SelectedItem)})
    End Sub

    Private Shared Sub EnableControls(ByVal bEnabled As Boolean, ByVal ParamArray oControls() As Control)
        For Each c As Control In oControls
            c.Enabled = bEnabled
        Next
    End Sub

    ''' <summary>
    ''' Writes the values (parameter -> "12.5", "&lt;0.5" or "&gt;120") into the sample of the object at dDate and
    ''' oDepth, creating the sample when there is none. A value stored for the same parameter is replaced.
    ''' </summary>
    Private Sub SaveValues(ByVal tr As MySqlTransaction, ByVal sObject As String, ByVal iObjOID As Integer, ByVal dDate As Date, ByVal oDepth As Object,
                           ByVal sMethod As String, ByVal oComment As Object, ByVal oValueType As Object, ByVal dValues As Dictionary(Of String, String))
        Dim sEdited As String = UserName & ", " & Now.ToString
        Dim cmd As New MySqlCommand("SELECT SID FROM SampleTab WHERE OID = @OID AND Area = @Area AND myType = @Type AND myDate = @Date AND Depth <=> @Depth LIMIT 1;", conn, tr)
        Dim oPars() As Object = {"@OID", iObjOID, "@Area", CStr(cbArea.SelectedItem), "@Type", CStr(cbMonit.SelectedItem), "@Date", dDate.ToString("yyyy-MM-dd HH:mm:ss"),
                                 "@Depth", oDepth, "@Name", sObject, "@Staff", CStr(cbAuthor.SelectedItem), "@Method", sMethod, "@Comment", oComment,
                                 "@Edited", sEdited, "@EditedDate", Now.ToString("yyyy-MM-dd HH:mm:ss"), "@ValueType", oValueType}
        For p As Integer = 0 To oPars.Length - 1 Step 2
            cmd.Parameters.AddWithValue(CStr(oPars(p)), oPars(p + 1))
        Next
        Dim oSID As Object = cmd.ExecuteScalar()
        If oSID Is Nothing Then
            cmd.CommandText = "INSERT INTO SampleTab (Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, myComment, Edited, OID, EditedDate, Depth, ValueType) " &
                              "VALUES (@Name, @Date, @Type, @Area, @Staff, @Method, 'n/a', 'n/a', 'Water', @Comment, @Edited, @OID, @EditedDate, @Depth, @ValueType);"
            cmd.ExecuteNonQuery()
            oSID = cmd.LastInsertedId
        End If
        For Each kv As KeyValuePair(Of String, String) In dValues
            Dim sOper As String = "=", sValue As String = kv.Value
            If sValue.StartsWith("<") OrElse sValue.StartsWith(">") Then sOper = sValue.Substring(0, 1) : sValue = sValue.Substring(1)
            cmd = New MySqlCommand("DELETE FROM ValueTab WHERE SID = @SID AND Parameter = @Parameter;", conn, tr)
            cmd.Parameters.AddWithValue("@SID", oSID)
            cmd.Parameters.AddWithValue("@Parameter", kv.Key)
            cmd.ExecuteNonQuery()
            cmd.CommandText = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (@SID, @Parameter, @Operator, @ValPar, @Edited);"
            cmd.Parameters.AddWithValue("@Operator", sOper)
            cmd.Parameters.AddWithValue("@ValPar", GetNumberFromString_NoTry(sValue).Value)
            cmd.Parameters.AddWithValue("@Edited", sEdited)
            cmd.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' Value of the equation with the constants and variables (c1, v2...) put in; Nothing when it cannot
    ''' be computed (unknown name, syntax, division by zero). Both "." and "," are decimal separators.
    ''' </summary>
    Private Function EvalEquation(ByVal sEquation As String, ByVal lValues As List(Of PromValue)) As Double?
        Try
            Dim sExpr As String = System.Text.RegularExpressions.Regex.Replace(sEquation.Replace(",", "."), "\b[cv]\d+\b",
                Function(m) "(" & lValues.First(Function(p) p.sPromenna = m.Value).dValue.ToString("R", Globalization.CultureInfo.InvariantCulture) & ")")
            Dim d As Double = CDbl(New DataTable().Compute(sExpr, ""))
            If Double.IsNaN(d) OrElse Double.IsInfinity(d) Then Return Nothing
            Return d
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region

#Region "Nastavení dataloggerů (Objects_data)"
    ' A datalogger setup is a set of Objects_data rows of the object and depth whose Parameter starts with
    ' the prefix of the logger kind ("DL_", "Fiedler_", "Sommer_"), e.g. DL_Equation, DL_c1, DL_v1.

    Private Function ReadSetup(ByVal iObjOID As Integer, ByVal sPrefix As String) As DataTable
        Dim da As New MySqlDataAdapter("SELECT Parameter, Depth, ValPar FROM Objects_data WHERE OID = @OID AND Parameter LIKE @Prefix;", conn)
        da.SelectCommand.Parameters.AddWithValue("@OID", iObjOID)
        da.SelectCommand.Parameters.AddWithValue("@Prefix", sPrefix & "%")
        Dim dt As New DataTable
        da.Fill(dt)
        Return dt
    End Function

    Private Shared Function DepthText(ByVal oDepth As Object) As String
        Return If(IsDBNull(oDepth), "-", oDepth.ToString)
    End Function

    Private Shared Function DepthList(ByVal dtSetup As DataTable) As List(Of String)
        Return dtSetup.AsEnumerable.Select(Function(r) DepthText(r("Depth"))).Distinct.ToList
    End Function

    Private Shared Sub FillSetupDepths(ByVal dtSetup As DataTable, ByVal cb As ComboBox)
        cb.SelectedItem = Nothing
        cb.Items.Clear()
        cb.Items.AddRange(DepthList(dtSetup).ToArray)
    End Sub

    ''' <summary>
    ''' The setup at one depth ("-" = none) as name without prefix -> value.
    ''' </summary>
    Private Shared Function SetupAt(ByVal dtSetup As DataTable, ByVal sPrefix As String, ByVal sDepth As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For Each r As DataRow In dtSetup.Rows
            If DepthText(r("Depth")) = sDepth Then d(r("Parameter").ToString.Substring(sPrefix.Length)) = r("ValPar").ToString
        Next
        Return d
    End Function

    Private Shared Function SetupValue(ByVal d As Dictionary(Of String, String), ByVal sKey As String) As String
        Return If(d.ContainsKey(sKey), d(sKey), "")
    End Function

    ''' <summary>
    ''' Replaces the setup of the object at the depth sDepth (empty = none) by dValues. A setup that is there
    ''' already and was not loaded for editing (bReplace) is replaced only after the user agrees. Afterwards
    ''' cbDepth lists the depths again with the saved one selected.
    ''' </summary>
    Private Function SaveSetup(ByVal iObjOID As Integer, ByVal sObject As String, ByVal sPrefix As String, ByVal sDepth As String,
                               ByVal dValues As Dictionary(Of String, String), ByVal cbDepth As ComboBox, ByVal bReplace As Boolean) As Boolean
        Dim oDepth As Object = DBNull.Value
        If sDepth <> "" Then
            If Not GetNumberFromString_NoTry(sDepth).HasValue Then
                MsgBox(LocRM.GetString("sMsg3_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                Return False
            End If
            oDepth = GetNumberFromString_NoTry(sDepth).Value
        End If
        If cbDepth.Items.Contains(DepthText(oDepth)) AndAlso Not bReplace AndAlso
           MsgBox(LocRM.GetString("Depth") & " " & DepthText(oDepth) & ": " & LocRM.GetString("GoOn"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fHGEdit")) <> MsgBoxResult.Yes Then Return False
        Dim bOK As Boolean = RunInTransaction(
            Sub(tr)
                Dim cmd As New MySqlCommand("DELETE FROM Objects_data WHERE OID = @OID AND Depth <=> @Depth AND Parameter LIKE @Prefix;", conn, tr)
                cmd.Parameters.AddWithValue("@OID", iObjOID)
                cmd.Parameters.AddWithValue("@Depth", oDepth)
                cmd.Parameters.AddWithValue("@Prefix", sPrefix & "%")
                cmd.ExecuteNonQuery()
                For Each kv As KeyValuePair(Of String, String) In dValues
                    cmd = New MySqlCommand("INSERT INTO Objects_data (OID, Short_name, Area, Parameter, Depth, ValPar) VALUES (@OID, @Name, @Area, @Parameter, @Depth, @ValPar);", conn, tr)
                    Dim oPars() As Object = {"@OID", iObjOID, "@Name", sObject, "@Area", CStr(cbArea.SelectedItem), "@Parameter", sPrefix & kv.Key, "@Depth", oDepth, "@ValPar", kv.Value}
                    For p As Integer = 0 To oPars.Length - 1 Step 2
                        cmd.Parameters.AddWithValue(CStr(oPars(p)), oPars(p + 1))
                    Next
                    cmd.ExecuteNonQuery()
                Next
            End Sub, "Class: fHGEdit; Sub: SaveSetup (" & sPrefix & "), Area: " & CStr(cbArea.SelectedItem))
        If bOK Then
            FillSetupDepths(ReadSetup(iObjOID, sPrefix), cbDepth)
            cbDepth.SelectedItem = DepthText(oDepth)
            myStatusLabel.Text = LocRM.GetString("sMsg5_fExtenzoEdit")
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg4_fExtenzoEdit")
        End If
        StatusStrip1.Refresh()
        Return bOK
    End Function

    ''' <summary>
    ''' Adds the enabled text boxes to d under the names sKeys. An empty box is left out unless bRequired; a
    ''' box that is not a number shows a message and gives False.
    ''' </summary>
    Private Function AddNumbers(ByVal d As Dictionary(Of String, String), ByVal sKeys() As String, ByVal tbs() As TextBox, ByVal bRequired As Boolean) As Boolean
        For i As Integer = 0 To tbs.Length - 1
            If Not tbs(i).Enabled OrElse (tbs(i).Text = "" AndAlso Not bRequired) Then Continue For
            If Not GetNumberFromString_NoTry(tbs(i).Text).HasValue Then
                MsgBox(LocRM.GetString("sMsg3_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                tbs(i).Focus()
                Return False
            End If
            d(sKeys(i)) = tbs(i).Text
        Next
        Return True
    End Function
#End Region

End Class

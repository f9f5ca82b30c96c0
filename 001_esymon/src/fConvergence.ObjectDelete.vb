' Deletes monitoring objects from a MySQL database together with their order entries, relations
' and data rows, and optionally their samples, measured values, limits and documents, then logs
' each deletion and reloads the object list. DeleteObj handles one OID per pass, each step on its
' own open and close of the shared connection conn. A zero OID is first resolved from the area and
' object combo boxes. The user is asked whether samples should go before anything is deleted.
' ReadData2EditDel fetches the sample rows of one object at one timestamp from the user's sample
' view. The two structures pair an object name with an OID, or with a date and a time string.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports ZedGraph
Imports Microsoft.SqlServer.Server
Imports MapWinGIS
Imports System.Diagnostics.Eventing.Reader
Imports System.Net.Sockets
Imports System.Drawing.Drawing2D
Imports System.Text

Partial Public Class fConvergence
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pairs an object name with its numeric OID as one value.
    ''' </summary>
    Public Structure myObjektOID
        Property ObjData() As String
        Property OIDData() As Long

        Sub New(ByVal sObjekt As String, ByVal iOID As Long)
            ObjData = sObjekt
            OIDData = iOID
        End Sub
    End Structure

    ''' <summary>
    ''' Holds an object name, a date and a separate time string; CompareTo lets lists of it be
    ''' sorted.
    ''' </summary>
    Public Structure myObjDateTime
        Implements IComparable(Of myObjDateTime)
        Property ObjData() As String
        Property DateData() As DateTime
        Property TimeData() As String

        Sub New(ByVal sObjekt As String, ByVal datValue As DateTime, ByVal timValue As String)
            ObjData = sObjekt
            DateData = datValue
            TimeData = timValue
        End Sub

        ' List.Sort in KontrolaMultiObjektDateTime needs an order: object, then date, then time.
        Public Function CompareTo(ByVal other As myObjDateTime) As Integer Implements IComparable(Of myObjDateTime).CompareTo
            Dim i As Integer = String.Compare(ObjData, other.ObjData)
            If i = 0 Then i = DateData.CompareTo(other.DateData)
            ' Time is compared as text, not as a time value, so "10:00" sorts before "9:00"
            ' because '1' comes before '9'.
            If i = 0 Then i = String.Compare(TimeData, other.TimeData)
            Return i
        End Function
    End Structure

    ''' <summary>
    ''' Deletes every object in iOIDs in turn. If the user cancels on one object, the objects
    ''' already handled stay deleted and the rest are skipped.
    ''' </summary>
    Private Sub DeleteObj(ByVal iOIDs As List(Of Integer))
        Dim sSQL As String
        Dim myAdapter As MySqlDataAdapter
        Dim sTyp As String
        Dim mytable As DataTable
        Dim sObjekts As String
        Dim sInsObjekts As String
        Dim sNew As String
        Dim mycommand As MySqlCommand
        Dim sPosin As String
        Dim sAreaEdited As List(Of String)

        ' Only the Finally is attached here. Any exception not caught by the inner handlers leaves
        ' the loop and reaches the caller, after the connection has been closed.
        Try
        For Each iOID As Integer In iOIDs
            ' The name and area start from the current combo selection on every pass; for a
            ' nonzero OID they are replaced by the stored values of that object below.
            sObjekts = cbObject.SelectedItem.ToString
            sInsObjekts = cbArea.SelectedItem.ToString
            myStatusLabel.Text = LocRM.GetString("sMsg27_fAdd_Object") & ": " & sObjekts
            StatusStrip1.Refresh()

            ' OID 0 means "the object selected in the combo boxes". Its OID is looked up by short
            ' name and area. If nothing matches, Rows(0) throws. If several rows match, the first
            ' one is used.
            If iOID = 0 Then
                sSQL = "SELECT OID, Type FROM Objects_pnts WHERE Short_name=@Short_name And Area=@Area;"
                myAdapter = New MySqlDataAdapter(sSQL, conn)
                myAdapter.SelectCommand.Parameters.AddWithValue("@Short_name", sObjekts)
                myAdapter.SelectCommand.Parameters.AddWithValue("@Area", sInsObjekts)
                mytable = New DataTable
                mytable.Clear()
                myAdapter.Fill(mytable)
                iOID = mytable.Rows(0).Item(0)
                sTyp = mytable.Rows(0).Item(1)
            Else
                ' For a given OID, the stored type, name and area replace the combo values, so the
                ' log entry and sAreasEdited describe the deleted object itself.
                sSQL = "SELECT Type, Short_name, Area FROM Objects_pnts WHERE OID = " & iOID & ";"
                myAdapter = New MySqlDataAdapter(sSQL, conn)
                mytable = New DataTable
                mytable.Clear()
                myAdapter.Fill(mytable)
                sTyp = mytable.Rows(0).Item(0)
                sObjekts = Convert.ToString(mytable.Rows(0).Item(1))
                sInsObjekts = Convert.ToString(mytable.Rows(0).Item(2))
            End If

            ' Collects the sample IDs of this object from the per-user view. This table must stay
            ' unchanged until the sample deletes below, which read their SIDs from it.
            sSQL = "SELECT SID FROM " & QuoteIdentifier("vSampleValue_" & UserName) & " WHERE OID = " & iOID & ";"
            myAdapter = New MySqlDataAdapter(sSQL, conn)
            mytable = New DataTable
            mytable.Clear()
            myAdapter.Fill(mytable)
            Dim bDelSamVal = False
            ' The question is asked only when samples exist. When none exist, bDelSamVal stays
            ' False, so limits and documents below are kept as well.
            If mytable.Rows.Count > 0 Then
                Select Case MsgBox(LocRM.GetString("sMsg4_fInklinoEdit"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fConvergence"))
                    Case MsgBoxResult.Yes
                        bDelSamVal = True
                    Case MsgBoxResult.No
                        bDelSamVal = False
                    Case MsgBoxResult.Cancel
                        MsgBox(LocRM.GetString("sMsg37_fAdd_Object"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fConvergence"))
                        ' Exit Sub ends the whole method, not just this object, and skips the
                        ' deletion log for it.
                        Exit Sub
                End Select
            End If

            'Beprobung löschen
            sSQL = "DELETE FROM Objects_pnts WHERE OID = " & iOID & ";"
            mycommand = New MySqlCommand(sSQL, conn)
            conn.Open()
            mycommand.ExecuteNonQuery()
            conn.Close()

            'Reihenfolge der Objekte löschen
            sSQL = "DELETE FROM OrderObjects WHERE OID = " & iOID & ";"
            mycommand = New MySqlCommand(sSQL, conn)
            conn.Open()
            mycommand.ExecuteNonQuery()
            conn.Close()

            'Beziehungen zu anderen Objekten löschen
            sSQL = "DELETE FROM ObjectsRL WHERE OID = " & iOID & ";"
            mycommand = New MySqlCommand(sSQL, conn)
            conn.Open()
            mycommand.ExecuteNonQuery()
            conn.Close()

            'Löschen aller Daten
            sSQL = "SET SQL_SAFE_UPDATES = 0;"
            mycommand = New MySqlCommand(sSQL, conn)
            conn.Open()
            mycommand.ExecuteNonQuery()
            conn.Close()

            sSQL = "DELETE FROM Objects_data WHERE OID = " & iOID & ";"
            mycommand = New MySqlCommand(sSQL, conn)
            conn.Open()
            mycommand.ExecuteNonQuery()
            conn.Close()

            sSQL = "SET SQL_SAFE_UPDATES = 1;"
            mycommand = New MySqlCommand(sSQL, conn)
            conn.Open()
            mycommand.ExecuteNonQuery()
            conn.Close()


            ' Yes means samples, measured values, limits and documents of the object are removed
            ' too. No keeps all of them.
            If bDelSamVal Then

                Try
                    'Löschen allen Messdaten
                    sNew = "In ("
                    For i = 0 To (mytable.Rows.Count - 1)
                        sNew = sNew & "@SID" & i & ","
                    Next
                    sNew = Strings.Left(sNew, Len(sNew) - 1) & ")"

                    sSQL = "SET SQL_SAFE_UPDATES = 0;"
                    mycommand = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    mycommand.ExecuteNonQuery()
                    conn.Close()

                    ' Measured values are deleted before their samples, using the same SID list.
                    sSQL = "DELETE FROM ValueTab WHERE SID " & sNew & ";"
                    mycommand = New MySqlCommand(sSQL, conn)
                    For i = 0 To (mytable.Rows.Count - 1)
                        mycommand.Parameters.AddWithValue("@SID" & i, Convert.ToString(mytable.Rows(i).Item(0)))
                    Next
                    conn.Open()
                    mycommand.ExecuteNonQuery()
                    conn.Close()

                    sSQL = "DELETE FROM SampleTab WHERE SID " & sNew & ";"
                    ' A new command starts with no parameters, so the same names are bound again
                    ' for SampleTab.
                    mycommand = New MySqlCommand(sSQL, conn)
                    For i = 0 To (mytable.Rows.Count - 1)
                        mycommand.Parameters.AddWithValue("@SID" & i, Convert.ToString(mytable.Rows(i).Item(0)))
                    Next
                    conn.Open()
                    mycommand.ExecuteNonQuery()
                    conn.Close()

                    sSQL = "SET SQL_SAFE_UPDATES = 1;"
                    mycommand = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    mycommand.ExecuteNonQuery()
                    conn.Close()

                Catch ex As Exception
                    Dim myVersion As New VersionHelper
                    Dim sErrMsg As String = "Class: fConvergence; Sub: DeleteObj, DELETE FROM SampleTab a ValueTab, Area: " & cbArea.SelectedItem & ", SQL: " & sSQL & ", User: " & UserName & getMacAddressHostName() & ", Version: " & myVersion.GetCurrentVersion()
                    Using fHelp As New fErrorMessage(ex.Message, ex.ToString, sErrMsg)
                        fHelp.ShowDialog()
                    End Using
                    If conn.State = ConnectionState.Open Then conn.Close()
                    sSQL = "SET SQL_SAFE_UPDATES = 1;"
                    mycommand = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    mycommand.ExecuteNonQuery()
                    conn.Close()
                End Try

                ' Limits are deleted by their own LIDs. The row count check keeps the "In ()" list
                ' from being empty; one limit gives "In (@LID0)".
                sSQL = "SELECT LID FROM ParamObjectLimit WHERE OID = " & iOID & ";"
                myAdapter = New MySqlDataAdapter(sSQL, conn)
                mytable = New DataTable
                mytable.Clear()
                myAdapter.Fill(mytable)
                If mytable.Rows.Count > 0 Then

                    sPosin = "In ("
                    For k = 0 To mytable.Rows.Count - 1
                        sPosin = sPosin & "@LID" & k & ","
                    Next
                    sPosin = Strings.Left(sPosin, Len(sPosin) - 1) & ")"
                    sSQL = "DELETE FROM ParamObjectLimit WHERE LID " & sPosin & ";"
                    mycommand = New MySqlCommand(sSQL, conn)
                    For k = 0 To mytable.Rows.Count - 1
                        mycommand.Parameters.AddWithValue("@LID" & k, mytable.Rows(k).Item(0))
                    Next
                    conn.Open()
                    mycommand.ExecuteNonQuery()
                    conn.Close()

                End If

                'Löschen aller Dokumente
                Try
                    sSQL = "SET SQL_SAFE_UPDATES = 0;"
                    mycommand = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    mycommand.ExecuteNonQuery()
                    conn.Close()

                    sSQL = "DELETE FROM Documents WHERE OID = " & iOID & ";"
                    mycommand = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    mycommand.ExecuteNonQuery()
                    conn.Close()

                    sSQL = "SET SQL_SAFE_UPDATES = 1;"
                    mycommand = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    mycommand.ExecuteNonQuery()
                    conn.Close()
                Catch ex As Exception
                    Dim myVersion As New VersionHelper
                    Dim sErrMsg As String = "Class: fConvergence; Sub: DeleteObj, DELETE FROM Documents, Area: " & cbArea.SelectedItem & ", SQL: " & sSQL & ", User: " & UserName & getMacAddressHostName() & ", Version: " & myVersion.GetCurrentVersion()
                    Using fHelp As New fErrorMessage(ex.Message, ex.ToString, sErrMsg)
                        fHelp.ShowDialog()
                    End Using
                    If conn.State = ConnectionState.Open Then conn.Close()
                    sSQL = "SET SQL_SAFE_UPDATES = 1;"
                    mycommand = New MySqlCommand(sSQL, conn)
                    conn.Open()
                    mycommand.ExecuteNonQuery()
                    conn.Close()
                End Try

            End If

            'Logdatei sichern
            sSQL = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( @myUser, @Area, 'Objects_pnts,OrderObjects,ObjectsRL,(SampleTab,ValueTab),Documents', " &
                    "'<all>', @Record, @myDate );"
            mycommand = New MySqlCommand(sSQL, conn)
            mycommand.Parameters.AddWithValue("@myUser", UserName)
            mycommand.Parameters.AddWithValue("@Area", sInsObjekts)
            mycommand.Parameters.AddWithValue("@Record", sObjekts)
            ' The timestamp is passed as a formatted string in MySQL's date-time layout, not as a
            ' DateTime.
            mycommand.Parameters.AddWithValue("@myDate", Microsoft.VisualBasic.Format(Now, "yyyy-MM-dd HH:mm:ss"))
            conn.Open()
            mycommand.ExecuteNonQuery()
            conn.Close()

            ' Records the area and type touched by this deletion as a two-item list. The same pair
            ' can be added more than once when several objects share them.
            sAreaEdited = New List(Of String)
            sAreaEdited.Add(sInsObjekts)
            sAreaEdited.Add(sTyp)
            sAreasEdited.Add(sAreaEdited)

            ' The object list is reloaded after each deleted object, from the current area and
            ' monitoring selections.
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)

            myStatusLabel.Text = LocRM.GetString("sMsg14_fHGEdit")
            StatusStrip1.Refresh()
        Next
        Finally
            ' Closes a connection left open when an exception ended a step between Open and Close.
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the samples of one object, area and monitoring type at exactly one timestamp. The
    ''' result is an empty table when nothing matches.
    ''' </summary>
    Private Function ReadData2EditDel(ByVal sArea As String, ByVal sTypMon As String, ByVal sObject As String, ByVal dDate As DateTime) As DataTable
        Dim sSQL As String = "SELECT SID, Object, Parameter, Operator, ValPar, Depth FROM " & QuoteIdentifier("vSampleValue_" & UserName) & " WHERE Area = @Area AND myType = @myType" &
                    " AND Object = @Object AND myDate = @myDate;"
        Dim myAdapter As New MySqlDataAdapter(sSQL, conn)
        myAdapter.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        myAdapter.SelectCommand.Parameters.AddWithValue("@myType", sTypMon)
        myAdapter.SelectCommand.Parameters.AddWithValue("@Object", sObject)
        ' The date is sent as text to whole seconds, so fractions of a second in dDate are dropped
        ' before matching.
        myAdapter.SelectCommand.Parameters.AddWithValue("@myDate", dDate.ToString("yyyy-MM-dd HH:mm:ss"))
        Dim mytable As New DataTable
        mytable.Clear()
        myAdapter.Fill(mytable)
        ReadData2EditDel = mytable
    End Function

End Class

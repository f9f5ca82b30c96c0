Imports System.Reflection
Imports System.Reflection.Emit

''' <summary>
''' The start: the login that fMap_Load shows, online and offline, a refused password,
''' and the area change of the map window down to the info form of a clicked object.
''' </summary>
<Collection("database")>
Public Class StartTests
    ''' <summary>
    ''' A new fMap. Its constructor looks for other copies of the entry assembly, which the test
    ''' host lacks: an empty assembly run once here becomes the entry assembly.
    ''' </summary>
    Friend Shared Function NewMap() As fMap
        ' If the host already has an entry assembly, nothing is built. Otherwise a one-method
        ' program is built, saved to the temporary folder and run once in this AppDomain, and from
        ' then on GetEntryAssembly returns it.
        If Assembly.GetEntryAssembly() Is Nothing Then
            ' The assembly is built with Save access because ExecuteAssembly further down loads it
            ' from a file path, not from memory.
            Dim ab = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("T_entry"), AssemblyBuilderAccess.Save, IO.Path.GetTempPath())
            Dim tb = ab.DefineDynamicModule("T_entry", "T_entry.exe").DefineType("P")
            Dim mb = tb.DefineMethod("Main", MethodAttributes.Public Or MethodAttributes.Static, Nothing, Type.EmptyTypes)
            ' Main is a bare Ret, so executing the program returns at once and has no side effects
            ' beyond becoming the entry assembly.
            mb.GetILGenerator().Emit(OpCodes.Ret)
            tb.CreateType()
            ab.SetEntryPoint(mb)
            ab.Save("T_entry.exe")
            AppDomain.CurrentDomain.ExecuteAssembly(IO.Path.Combine(IO.Path.GetTempPath(), "T_entry.exe"))
        End If
        Return New fMap
    End Function

    ''' <summary>A left click at the pixel of a map point, through the control's own mouse handling.</summary>
    Friend Shared Sub ClickAt(map As AxMapWinGIS.AxMap, p As MapWinGIS.Point)
        Dim e = map.Extents
        ' Map units become pixels in proportion to the extents, with y flipped because screen y
        ' grows downward. For example, with x 14.4 to 14.5 over 500 pixels, x 14.45 gives 250;
        ' with y 50.0 to 50.2 over 400 pixels, y 50.1 gives 200.
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, CInt((p.x - e.xMin) / (e.xMax - e.xMin) * map.Width), CInt((e.yMax - p.y) / (e.yMax - e.yMin) * map.Height), 0)
        For Each s In {"OnMouseDown", "OnMouseUp"}
            ' OnMouseDown and OnMouseUp are protected members of Control, so they are reached by
            ' reflection. This lets the map's own overrides handle a down and an up, as for a real
            ' click.
            GetType(Control).GetMethod(s, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(map, {args})
        Next
    End Sub

    ''' <summary>Shows a new fMap as My.Application does; a timer fills and confirms the login dialog of its Load.</summary>
    Friend Shared Function OpenMap(sUser As String, sPass As String, Optional bOnline As Boolean = True) As fMap
        Dim m = NewMap()
        ' The timer ticks only while a message loop pumps. The login dialog that Load opens during
        ' Show runs such a loop, so a tick finds the dialog before Show returns.
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   Dim l = Application.OpenForms.OfType(Of fLogIn).FirstOrDefault
                                   If l Is Nothing Then Return
                                   ' The timer is stopped first, so a later tick cannot fill and
                                   ' confirm any other login dialog that appears afterwards.
                                   t.Stop()
                                   l.tbUserName.Text = sUser : l.tbPassword.Text = sPass : l.cbLanguage.SelectedItem = "EN"
                                   l.rbOffline.Checked = Not bOnline
                                   l.btOK.PerformClick()
                               End Sub
            t.Start()
            m.Show()
        End Using
        Return m
    End Function

    <Theory>
    <InlineData("esadmin", "Admin.123", True, "full access", "Master")>
    <InlineData("espower", "Power.123", False, "power user", "Supervizor")>
    Public Sub LoginSetsUserAndFileServerAndTheMenusOfItsMode(sUser As String, sPass As String, bOnline As Boolean, sRights As String, sRole As String)
        ' The globals are blanked first, so the assertions prove that this login set them rather
        ' than an earlier one.
        UserRights = "" : UserRole = "" : sFTPType = "" : sFTPLinq = "" : iFTPPort = 0 : sFTPUserName = "" : sFTPPassword = "" : sFTPSubDir = ""
        Using m = OpenMap(sUser, sPass, bOnline)
            Assert.Equal({sUser, sRights, sRole}, {UserName, UserRights, UserRole})
            Assert.Equal({"ftp", "ftp://files.example/", "21", "ftpuser", "ftppass", "srv/esymon"}, {sFTPType, sFTPLinq, CStr(iFTPPort), sFTPUserName, sFTPPassword, sFTPSubDir})
            ' Offline mode shows only the offline menu, online mode shows the map menu and the
            ' area combo, and only the Master role sees the admin menu.
            Assert.Equal({Not bOnline, bOnline, bOnline, sRole = "Master"}, {m.tsmiOffline.Available, m.tsmiMap.Available, m.tsComboArea.Enabled, m.tsmiAdmin.Available})
        End Using
        ' Logs in as esadmin again, so the global user and connection are those of the admin for
        ' the tests that follow.
        LogIn()
    End Sub

    <Fact>
    Public Sub EmptyOrWrongPasswordIsRefusedAndKeepsTheConnection()
        LogIn()
        Dim c = conn
        Using d As New Dialogs, f As New fLogIn
            f.Show()
            f.tbUserName.Text = "esreader"
            ' The first OK goes with an empty password and should give sMsg1. The second, after a
            ' wrong password, should give sMsg9 followed by a line break and more text.
            f.btOK.PerformClick()
            f.tbPassword.Text = "Wrong.123"
            f.btOK.PerformClick()
            Assert.True(f.Visible)
            Assert.Equal(LocRM.GetString("sMsg1_fLogIn"), d.Texts(0))
            Assert.StartsWith(LocRM.GetString("sMsg9_fLogIn") & vbCrLf, d.Texts(1))
            Assert.Equal(2, d.Texts.Count)
        End Using
        ' A refused login keeps the existing connection object and the logged-in user.
        Assert.Same(c, conn)
        Assert.Equal("esadmin", UserName)
    End Sub

    <Fact>
    Public Sub AreaAndTypeLoadTheObjectsLayerAndAClickOpensTheObjectInfo()
        Using a As New TestArea("T_start", "fBHinfo")
            ' Projection 4326 makes the decimal longitude and latitude set below the map
            ' coordinates.
            Exec("UPDATE Areas SET Proj = 4326 WHERE Area = @A;", "@A", a.Name)
            ' This second type has no objects; the assertion on the monitor combo below expects
            ' only a.Type to be listed.
            Exec("INSERT INTO TypMon (Area, myType, FormWrite, FormRead) VALUES (@A, 'T_start_empty', 'fHGEdit', 'fBHinfo');", "@A", a.Name)
            a.AddObject("S1") : a.AddObject("S2")
            ' S1 lies at longitude 14.4 and S2 at 14.5 on the same latitude, so a click at the
            ' centre of one shape cannot land on the other.
            Exec("UPDATE Objects_pnts SET Lon_dec = IF(Short_name = 'S1', 14.4, 14.5), Lat_dec = 50.1 WHERE Area = @A;", "@A", a.Name)
            AreaName = ""
            Using m = OpenMap("esadmin", "Admin.123"), d As New Dialogs
                m.tsComboArea.SelectedItem = a.Name
                Assert.Equal(a.Name, AreaName)
                Assert.Equal({a.Type}, m.tsComboMonitor.Items.Cast(Of String))
                Assert.True(m.tsmiHGmonit.Available)
                m.tsComboMonitor.SelectedItem = a.Type
                Assert.Equal(1, m.AxMap1.NumLayers)
                Dim sf = m.AxMap1.Shapefile(m.AxMap1.LayerHandle(0))
                Assert.Equal(2, sf.NumShapes)
                ' The shape order is not assumed: the value of field 1 of shape 0 decides whether
                ' S2 is shape 0 or shape 1.
                Dim i = If(CStr(sf.CellValue(1, 0)) = "S2", 0, 1)
                ClickAt(m.AxMap1, sf.Shape(i).Center)
                Dim info = Application.OpenForms.OfType(Of fBHinfo).Single
                Assert.Equal({"S2"}, info.cbBHs4Links.Items.Cast(Of String))
                info.Close()
                ' Closing the info form should raise exactly one dialog, with the text sMsg2.
                Assert.Equal({LocRM.GetString("sMsg2_fBHinfo")}, d.Texts)
            End Using
        End Using
    End Sub
End Class

' The form's helpers reorder MapWinGIS layers by geometry type, load an Excel sheet or a raster
' grid, and interpolate a point shapefile into a grid layer by inverse distance weighting with
' Haversine distances. The remote-file methods share the form's connection settings (sFTPType,
' sFTPLinq, sFTPSubDir, iFTPPort and credentials) and use FtpWebRequest when sFTPType is "ftp",
' otherwise an SSH.NET SftpClient. UploadFile first calls CheckIfFtpFileExists, then queries the
' shared MySQL conn to see which records point at an existing file of the same name, calls
' DeleteFile when replacing it is allowed, and then uploads. The remaining click handlers exercise
' shape selection, layer listing and string splitting.
Imports MapWinGIS
Imports System.Net
Imports System.IO
Imports System.Text
Imports MySql.Data.MySqlClient
Imports System.Linq
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Partial Public Class fMap
    Inherits System.Windows.Forms.Form

    Private Structure WMS_used
        Dim iWID As Integer
        Dim iLayerHandle As Integer
        Dim sName As String
        Dim sFileName As String
    End Structure
    Private Structure Poly2Select
        Public x As Double
        Public y As Double
    End Structure
    Private Structure myPoint
        Public x As Double
        Public y As Double
    End Structure
    Public Structure SelectedObject
        Public Property iOID As Integer
        Public Property sItemName As String
    End Structure
    ''' <summary>
    ''' The constructor takes latitude before longitude but stores longitude in X and latitude in Y,
    ''' so X and Y follow the map's axis order.
    ''' </summary>
    Public Structure myObjectXY

        Public Sub New(ByVal sObjekt As String, ByVal Lat_dec As Double, Lon_dec As Double, ByVal FamilyStope As String)
            ObjName = sObjekt
            X = Lon_dec
            Y = Lat_dec
            Family = FamilyStope
        End Sub

        Public Property ObjName As String
        Public Property X As Double
        Public Property Y As Double
        Public Property Family As String
    End Structure
    ''' <summary>
    ''' One candidate point for a grid cell: its shape index, its distance in meters from the cell,
    ''' and its z value.
    ''' </summary>
    Private Structure IDW
        Dim index As Integer
        Dim distance As Double
        Dim zvalue As Double
    End Structure

    ''' <summary>
    ''' Copies the first shape of layer handle 0 into a new polygon shapefile through its serialized
    ''' string, selects the shapes of layer handle 1 that lie within it, and shows field 1 for each
    ''' hit.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs)
        Dim shp As Shapefile = AxMap1.Shapefile(0)
        Dim txt As String
        txt = shp.Shape(0).SerializeToString


        Dim shapeBuffer = New Shape()
        Dim shpFile = New Shapefile()
        ' An empty file name keeps the new shapefile in memory only.
        Dim success As Boolean = shpFile.CreateNewWithShapeID("", ShpfileType.SHP_POLYGON)

        shpFile.StartEditingShapes(True)

        shapeBuffer.CreateFromString(txt)
        shpFile.EditAddShape(shapeBuffer)

        shpFile.StopEditingShapes(True, True)

        Dim shpNamiereni As Shapefile = AxMap1.Shapefile(1)
        Dim result As Object = Nothing

        shpNamiereni.SelectByShapefile(shpFile, tkSpatialRelation.srWithin, False, result)

        ' SelectByShapefile returns the matching indices through the ByRef result; if that is not
        ' an Integer array, TryCast gives Nothing and the handler returns.
        Dim shapeIndices As Integer() = TryCast(result, Integer())

        If shapeIndices Is Nothing Then
            Return
        End If

        shpNamiereni.ShapeSelected(0) = True

        For i As Integer = 0 To shapeIndices.Length - 1
            MsgBox((shpNamiereni.CellValue(1, shapeIndices(i))).ToString)
        Next
    End Sub

    Private Sub TestToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim fm As New FileManager
        Dim sprava As Object
        sprava = fm.Open("cosi")

    End Sub

    ''' <summary>
    ''' Builds a position, name and handle text for each layer before and after SortLayersByType;
    ''' sZprava is overwritten on each pass.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Dim sZprava As String
        Dim iHandle As Integer
        For i As Integer = 0 To AxMap1.NumLayers - 1
            iHandle = AxMap1.LayerHandle(i)
            sZprava = "Position: " & AxMap1.LayerPosition(iHandle) & vbNewLine & "Layer name: " & AxMap1.LayerName(iHandle) & vbNewLine & "Layer handle: " & iHandle
        Next

        SortLayersByType()
        For i As Integer = 0 To AxMap1.NumLayers - 1
            Dim iHandle1 As Integer
            iHandle1 = AxMap1.LayerHandle(i)
            sZprava = "Position: " & AxMap1.LayerPosition(iHandle1) & vbNewLine & "Layer name: " & AxMap1.LayerName(iHandle1) & vbNewLine & "Layer handle: " & iHandle1
        Next

    End Sub
    ''' <summary>
    ''' Passes j = 0, 1 and 2 move point, polyline and polygon layers to the bottom in turn, so
    ''' later groups end up beneath earlier ones and layers that are not shapefiles stay on top.
    ''' Example, bottom to top [image, polygon P, point Q, line L]: pass 0 gives [Q, image, P, L],
    ''' pass 1 gives [L, Q, image, P], pass 2 gives [P, L, Q, image]. Passes 3 to 5 match nothing.
    ''' </summary>
    Public Sub SortLayersByType()
        For j As Integer = 0 To 5
            ' Handles are collected before anything moves, because moving a layer changes which
            ' handle each position index returns.
            Dim [handles] As List(Of Integer) = New List(Of Integer)()
            For i As Integer = 0 To AxMap1.NumLayers - 1
                Dim h As Integer = AxMap1.LayerHandle(i)
                Dim sf As Shapefile = AxMap1.Shapefile(h)
                If Not sf Is Nothing Then
                    If (j = 0 AndAlso sf.ShapefileType = ShpfileType.SHP_POINT) Then
                        [handles].Add(h)
                    End If
                    If (j = 1 AndAlso sf.ShapefileType = ShpfileType.SHP_POLYLINE) Then
                        [handles].Add(h)
                    End If
                    If (j = 2 AndAlso sf.ShapefileType = ShpfileType.SHP_POLYGON) Then
                        [handles].Add(h)
                    End If
                End If
            Next

            ' Redraw is locked while layers move, and the Finally block unlocks it even if a move
            ' throws.
            AxMap1.LockWindow(tkLockMode.lmLock)
            Try
                For Each handle As Integer In [handles]
                    ' Relocate layer
                    Dim pos As Integer = AxMap1.LayerPosition(handle)
                    ' MoveLayerBottom takes a position, so it is looked up from the handle each
                    ' time; earlier moves shift positions. Within one group, each layer goes
                    ' beneath the one moved before it, which reverses their order.
                    AxMap1.MoveLayerBottom(pos)
                Next
            Finally
                AxMap1.LockWindow(tkLockMode.lmUnlock)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Reads every row of the sheet named objekty through the ACE OLE DB provider, with the first
    ''' row as column names, and shows the table in a modal window. Fill opens and closes the
    ''' connection itself.
    ''' </summary>
    Public Sub OpenXLSX()
        OpenFileDialog1.Filter = "Excel files (*.xlsx)|*.xlsx"
        OpenFileDialog1.FileName = ""


        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim TestString As String = OpenFileDialog1.FileName
            Dim MyConn As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & TestString & ";Extended Properties=""Excel 12.0 Xml;HDR=YES"";")
            Dim MyADA As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("SELECT * FROM [objekty$];", MyConn)
            Dim MyDT As New DataTable
            MyDT.Clear()
            MyADA.Fill(MyDT)
            Dim fj As New fViewTable_mini(MyDT)
            fj.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Uses the grid's stored color scheme or generates a SummerMountains gradient, renders the
    ''' grid to an image and adds it as a visible layer. The grid is closed after the image exists;
    ''' Utils only formats the error text.
    ''' </summary>
    Public Sub OpenGrid(ByVal sfile As String)
        Dim u As New Utils
        Dim grid As New Grid
        Dim success As Boolean = grid.Open(sfile)

        If success Then
            ' Create colorscheme and image based on it - you can skip colors if you need only grid data
            Dim nowColors As GridColorScheme = grid.RetrieveOrGenerateColorScheme(tkGridSchemeRetrieval.gsrAuto, tkGridSchemeGeneration.gsgGradient, PredefinedColorScheme.SummerMountains)
            Dim img As Image = grid.OpenAsImage(nowColors)
            If Not img Is Nothing Then
                Dim id As Integer = AxMap1.AddLayer(img, True)
            Else
                MessageBox.Show("Failed to create image representation for the grid: " & u.ErrorMsgFromObject(grid))
            End If
            grid.Close()
        Else
            MessageBox.Show("Failed to open grid: " & u.ErrorMsgFromObject(grid))
        End If
    End Sub
    ''' <summary>
    ''' Interpolates a 100 by 100 grid over the extent of a point shapefile. Each cell value is an
    ''' inverse-square-distance weighted mean of the z field over all points. The result is saved to
    ''' a time-stamped .tif in the temp folder and added to the map as an image. Only point
    ''' shapefiles with a double z field get past the checks.
    ''' </summary>
    Private Sub MakeGrid(ByVal sInpFile As String, ByVal sZField As String)
        Dim shp As New Shapefile
        If Not shp.Open(sInpFile) Then
            MessageBox.Show("Failed to open shapefile: " & shp.ErrorMsg(shp.LastErrorCode))
        Else
            If Not shp.ShapefileType = ShpfileType.SHP_POINT Then
                MessageBox.Show("Není bodový!")
            Else
                If Not shp.FieldByName(sZField).Type = FieldType.DOUBLE_FIELD Then
                    MessageBox.Show("Není double!")
                Else

                    Dim xMin As Double
                    Dim xMax As Double
                    Dim yMin As Double
                    Dim yMax As Double

                    ' These are cell counts, not sizes. For an extent from longitude 14.0 to 16.0,
                    ' dX = 2.0 / 100 = 0.02 degrees.
                    Dim dx As Integer = 100
                    Dim dy As Integer = 100

                    xMin = shp.Extents.xMin
                    yMin = shp.Extents.yMin
                    xMax = shp.Extents.xMax
                    yMax = shp.Extents.yMax

                    Dim header As GridHeader = New GridHeader()
                    header.NumberCols = dx
                    header.NumberRows = dy
                    header.dX = (xMax - xMin) / dx
                    header.dY = (yMax - yMin) / dy
                    ' The lower-left cell centre is placed on the extent corner.
                    header.XllCenter = xMin
                    header.YllCenter = yMin
                    ' The grid is declared as WGS84 longitude and latitude, which matches
                    ' GetDistance taking degrees.
                    header.Projection = "+proj=longlat +ellps=WGS84 +datum=WGS84 +no_defs"

                    Dim grid As Grid = New Grid()
                    ' No-data value 0, held in memory, and the file format chosen from the .tif
                    ' extension.
                    grid.CreateNew(System.IO.Path.Combine(System.IO.Path.GetTempPath(), "test_" & Now.ToString("yyyy_MM_dd_HH_mm_ss") & ".tif"), header, GridDataType.DoubleDataType, 0, True, GridFileType.UseExtension)

                    Dim index As Integer = shp.FieldIndexByName(sZField)
                    For i As Integer = 0 To dx - 1
                        For j As Integer = 0 To dy - 1
                            Dim aIDW As New List(Of IDW)
                            ' Every point is measured against every cell, so the work is 10,000
                            ' cells times the number of points.
                            For k As Integer = 0 To shp.NumShapes - 1
                                Dim idw1 As IDW
                                idw1.index = k
                                ' The cell x is xMin + i * dX and the cell y is yMax - (j + 1) * dY, so
                                ' row j counts down from the top. Min and max only order the
                                ' arguments. Haversine squares the half-differences, so the order
                                ' does not change the result.
                                idw1.distance = Math.Abs(GetDistance(Math.Min(shp.Shape(k).Center.x, (xMax - xMin) / dx * i + xMin), Math.Max(shp.Shape(k).Center.x, (xMax - xMin) / dx * i + xMin), Math.Min(shp.Shape(k).Center.y, yMax - (yMax - yMin) / dy * (j + 1)), Math.Max(shp.Shape(k).Center.y, yMax - (yMax - yMin) / dy * (j + 1))))
                                idw1.zvalue = CDbl(shp.CellValue(index, k))
                                aIDW.Add(idw1)
                            Next
                            ' The sort does not change the result, because the loop below uses all
                            ' points.
                            aIDW = aIDW.OrderBy(Function(x) x.distance).ToList()
                            Dim dbTop As Double = 0
                            Dim dbDown As Double = 0
                            For k As Integer = 0 To shp.NumShapes - 1
                                ' The weight is 1 / d², with d² floored at 1e-8, so a point lying
                                ' on the cell gets weight 1e8 and dominates without a division by
                                ' zero. Example: z = 10 at 100 m and z = 20 at 200 m give weights
                                ' 1e-4 and 2.5e-5, and (1e-3 + 5e-4) / 1.25e-4 = 12.
                                Dim dbWeigth1 As Double = Math.Pow(aIDW(k).distance, 2)
                                If dbWeigth1 < 0.00000001 Then
                                    dbWeigth1 = 0.00000001
                                End If
                                Dim dbWeigth As Double = 1 / dbWeigth1
                                dbTop = dbTop + aIDW(k).zvalue * dbWeigth
                                dbDown = dbDown + dbWeigth
                            Next
                            ' Column i and row j. With no shapes, both sums stay 0 and the cell
                            ' becomes NaN.
                            grid.Value(i, j) = dbTop / dbDown
                        Next
                    Next
                    ' Nothing as the name writes the grid to the file given in CreateNew.
                    grid.Save(Nothing)

                    Dim u1 As New Utils
                    Dim colors1 As GridColorScheme
                    colors1 = grid.RetrieveOrGenerateColorScheme(tkGridSchemeRetrieval.gsrAuto, tkGridSchemeGeneration.gsgGradient, PredefinedColorScheme.SummerMountains)
                    Dim img As Image
                    img = grid.OpenAsImage(colors1, tkGridProxyMode.gpmAuto, Nothing)
                    If Not img Is Nothing Then
                        img.SetProjection("+proj=longlat +ellps=WGS84 +datum=WGS84 +no_defs")
                        Dim id As Integer = AxMap1.AddLayer(img, True)
                    Else
                        MessageBox.Show("Failed to create image representation for the grid: " & u1.ErrorMsgFromObject(grid))
                    End If
                    grid.Close()
                End If
            End If
        End If
        ' Reached on every path, including the failed checks.
        shp.Close()
    End Sub
    ''' <summary>
    ''' Splitting "2" on "|" gives one item, so the message shows "2".
    ''' </summary>
    Private Sub tsmiTest_Click(sender As Object, e As EventArgs) Handles tsmiTest.Click
        Dim sLIST As String = "2"
        Dim list As List(Of String) = New List(Of String)()
        list = sLIST.Split(New Char() {"|"c}).ToList


        MsgBox(String.Join("|", list))
    End Sub
    ''' <summary>
    ''' Haversine great-circle distance in meters on a sphere with radius 6,371,000 m. X arguments
    ''' are longitudes and Y arguments are latitudes, in degrees. Example: two points on the equator
    ''' 1 degree apart give c = π / 180 and d ≈ 111,195 m.
    ''' </summary>
    Private Function GetDistance(Xmin As Double, Xmax As Double, Ymin As Double, Ymax As Double) As Double
        Dim R As Integer = 6371000
        Dim dLat As Double = ToRadians(Ymax - Ymin)
        Dim dLon As Double = ToRadians(Xmax - Xmin)
        Dim lat1 As Double = ToRadians(Ymin)
        Dim lat2 As Double = ToRadians(Ymax)

        Dim a As Double = Math.Sin(dLat / 2) * Math.Sin(dLat / 2) + Math.Sin(dLon / 2) * Math.Sin(dLon / 2) * Math.Cos(lat1) * Math.Cos(lat2)
        Dim c As Double = 2 * Math.Atan2(Math.Sqrt(a), Math.Sqrt(1 - a))
        Dim d As Double = R * c
        Return d 'in meters
    End Function
    Private Function ToRadians(ByVal angle As Double) As Double
        Return angle * Math.PI / 180.0
    End Function

    ''' <summary>
    ''' Builds a one-row, one-column table whose caption differs from its column name.
    ''' </summary>
    Private Sub TableSelectLike()
        Dim dt As New DataTable
        Dim dc As DataColumn

        dc = New DataColumn
        dc.ColumnName = "BlaBla"
        dc.Caption = "BlaBla (mg/l)"
        dc.DataType = Type.GetType("System.String")
        dt.Columns.Add(dc)

        Dim row As DataRow = dt.NewRow
        row("BlaBla") = "TCE"
        dt.Rows.Add(row)

        Dim sCaption As String = "TCE (ng/l)"
    End Sub

    ''' <summary>
    ''' Runs the SQL script read from a file relative to the working directory on the shared conn.
    ''' The "$$" delimiter keeps statements that contain semicolons, such as routine bodies, from
    ''' being split.
    ''' </summary>
    Private Sub InsertSQL()
        Dim sqlf As String = System.IO.File.ReadAllText("scriptfilename.sql")
        Dim script As New MySql.Data.MySqlClient.MySqlScript(conn)

        script.Query = sqlf.TrimEnd()
        script.Delimiter = "$$"
        script.Execute()
    End Sub
    ''' <summary>
    ''' Returns the remote path on success or "error". The While loop runs once, and Exit While
    ''' serves as a break out of the conflict branch. For ftp the path is a full URL starting with
    ''' sFTPLinq; for sftp it is rooted at "/" and gets "/" &amp; sFTPSubDir in front when used.
    ''' </summary>
    Private Function UploadFile(ByVal filename As String, ByVal iOID As Integer) As String
        Dim sRet As String
        Dim swFile As String = System.IO.Path.GetFileName(filename)
        Dim sFileNameOnly As String = System.IO.Path.GetFileNameWithoutExtension(filename)
        Dim sFileUrl As String = If(sFTPType.ToLower = "ftp", sFTPLinq, "/") & GetActualFTPFolderName("Dokumenty") & "/" & swFile
        Dim bCont As Boolean = True
        While bCont = True
            Try
                Dim swFileExist As Boolean = CheckIfFtpFileExists(sFileUrl)
                If swFileExist = True Then
                    ' The view is per user, and LIKE '%' plus the file name matches any stored
                    ' value that ends with that name.
                    Dim sq = "SELECT * FROM vSampleGeolDok_" & UserName & " WHERE Value like @value;"
                    Dim adap As MySqlDataAdapter
                    adap = New MySqlDataAdapter(sq, conn)
                    adap.SelectCommand.Parameters.AddWithValue("@value", "%" & swFile)
                    Dim dt As New DataTable
                    dt.Clear()
                    adap.Fill(dt)
                    If dt.Rows.Count = 0 Then
                        '--DB neodkazuje, je to spravny soubor
                        DeleteFile(sFileUrl)
                    Else
                        ' An existing file is replaced only when no record refers to it, or when
                        ' exactly one does and it is the record being edited. Otherwise the user
                        ' is warned and nothing is uploaded. DeleteFile's result is not checked,
                        ' and the upload below runs regardless.
                        If dt.Rows.Count = 1 And iOID = dt.Rows(0).Item("OID") Then
                            '--editace schranky, je to spravny soubor
                            DeleteFile(sFileUrl)
                        Else
                            MsgBox(LocRM.GetString("sLbl53_fGTMGeolDok") & " '" & swFile & "' " & LocRM.GetString("sMsg4_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            sRet = "error"
                            Exit While
                        End If
                    End If
                End If
                If sFTPType.ToLower = "ftp" Then
                Dim reqFTP As FtpWebRequest
                reqFTP = WebRequest.Create(sFileUrl)
                reqFTP.Method = WebRequestMethods.Ftp.UploadFile
                reqFTP.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                reqFTP.UsePassive = True
                ' The whole file is read into memory so ContentLength can be set before the
                ' request stream is opened.
                Dim fileContents As Byte() = System.IO.File.ReadAllBytes(filename)
                reqFTP.ContentLength = fileContents.Length
                Using rs As Stream = reqFTP.GetRequestStream()
                    rs.Write(fileContents, 0, fileContents.Length)
                End Using
                Using response As FtpWebResponse = reqFTP.GetResponse()
                    Console.WriteLine("Upload File Complete, status {0}", response.StatusDescription)
                End Using
                reqFTP.Abort()
                Else
                    Using sftp = New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                        sftp.Connect()
                        Using fs As Stream = System.IO.File.OpenRead(filename)
                            ' The third argument allows an existing remote file to be overwritten.
                            sftp.UploadFile(fs, "/" & sFTPSubDir & sFileUrl, True)
                        End Using
                        sftp.Disconnect()
                    End Using
                End If
                sRet = sFileUrl
            Catch ex As Exception
                sRet = "error"
            End Try
            Exit While
        End While
        Return sRet
    End Function
    ''' <summary>
    ''' Returns False for the "error" marker that UploadFile returns. Over ftp, the file counts as
    ''' missing only when a size request fails with status 550 (file unavailable); success, a
    ''' failure with no response, or any other status all count as present. Over sftp, the parent
    ''' directory is listed and the names are compared.
    ''' </summary>
    Public Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        Dim bret As Boolean
        If Not fileUri = "error" Then
            If sFTPType.ToLower = "ftp" Then
                Dim reqFTPSize As FtpWebRequest
                reqFTPSize = CType(FtpWebRequest.Create(fileUri), FtpWebRequest)
                reqFTPSize.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                reqFTPSize.Method = WebRequestMethods.Ftp.GetFileSize
                reqFTPSize.UsePassive = True
                Try
                    Dim response As FtpWebResponse
                    response = reqFTPSize.GetResponse
                    response.Close()
                    response.Dispose()
                    reqFTPSize.Abort()
                Catch ex As WebException
                    Dim response As FtpWebResponse
                    response = ex.Response
                    If response Is Nothing Then
                        reqFTPSize.Abort()
                        Return True
                    End If
                    If (FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode) Then
                        'Does not exist
                        response.Close()
                        response.Dispose()
                        reqFTPSize.Abort() 'nemelo by byt potreba
                        CheckIfFtpFileExists = False
                        Exit Function
                    End If
                    response.Close()
                    response.Dispose()
                    reqFTPSize.Abort()
                End Try
                bret = True
            Else
                '--sftp
                Using sftp = New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    sftp.Connect()
                    ' GetDirectoryName turns forward slashes into backslashes on Windows, so they
                    ' are changed back. For example, "/x/a.pdf" gives "\x", then "/x", and the
                    ' listing is of "/" & sFTPSubDir & "/x".
                    Dim files = sftp.ListDirectory("/" & sFTPSubDir & System.IO.Path.GetDirectoryName(fileUri).Replace("\", "/"))
                    Dim fileList = files.Cast(Of SftpFile)().ToList()
                    Dim tries = New List(Of String)()
                    For Each file In fileList
                        tries.Add(file.Name)
                    Next
                    sftp.Disconnect()
                    tries = tries.Distinct.ToList '--musi tu byt, protoze nekdy to kriple vrací dvakrat 1 soubor
                    If tries.Contains(System.IO.Path.GetFileName(fileUri)) Then
                        bret = True
                    Else
                        bret = False
                    End If
                End Using
            End If
        Else
            bret = False
        End If
        Return bret
    End Function
    ''' <summary>
    ''' Returns "ok" or "error". On failure it shows fErrorMessage with the file, the selected area,
    ''' the user, machine details and the program version as context.
    ''' </summary>
    Private Function DeleteFile(ByVal fileuri As String) As String
        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = DirectCast(FtpWebRequest.Create(fileuri), FtpWebRequest)
            Try
                request.Method = WebRequestMethods.Ftp.DeleteFile
                request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                request.UsePassive = True
                Dim response As FtpWebResponse
                response = request.GetResponse
                response.Close()
                response.Dispose()
                request.Abort()
                Return "ok"
            Catch ex As Exception
                Dim f As New VersionHelper
                Dim today As String = "Class: fMap; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & tsComboArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & f.GetCurrentVersion
                Using fom As New fErrorMessage(ex.Message, ex.ToString, today)
                    fom.ShowDialog()
                End Using
                request.Abort()
                Return "error"
            End Try
        Else
            Try
                Using sftp = New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    sftp.Connect()
                    ' Uses the same "/" & sFTPSubDir prefix as the sftp upload, so it removes the
                    ' same path that UploadFile writes.
                    sftp.DeleteFile("/" & sFTPSubDir & fileuri)
                    sftp.Disconnect()
                End Using
                Return "ok"
            Catch ex As Exception
                Dim f As New VersionHelper
                Dim today As String = "Class: fMap; Sub: DeleteFile, FileUri: " & fileuri & ", Area: " & tsComboArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & f.GetCurrentVersion
                Using fom As New fErrorMessage(ex.Message, ex.ToString, today)
                    fom.ShowDialog()
                End Using
                Return "error"
            End Try
        End If
    End Function
End Class

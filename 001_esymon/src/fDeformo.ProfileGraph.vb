' Draws displacement-versus-length profile curves from a DataTable into a ZedGraph pane, and
' handles the pane's context-menu actions plus the file grid and file downloads of the form's
' image tab. DrawProfileGraph_horizontal turns each data column into a curve and makes the Y range
' symmetric about zero. It then asks CalculateMajorStep and CalculateMinorStep for tick spacing
' based on the leading digit of that range's maximum. SetGraphColor builds a throwaway dialog
' whose buttons hold the chosen colours until OK copies them back, and ClickHandler fills those
' buttons. DownloadFile first frees or picks a local file name, then fetches over plain FTP or
' SFTP depending on sFTPType, using IsFileLocked to separate locked-file errors from other
' failures.
Imports MySql.Data.MySqlClient
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports System.Drawing.Imaging
Imports ZedGraph
Imports Renci.SshNet
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text


Partial Public Class fDeformo
    Inherits System.Windows.Forms.Form


#Region "ZedGraph"

    ''' <summary>
    ''' Column 0 of dt holds the X values (length in m) and every further column becomes one curve
    ''' named after its column header. LocDepth keeps its default of -999 unless a positive depth is
    ''' passed, and that depth then caps the X axis instead of dDepth.
    ''' </summary>
    Private Sub DrawProfileGraph_horizontal(ByVal zgc As ZedGraphControl, ByVal dt As DataTable, ByVal sBHname As String, Optional LocDepth As Double = -999)
        Dim myPane As GraphPane = zgc.GraphPane
        Dim LineCounter As Integer = 0
        Dim myColor As New Color
        Dim xSymbol As ZedGraph.SymbolType
        ' New empty axes replace whatever axes the pane already had, so styling left over from an
        ' earlier graph does not carry into this one.
        Dim ext_YAxis As YAxis = New YAxis
        Dim ext_Y2Axis As Y2Axis = New Y2Axis

        myPane.CurveList.Clear()
        zgc.ZoomOutAll(myPane)
        myPane.Title.Text = sBHname
        myPane.IsFontsScaled = False

        myPane.XAxis.Title.Text = LocRM.GetString("Length") & " (m)"

        Try
            ' The lists are cleared before adding so the pane ends up with exactly one Y axis and
            ' one Y2 axis.
            myPane.YAxisList.Clear()
            myPane.Y2AxisList.Clear()

            myPane.YAxisList.Add(ext_YAxis)
            myPane.Y2AxisList.Add(ext_Y2Axis)

            zgc.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Gathers every non-null Y value of every column, which later sets the shared Y range for
        ' all curves.
        Dim vMyValue As New List(Of Double)
        Dim dMin As Double
        Dim dMax As Double

        For i = 1 To dt.Columns.Count - 1 'first column is X axis
            Select Case True
                ' Each block of 21 curves gets its own symbol shape. In every block the colour
                ' index restarts at 0, so a colour repeats only with a different symbol.
                ' Past the listed blocks every curve is a red diamond.
                Case LineCounter <= 20
                    ' Each block uses palette indexes 0 to 20. For example, the 30th curve has
                    ' LineCounter 29, so it falls in the second block and gets palette entry 8
                    ' with a diamond symbol.
                    myColor = PublicSubsFcsVars.myColor(LineCounter)
                    xSymbol = SymbolType.Square
                    Exit Select
                Case LineCounter > 20 And LineCounter <= 41
                    myColor = PublicSubsFcsVars.myColor(LineCounter - 21)
                    xSymbol = SymbolType.Diamond
                    Exit Select
                Case LineCounter > 41 And LineCounter <= 62
                    myColor = PublicSubsFcsVars.myColor(LineCounter - 42)
                    xSymbol = SymbolType.Triangle
                    Exit Select
                Case LineCounter > 62 And LineCounter <= 83
                    myColor = PublicSubsFcsVars.myColor(LineCounter - 63)
                    xSymbol = SymbolType.Circle
                    Exit Select
                Case LineCounter > 83 And LineCounter <= 104
                    myColor = PublicSubsFcsVars.myColor(LineCounter - 84)
                    xSymbol = SymbolType.XCross
                    Exit Select
                Case LineCounter > 104 And LineCounter <= 125
                    myColor = PublicSubsFcsVars.myColor(LineCounter - 105)
                    xSymbol = SymbolType.Plus
                    Exit Select
                Case LineCounter > 125 And LineCounter <= 146
                    myColor = PublicSubsFcsVars.myColor(LineCounter - 126)
                    xSymbol = SymbolType.Star
                    Exit Select
                Case LineCounter > 146 And LineCounter <= 167
                    myColor = PublicSubsFcsVars.myColor(LineCounter - 147)
                    xSymbol = SymbolType.TriangleDown
                    Exit Select
                Case LineCounter > 167 And LineCounter <= 188
                    myColor = PublicSubsFcsVars.myColor(LineCounter - 168)
                    xSymbol = SymbolType.HDash
                    Exit Select
                Case LineCounter > 188 And LineCounter <= 209
                    myColor = PublicSubsFcsVars.myColor(LineCounter - 189)
                    xSymbol = SymbolType.VDash
                    Exit Select
                Case Else
                    myColor = Color.Red
                    xSymbol = SymbolType.Diamond
                    Exit Select
            End Select
            LineCounter += 1
            Dim myList As New PointPairList
            Dim myPPair As New PointPair
            Dim myCol As Integer = i
            Dim bRowDbl As Boolean = True

            For rowi = 0 To dt.Rows.Count - 1
                ' Double.MaxValue is ZedGraph's missing-value marker, so a null cell leaves a gap
                ' in the curve instead of plotting a point.
                If IsDBNull(dt.Rows(rowi)(0)) Then
                    myPPair.X = Double.MaxValue
                Else
                    myPPair.X = CDbl(dt.Rows(rowi)(0))
                End If
                If IsDBNull(dt.Rows(rowi)(myCol)) Then
                    myPPair.Y = Double.MaxValue
                Else
                    myPPair.Y = CDbl(dt.Rows(rowi)(myCol))
                    ' Only real values feed the range calculation, so gaps never stretch the axis.
                    vMyValue.Add(CDbl(dt.Rows(rowi)(myCol)))
                End If
                myList.Add(myPPair)
            Next
            'Draw a curve
            Dim curvei As LineItem = myPane.AddCurve(dt.Columns(i).ColumnName, myList, myColor, xSymbol)
            With curvei
                .Tag = dt.Columns(i).ColumnName
                .Symbol.Type = xSymbol
                ' The white fill makes symbols hollow, showing only a border in the curve colour.
                .Symbol.Fill = New Fill(Color.White)
            End With
            Try
                curvei.Line.Color = myColor
                curvei.Symbol.Border.Color = myColor
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


            curvei.Line.Width = 1
            curvei.Symbol.Size = 4
            curvei.Symbol.Border.Width = 1
        Next

        myPane.XAxis.Type = ZedGraph.AxisType.Linear
        myPane.XAxis.Scale.MajorStepAuto = True
        myPane.XAxis.Scale.MinorStepAuto = True
        myPane.XAxis.Scale.IsVisible = True
        myPane.XAxis.Scale.FontSpec.Angle = 30

        myPane.XAxis.MajorGrid.IsVisible = True
        myPane.XAxis.MajorGrid.IsZeroLine = True

        Dim foundRows() As DataRow
        ' The Y axis title is taken from the parameter row whose Uni_name is 'displacement', so
        ' dtParameters must contain at least one such row.
        foundRows = dtParameters.Select("Uni_name = 'displacement'")
        myPane.YAxis.Title.Text = foundRows(0)("Param_name") & " (mm)"
        myPane.YAxis.MajorTic.IsOpposite = False
        myPane.YAxis.MinorTic.IsOpposite = False
        myPane.YAxis.Scale.IsReverse = False
        myPane.YAxis.MajorGrid.IsZeroLine = True
        myPane.YAxis.MajorGrid.IsVisible = True
        myPane.YAxis.Scale.Align = ZedGraph.AlignP.Inside
        ' Auto scaling runs first, and the lines below then overwrite Min, Max and the steps by
        ' hand.
        zgc.AxisChange()

        ' If every value is zero, the axis gets a range of -1 to 1 so it still has a non-zero
        ' span.
        If vMyValue.Min = 0.0 And vMyValue.Max = 0.0 Then
            myPane.YAxis.Scale.Min = -1.0
            myPane.YAxis.Scale.Max = 1.0
        Else

            ' Rounds outward to whole millimetres, e.g. values from -0.3 to 2.4 give -1 to 3.
            myPane.YAxis.Scale.Min = Math.Floor(vMyValue.Min)
            myPane.YAxis.Scale.Max = Math.Ceiling(vMyValue.Max)
        End If

        dMin = myPane.YAxis.Scale.Min
        dMax = myPane.YAxis.Scale.Max
        ' Mirrors the larger magnitude so zero sits in the middle, e.g. -1..3 becomes -3..3 and
        ' -5..2 becomes -5..5. When both ends already have equal magnitude, the range stays as it
        ' is.
        If Math.Abs(dMin) > Math.Abs(dMax) Then
            myPane.YAxis.Scale.Min = dMin
            myPane.YAxis.Scale.Max = Math.Abs(dMin)
        ElseIf Math.Abs(dMin) < Math.Abs(dMax) Then
            myPane.YAxis.Scale.Min = -1 * dMax
            myPane.YAxis.Scale.Max = dMax
        End If

        ' A maximum of zero would give Log10(0) in the step helpers, so that case uses fixed steps
        ' instead.
        If myPane.YAxis.Scale.Max = 0.0# Then
            myPane.YAxis.Scale.MinorStep = 1.0#
            myPane.YAxis.Scale.MajorStep = 0.1#
            myPane.YAxis.Scale.MinorStepAuto = True
            myPane.YAxis.Scale.MajorStepAuto = True
        Else
            ' After symmetrizing, Max is positive here. For example, Max 3 gives a major step of 1
            ' and a minor step of 0.2.
            myPane.YAxis.Scale.MinorStep = CalculateMinorStep(myPane.YAxis.Scale.Max())
            myPane.YAxis.Scale.MajorStep = CalculateMajorStep(myPane.YAxis.Scale.Max())
        End If
        myPane.YAxis.Scale.MinorStepAuto = False
        myPane.YAxis.Scale.MajorStepAuto = False


        ' Ranges with a maximum strictly between 1 and 10 show one decimal on their tick labels.
        ' Other ranges are left to ZedGraph's automatic format.
        If myPane.YAxis.Scale.Max > 1 And myPane.YAxis.Scale.Max < 10 Then
            myPane.YAxis.Scale.Format = "f1"
            myPane.YAxis.Scale.FormatAuto = False
        Else
            myPane.YAxis.Scale.FormatAuto = True
        End If

        myPane.XAxis.Scale.Min = 0.0
        ' The X axis always starts at 0. It ends at the caller's depth when that is positive, and
        ' at dDepth otherwise.
        If LocDepth > 0 Then myPane.XAxis.Scale.Max = LocDepth Else myPane.XAxis.Scale.Max = dDepth

        zgc.Invalidate()

        zgc.IsShowPointValues = True
        zgc.PointDateFormat = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern

    End Sub

    ''' <summary>
    ''' Scales dValue by a power of ten so its leading part is a small whole number, then picks the
    ''' step from that number. Example: for 25, Log10 is 1.398, so iExp becomes -1 and iValue is
    ''' Ceiling(2.5) = 3. iExp then flips to 1, giving a step of 10. For 0.5, iExp is 1 and iValue
    ''' is 5, which gives a step of 0.1.
    ''' </summary>
    Private Function CalculateMajorStep(ByVal dValue As Double) As Double
        Dim dStep As Double
        Dim iExp As Integer
        Dim iValue As Double

        'find exponent for this minimal value 
        iExp = Math.Floor(Math.Abs(Math.Log10(dValue)))
        If dValue < 1 Then
            iExp = Math.Ceiling(Math.Abs(Math.Log10(dValue)))
        End If
        ' Above 1 the exponent is made negative so multiplying by 10^iExp shrinks the value. Below
        ' 1 it stays positive so the value grows.
        If Math.Log10(dValue) > 0 Then iExp = iExp * -1 'is positive number

        'determine integer part of number
        iValue = Math.Ceiling((10 ^ iExp) * dValue)
        ' The sign flips back so 10^iExp restores the original magnitude for the step.
        iExp = iExp * -1

        'calculate majorstep based on integer part of the number
        Select Case iValue
            Case 1
                dStep = (10 ^ iExp) * 0.2
            Case 2
                dStep = (10 ^ iExp) * 0.5
            Case 3, 4, 5, 7
                dStep = (10 ^ iExp) * 1D
            Case 6, 8
                dStep = (10 ^ iExp) * 2D
            ' Leading parts of 9 or 10 fall here. For example, exactly 10 scales to 1, but 95
            ' scales to Ceiling(9.5) = 10, giving a step of 30.
            Case Else
                dStep = (10 ^ iExp) * 3D
        End Select

        Return dStep
    End Function

    ''' <summary>
    ''' Uses the same exponent logic as CalculateMajorStep, so for the same value the minor step is
    ''' three to five times smaller than the major step. For example, 25 gives a minor step of 2
    ''' against a major step of 10.
    ''' </summary>
    Private Function CalculateMinorStep(ByVal dValue As Double) As Double
        Dim dStep As Double
        Dim iExp As Integer
        Dim iValue As Double

        'find exponent for this minimal value 
        iExp = Math.Floor(Math.Abs(Math.Log10(dValue)))
        If dValue < 1 Then
            iExp = Math.Ceiling(Math.Abs(Math.Log10(dValue)))
        End If
        If Math.Log10(dValue) > 0 Then iExp = iExp * -1 'is positive number

        'determine integer part of number
        iValue = Math.Ceiling((10 ^ iExp) * dValue)
        iExp = iExp * -1

        'calculate minorstep based on integer part of the number
        Select Case iValue
            Case 1
                dStep = (10 ^ iExp) * 0.05
            Case 2
                dStep = (10 ^ iExp) * 0.1
            Case 3, 4, 5, 7
                dStep = (10 ^ iExp) * 0.2
            Case 6, 8
                dStep = (10 ^ iExp) * 0.5
            Case Else
                dStep = (10 ^ iExp) * 1D
        End Select

        Return dStep
    End Function

    ''' <summary>
    ''' Fills the form's client area, leaving a 10-pixel margin on every side.
    ''' </summary>
    Private Sub SetSize(ByVal zgc As ZedGraphControl)
        Dim Location As New Point(10, 10)
        zgc.Location = Location
        Dim Size As New Size(Me.ClientRectangle.Width - 20, Me.ClientRectangle.Height - 20)
        zgc.Size = Size
    End Sub

    ''' <summary>
    ''' The InputBox text is converted implicitly to Double. Non-numeric text or Cancel throws, the
    ''' exception is swallowed, and the scale stays unchanged. Otherwise the X axis becomes
    ''' symmetric, e.g. input -40 gives -40 to 40.
    ''' </summary>
    Protected Sub SetRangeZedGraphControl(ByVal sender As Object, ByVal e As EventArgs)
        Dim dRange As Double
        Dim myPane As GraphPane = zgProfile.GraphPane
        Try
            dRange = InputBox("Set new range (abs. value): ", "ZedGraphControl")

            myPane.XAxis.Scale.Min = -1 * Math.Abs(dRange)
            myPane.XAxis.Scale.Max = Math.Abs(dRange)
        Catch ex As Exception
        End Try
        zgProfile.Refresh()

    End Sub


    Protected Sub SetGraphColor(ByVal sender As Object, ByVal e As EventArgs)
        ' Works only when the menu item sits directly in a ContextMenuStrip opened on a
        ' ZedGraphControl. SourceControl is the graph that was right-clicked, so one handler
        ' serves several graphs.
        Dim zgcTOP As ZedGraphControl = DirectCast(DirectCast(DirectCast(sender, System.Windows.Forms.ToolStripMenuItem).GetCurrentParent(), System.Windows.Forms.ContextMenuStrip).SourceControl, ZedGraphControl)
        Dim fColor As New Form
        Dim diaColor As New ColorDialog()
        Dim mycw As Integer = 100


        ' Rows are 25 pixels apart. Labels sit 4 pixels lower than their buttons so the text lines
        ' up, e.g. row 2 has its button at 55 and its label at 59.
        Dim lTop = 5
        Dim lLabelTop = 9

        For i = 0 To zgcTOP.GraphPane.CurveList.Count - 1
            Dim bt As New Button
            bt.BackColor = zgcTOP.GraphPane.CurveList(i).Color
            bt.Top = lTop
            bt.Left = 10
            ' The "graf" tag marks curve buttons for both ClickHandler and the OK loop. The
            ' button's Name holds the curve index as text, which links the button back to its
            ' curve.
            bt.Tag = "graf"
            bt.Name = i
            AddHandler bt.Click, AddressOf ClickHandler
            fColor.Controls.Add(bt)

            Dim lab As New System.Windows.Forms.Label
            lab.Text = zgcTOP.GraphPane.CurveList(i).Label.Text
            lab.Top = lLabelTop
            lab.Left = 100
            lab.AutoSize = True
            fColor.Controls.Add(lab)
            'calculate max width
            Using g As Graphics = CreateGraphics()
                Dim textSize As SizeF = g.MeasureString(lab.Text, lab.Font)
                If textSize.Width > mycw Then
                    mycw = textSize.Width
                End If
            End Using


            lTop = (i + 1) * 25 + 5
            lLabelTop = (i + 1) * 25 + 9
        Next
        ' Adds room for the button column in front of the labels, which start at 100. For example,
        ' a widest label of 180 gives a dialog width of 300 with Cancel at 200.
        mycw = mycw + 120
        Dim ok As New Button
        ok.DialogResult = DialogResult.OK
        ' OK and Cancel sit on one row below the last curve row. The height below allows one extra
        ' row plus 60 pixels for the title bar and border.
        ok.Top = zgcTOP.GraphPane.CurveList.Count * 25 + 10
        ok.Left = 10
        ok.Tag = "ok"
        ok.Text = "OK"
        fColor.Controls.Add(ok)

        Dim cancel As New Button
        cancel.DialogResult = DialogResult.Cancel
        cancel.Top = zgcTOP.GraphPane.CurveList.Count * 25 + 10
        cancel.Left = mycw - 100
        cancel.Tag = "cancel"
        cancel.Text = "Cancel"
        fColor.Controls.Add(cancel)

        fColor.Text = "Graph Colors"
        fColor.StartPosition = FormStartPosition.CenterScreen
        fColor.FormBorderStyle = FormBorderStyle.FixedToolWindow
        fColor.Width = mycw
        fColor.Height = (zgcTOP.GraphPane.CurveList.Count + 1) * 25 + 60

        ' Chosen colours live only on the buttons, so Cancel leaves every curve untouched.
        If fColor.ShowDialog() = DialogResult.OK Then

            For i = 0 To zgcTOP.GraphPane.CurveList.Count - 1
                For Each cntrl As Control In fColor.Controls
                    ' Labels fail the TryCast, so their Tag, which is never set, is not read. The
                    ' "graf" test then skips the OK and Cancel buttons.
                    Dim bt As Button = TryCast(cntrl, Button)
                    If Not IsNothing(bt) Then
                        If (cntrl.Tag.ToString.Contains("graf")) Then
                            If (cntrl.Name = i.ToString) Then
                                zgcTOP.GraphPane.CurveList(i).Color = cntrl.BackColor
                                For n As Integer = 0 To zgcTOP.GraphPane.YAxisList.Count - 1 'set same color for each YAxis
                                    Try
                                        ' An axis is matched to a curve by title text, so only
                                        ' axes titled exactly like the curve label get recoloured.
                                        ' Errors on a single axis are ignored so the remaining
                                        ' axes are still processed.
                                        If zgcTOP.GraphPane.CurveList(i).Label.Text = zgcTOP.GraphPane.YAxisList(n).Title.Text Then
                                            zgcTOP.GraphPane.YAxisList(n).Color = cntrl.BackColor
                                            zgcTOP.GraphPane.YAxisList(n).Scale.FontSpec.FontColor = cntrl.BackColor
                                            zgcTOP.GraphPane.YAxisList(n).Title.FontSpec.FontColor = cntrl.BackColor
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Next
                                For n As Integer = 0 To zgcTOP.GraphPane.Y2AxisList.Count - 1 'set same color for each Y2Axis
                                    Try
                                        If zgcTOP.GraphPane.CurveList(i).Label.Text = zgcTOP.GraphPane.Y2AxisList(n).Title.Text Then
                                            zgcTOP.GraphPane.Y2AxisList(n).Color = cntrl.BackColor
                                            zgcTOP.GraphPane.Y2AxisList(n).Scale.FontSpec.FontColor = cntrl.BackColor
                                            zgcTOP.GraphPane.Y2AxisList(n).Title.FontSpec.FontColor = cntrl.BackColor
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Next
                            End If
                        End If
                    End If
                Next
            Next

            zgcTOP.Refresh()
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so the temporary dialog and
        ' its controls are released here.
        fColor.Dispose()

    End Sub
    Protected Sub SetHeaderText(ByVal sender As Object, ByVal e As EventArgs)
        Dim zgcTOP As ZedGraphControl = DirectCast(DirectCast(DirectCast(sender, System.Windows.Forms.ToolStripMenuItem).GetCurrentParent(), System.Windows.Forms.ContextMenuStrip).SourceControl, ZedGraphControl)
        ' InputBox returns an empty string when cancelled, and that string becomes the title.
        zgcTOP.GraphPane.Title.Text = InputBox("Set Header Text:", "Header Text", zgcTOP.GraphPane.Title.Text)
        zgcTOP.Refresh()
    End Sub
    ''' <summary>
    ''' Shared because it uses only the clicked button. The picked colour stays on the button until
    ''' the parent dialog's OK copies it to the curve.
    ''' </summary>
    Private Shared Sub ClickHandler(ByVal sender As Object, ByVal e As EventArgs)
        Dim clickedButton As Control = DirectCast(sender, Control)
        If (clickedButton.Tag.ToString.Contains("graf")) Then
            Dim diaColor As New ColorDialog()
            If diaColor.ShowDialog() = DialogResult.OK Then
                clickedButton.BackColor = diaColor.Color
            End If
        End If
    End Sub

#End Region

#Region "Image"

    Private Sub SestavImgTab()
        ' Unbinding first lets Rows.Clear and Columns.Clear work, because a data-bound grid does
        ' not allow its rows to be cleared directly.
        dgvImages.DataSource = Nothing
        dgvImages.Rows.Clear()
        dgvImages.Columns.Clear()
        dgvImages.EditMode = DataGridViewEditMode.EditOnEnter

        Dim column0 As New DataGridViewTextBoxColumn()
        column0.Name = "File"
        column0.HeaderText = LocRM.GetString("sLbl53_fGTMGeolDok")
        dgvImages.Columns.Add(column0)

        Dim column1 As New DataGridViewTextBoxColumn()
        column1.Name = "DateTime"
        column1.HeaderText = LocRM.GetString("myDate")
        dgvImages.Columns.Add(column1)

        Dim column2 As New DataGridViewTextBoxColumn()
        column2.Name = "FileSize"
        column2.HeaderText = LocRM.GetString("mySize")
        dgvImages.Columns.Add(column2)

        Dim column3 As New DataGridViewLinkColumn()
        column3.Name = "FilePath"
        column3.HeaderText = LocRM.GetString("sLbl54_fGTMGeolDok")
        dgvImages.Columns.Add(column3)

        dgvImages.DefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgvImages.RowHeadersWidth = 30

        ' The first three columns get sortable, read-only settings at width 120. The size column
        ' is then narrowed to 60, and the link column is made unsortable.
        For i = 0 To 2
            dgvImages.Columns.Item(i).SortMode = DataGridViewColumnSortMode.Automatic
            dgvImages.Columns.Item(i).Width = 120
            dgvImages.Columns.Item(i).ReadOnly = True
        Next

        dgvImages.Columns.Item(2).Width = 60
        dgvImages.Columns.Item(3).SortMode = DataGridViewColumnSortMode.NotSortable
        dgvImages.Columns.Item(3).Width = 100
        dgvImages.Columns.Item(3).ReadOnly = True

        dgvImages.AllowDrop = True

    End Sub

    ''' <summary>
    ''' Returns "ok" or "error". The file is written to filepath, or to a numbered variant when an
    ''' existing file there cannot be deleted.
    ''' </summary>
    Private Function DownloadFile(ByVal fileuri As String, ByVal filepath As String) As String

        Dim sStatus As String
        Dim counter As Integer = 1
        Dim currentFilePath As String = filepath

        ' Keeps trying until a path is free. A file that deletes is removed, and an undeletable
        ' one moves on to the next numbered name built from the original path, e.g. report.pdf,
        ' then report (1).pdf, then report (2).pdf.
        While File.Exists(currentFilePath)
            Try
                File.Delete(currentFilePath)
            Catch ex As Exception
                Dim directory As String = Path.GetDirectoryName(filepath)
                Dim fileNameWithoutExt As String = Path.GetFileNameWithoutExtension(filepath)
                Dim extension As String = Path.GetExtension(filepath)
                currentFilePath = Path.Combine(directory, fileNameWithoutExt & " (" & counter & ")" & extension)
                counter += 1
            End Try
        End While

        ' Any sFTPType other than "ftp" (case ignored) goes to SFTP. For FTP, fileuri is a
        ' complete URI with the saved credentials and passive mode.
        If sFTPType.ToLower = "ftp" Then
            Dim request As FtpWebRequest = DirectCast(WebRequest.Create(fileuri), FtpWebRequest)
            Try
                request.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                request.Method = WebRequestMethods.Ftp.DownloadFile
                request.UsePassive = True

                ' The response is copied straight into the new local file, so nothing is buffered
                ' in memory.
                Using responseStream As Stream = request.GetResponse().GetResponseStream()
                    Using localFileStream As Stream = File.Create(currentFilePath)
                        responseStream.CopyTo(localFileStream)
                    End Using
                End Using
                request.Abort()
                sStatus = "ok"

            Catch ex As Exception
                ' A locked target file only gets a warning. Any other failure opens the error form
                ' with the area, user, machine and version for context.
                If TypeOf ex Is IOException AndAlso IsFileLocked(ex) Then
                    MsgBox(LocRM.GetString("myFile") & ": " & Path.GetFileName(currentFilePath) & " " & LocRM.GetString("sMsg1_fSelectFile"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))

                Else
                    Dim myVersion As New VersionHelper
                    Dim mySource As String = "Class: fDeformo; Sub: DownloadFile, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & myVersion.GetCurrentVersion
                    Using fError As New fErrorMessage(ex.Message, ex.ToString, mySource)
                        fError.ShowDialog()
                    End Using
                End If

                request.Abort()
                sStatus = "error"
            End Try
        Else

            Try
                ' For SFTP, fileuri is a path appended to "/" plus sFTPSubDir, and host and port
                ' come from sFTPLinq and iFTPPort. The Using blocks close the stream and client
                ' even when the download throws.
                Using sftp As SftpClient = New SftpClient(sFTPLinq, iFTPPort, sFTPUserName, sFTPPassword)
                    sftp.Connect()
                    Using fileStream As Stream = File.Create(currentFilePath)
                        sftp.DownloadFile("/" & sFTPSubDir & fileuri, fileStream)
                    End Using
                    sftp.Disconnect()
                End Using

                sStatus = "ok"
            Catch ex As Exception
                If TypeOf ex Is IOException AndAlso IsFileLocked(ex) Then
                    MsgBox(LocRM.GetString("myFile") & ": " & Path.GetFileName(currentFilePath) & " " & LocRM.GetString("sMsg1_fSelectFile"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
                Else
                    Dim myVersion As New VersionHelper
                    Dim mySource As String = "Class: fDeformo; Sub: DownloadFile, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & myVersion.GetCurrentVersion
                    Using fError As New fErrorMessage(ex.Message, ex.ToString, mySource)
                        fError.ShowDialog()
                    End Using
                End If
                sStatus = "error"
            End Try
        End If
        Return sStatus
    End Function

    Private Shared Function IsFileLocked(ByVal exception As Exception) As Boolean
        ' Masks the HRESULT to its low 16 bits, ((1 << 16) - 1) = 65535, to get the Windows error
        ' code. For example, 0x80070020 masks to 32.
        Dim errorCode As Integer = Runtime.InteropServices.Marshal.GetHRForException(exception) And ((1 << 16) - 1)
        Return errorCode = 32 OrElse errorCode = 33
    End Function


    Private Function myGetImage(path As String) As Image
        Dim bitmap As Image
        ' The image is copied into a new Bitmap and the loaded one is disposed, because
        ' Image.FromFile keeps the file open for the image's lifetime. This leaves the file free
        ' to delete or overwrite.
        Using bmpTemp As Image = Image.FromFile(path)
            bitmap = New Bitmap(bmpTemp)
        End Using
        Return bitmap
    End Function

#End Region

End Class

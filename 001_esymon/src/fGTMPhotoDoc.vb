''' <summary>
''' Lets the user arrange one to five photos on a single page image, fill them by dragging image
''' files onto placeholders, rotate them, and save the page as a PNG. Every layout control leads to
''' CreateFlowLayoutPanel, which disposes all placeholders and captions and rebuilds
''' FlowLayoutPanel1, so any layout change discards photos already placed. Panel1_Resize keeps the
''' panel's aspect ratio inside Panel1 and rescales the picture boxes, but only after Shown clears
''' bLoading. Saving resizes everything to 1000x1500 through SetSize4Export, renders it, restores
''' the on-screen size, stores the path in FileName and closes with OK.
''' </summary>
Public Class fGTMPhotoDoc

    ''' <summary>
    ''' Horizontal gap between Panel1 and FlowLayoutPanel1, captured once in Load; resizing keeps
    ''' FlowLayoutPanel1 within Panel1 less this margin (distY likewise for height).
    ''' </summary>
    Private distX As Integer
    Private distY As Integer
    ''' <summary>
    ''' Stays True until the form is first shown, so Resize events raised while the form is built
    ''' and loaded do not rescale the layout.
    ''' </summary>
    Private bLoading As Boolean = True
    ''' <summary>
    ''' Designer position of FlowLayoutPanel1, put back at the start of every resize pass.
    ''' </summary>
    Private iniTop As Integer
    Private iniLeft As Integer
    ''' <summary>
    ''' Picture boxes made by the last layout build; CreateFlowLayoutPanel disposes them and their
    ''' images before building a new set.
    ''' </summary>
    Private pBoxes As New List(Of PictureBox)
    ''' <summary>
    ''' Full path of the saved PNG; set only after a successful save, so it stays Nothing if the
    ''' dialog is cancelled or the form is closed some other way.
    ''' </summary>
    Private sFileName As String
    ''' <summary>
    ''' Scratch size shared by resize and save: the panel size before a resize, or the on-screen
    ''' size to restore after export.
    ''' </summary>
    Private OldSize As Size

    ''' <summary>
    ''' Read by the caller after the form closes with DialogResult.OK to locate the exported file.
    ''' </summary>
    Public ReadOnly Property FileName As String
        Get
            FileName = sFileName
        End Get
    End Property

    ''' <summary>
    ''' Localizes the visible captions from LocRM, then measures the panel geometry that resizing
    ''' depends on; bLoading keeps Resize from acting before this has run.
    ''' </summary>
    Private Sub fGTMPhotoDoc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fGTMPhotoDoc")
        Label1.Text = LocRM.GetString("sLbl2_fGTMPhotoDoc")
        rb4.Text = "4 " & LocRM.GetString("sLbl3_fGTMPhotoDoc")
        rb4_stupen.Text = "4 " & LocRM.GetString("sLbl3_fGTMPhotoDoc")
        chbBigImgTop.Text = LocRM.GetString("sLbl23_fGTMPhotoDoc")
        rb5.Text = "5 " & LocRM.GetString("sLbl4_fGTMPhotoDoc")
        btCreateLayout.Text = LocRM.GetString("sLbl5_fGTMPhotoDoc")
        btSaveImg.Text = LocRM.GetString("sLbl6_fGTMPhotoDoc")
        tsmi90clock.Text = LocRM.GetString("sLbl7_fGTMPhotoDoc")
        tsmi180.Text = LocRM.GetString("sLbl8_fGTMPhotoDoc")
        tsmi90cclock.Text = LocRM.GetString("sLbl9_fGTMPhotoDoc")
        rb1.Text = LocRM.GetString("sLbl16_fGTMPhotoDoc")
        rb2_stupen.Text = LocRM.GetString("sLbl17_fGTMPhotoDoc")
        gbSide.Text = LocRM.GetString("sLbl13_fGTMPhotoDoc")
        rbLeft.Text = LocRM.GetString("sLbl14_fGTMPhotoDoc")
        rbRight.Text = LocRM.GetString("sLbl15_fGTMPhotoDoc")

        ' The side and bottom menu items take the second space-separated word of the side and
        ' bottom caption strings, so both resource strings need at least two words or indexing
        ' s(1) fails.
        Dim s() As String = LocRM.GetString("sLbl20_fGTMPhotoDoc").Split(" "c)
        tsmiSIde.Text = s(1)
        s = LocRM.GetString("sLbl24_fGTMPhotoDoc").Split(" "c)
        tsmiBottom.Text = s(1)

        ' Measured from the designer layout at load time, before the user has resized anything.
        distX = Panel1.Width - FlowLayoutPanel1.Width     'rozdil od okraju
        distY = Panel1.Height - FlowLayoutPanel1.Height
        iniTop = FlowLayoutPanel1.Top     'pro umisteni flpanelu na stred
        iniLeft = FlowLayoutPanel1.Left
        ' The left/right choice applies only to the two-picture layout; rb2_stupen_CheckedChanged
        ' enables it.
        gbSide.Enabled = False


    End Sub

    ''' <summary>
    ''' Fits FlowLayoutPanel1 into Panel1 less distX/distY while keeping its height-to-width ratio,
    ''' then scales the picture boxes by the same change. The first two checks grow the panel to the
    ''' available width or height, the last two shrink it if it overshoots either, so the result
    ''' meets one limit and stays within the other. Any exception ends the pass in the empty Catch
    ''' with sizes as far as they got.
    ''' </summary>
    Private Sub Panel1_Resize(sender As Object, e As EventArgs) Handles Panel1.Resize     'nastaveni velikosti flpanlu vuci velikosti panelu pri zacekovnaci velikosti okna
        If Not bLoading Then
            ' A zero size would make sizeR and the ratios in SetSizeFlowLayoutPanel divide by
            ' zero.
            If FlowLayoutPanel1.Width > 0 And FlowLayoutPanel1.Height > 0 Then

                OldSize = New Size(FlowLayoutPanel1.Width, FlowLayoutPanel1.Height)

                Try
                    Dim dNewX As Integer = OldSize.Width
                    Dim dNewY As Integer = OldSize.Height
                    ' Example: a 400x600 panel gives sizeR 1.5. With 760x560 available, the width
                    ' step grows it to 760x1140, the last step cuts it to 560 high and 560/1.5 =
                    ' 373.33, stored as 373 wide, so the new size is 373x560.
                    Dim sizeR As Double = FlowLayoutPanel1.Height / FlowLayoutPanel1.Width

                    ' Each pass restores the designer position; only the size is recalculated.
                    FlowLayoutPanel1.Top = iniTop
                    FlowLayoutPanel1.Left = iniLeft

                    If FlowLayoutPanel1.Width < Panel1.Width - distX Then
                        FlowLayoutPanel1.Width = Panel1.Width - distX
                        FlowLayoutPanel1.Height = (Panel1.Width - distX) * sizeR
                        dNewX = Panel1.Width - distX
                        dNewY = (Panel1.Width - distX) * sizeR
                    End If

                    If FlowLayoutPanel1.Height < Panel1.Height - distY Then
                        FlowLayoutPanel1.Height = Panel1.Height - distY
                        FlowLayoutPanel1.Width = (Panel1.Height - distY) / sizeR
                        dNewY = Panel1.Height - distY
                        dNewX = (Panel1.Height - distY) / sizeR
                    End If

                    ' The shrink steps run after the grow steps so a panel grown past the other
                    ' limit is brought back inside Panel1.
                    If FlowLayoutPanel1.Width > Panel1.Width - distX Then
                        FlowLayoutPanel1.Width = Panel1.Width - distX
                        FlowLayoutPanel1.Height = (Panel1.Width - distX) * sizeR
                        dNewX = Panel1.Width - distX
                        dNewY = (Panel1.Width - distX) * sizeR
                    End If

                    If FlowLayoutPanel1.Height > Panel1.Height - distY Then
                        FlowLayoutPanel1.Height = Panel1.Height - distY
                        FlowLayoutPanel1.Width = (Panel1.Height - distY) / sizeR
                        dNewY = Panel1.Height - distY
                        dNewX = (Panel1.Height - distY) / sizeR
                    End If


                    ' dNewX/dNewY mirror what was just assigned to the panel and give
                    ' SetSizeFlowLayoutPanel the target to compare with OldSize.
                    Dim NewSize As New Size(dNewX, dNewY)

                    SetSizeFlowLayoutPanel(OldSize, NewSize)

                Catch ex As Exception

                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' From here on, Panel1 resizes rescale the layout.
    ''' </summary>
    Private Sub fGTMPhotoDoc_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        bLoading = False
    End Sub

    ''' <summary>
    ''' Rebuilds the checked layout at the panel's present size, which clears any photos already
    ''' placed.
    ''' </summary>
    Private Sub btCreateLayout_Click(sender As Object, e As EventArgs) Handles btCreateLayout.Click
        CreateFlowLayoutPanel(FlowLayoutPanel1.Width, FlowLayoutPanel1.Height)
    End Sub

    ''' <summary>
    ''' Exports the layout as a PNG: the panel is resized to 1000x1500, picture borders are hidden,
    ''' the panel is drawn to a bitmap tagged 300 dpi and saved, then borders and the on-screen size
    ''' are restored. Cancelling the dialog leaves the form open and unchanged.
    ''' </summary>
    Private Sub btSaveImg_Click(sender As Object, e As EventArgs) Handles btSaveImg.Click

        SaveFileDialog1.Filter = "PNG files (*.png)|*.png"
        SaveFileDialog1.RestoreDirectory = True
        SaveFileDialog1.SupportMultiDottedExtensions = True
        ' Start in the folder of the last save when there is one, otherwise in sAppLocalTemp.
        If sTemporaryPath <> "" Then
            SaveFileDialog1.InitialDirectory = sTemporaryPath
        Else
            SaveFileDialog1.InitialDirectory = sAppLocalTemp
        End If

        If (SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Dim sFile As String = SaveFileDialog1.FileName
            ' Case-insensitive check: "sheet" becomes "sheet.png", while "sheet.PNG" is kept as
            ' is.
            If IO.Path.GetExtension(sFile).ToLower <> ".png" Then
                sFile = sFile & ".png"
            End If

            ' Fixed export size in pixels; SetSize4Export recomputes every picture size and
            ' caption margin for it, so the on-screen proportions do not carry over.
            Dim newSize As New Size(1000, 1500)
            OldSize = New Size(FlowLayoutPanel1.Width, FlowLayoutPanel1.Height)
            FlowLayoutPanel1.Size = newSize
            SetSize4Export(1000, 1500)            'sirka obrazku pro export

            ' Text boxes fail the implicit cast to PictureBox and land in the empty Catch, so only
            ' picture borders are removed.
            For Each myControl As Control In FlowLayoutPanel1.Controls
                Try
                    Dim pb As PictureBox = myControl
                    pb.BorderStyle = BorderStyle.None
                Catch ex As Exception


                End Try
            Next

            ' DrawToBitmap renders the panel and its child controls into a bitmap of the export
            ' size; SetResolution changes only the stored dpi, not the pixel count.
            Dim bmp As New Bitmap(newSize.Width, newSize.Height)
            FlowLayoutPanel1.DrawToBitmap(bmp, New Rectangle(0, 0, FlowLayoutPanel1.Width, FlowLayoutPanel1.Height))
            bmp.SetResolution(300, 300)

            bmp.Save(sFile)
            bmp.Dispose()

            ' Puts back the single border CreateFlowLayoutPanel gives every picture box.
            For Each myControl As Control In FlowLayoutPanel1.Controls
                Try
                    Dim pb As PictureBox = myControl
                    pb.BorderStyle = BorderStyle.FixedSingle
                Catch ex As Exception


                End Try
            Next
            ' Restoring goes through SetSize4Export with the old size, so picture sizes come from
            ' the layout formulas rather than the sizes before export, and captions keep the
            ' 11-point font set during export.
            FlowLayoutPanel1.Size = OldSize
            SetSize4Export(OldSize.Width, OldSize.Height)
            ' Remembered so the next save dialog opens in the same folder.
            sTemporaryPath = IO.Path.GetDirectoryName(sFile)
            sFileName = sFile

            ' Closing with OK is the signal for the caller to read FileName.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Attached to every generated picture box. Only the first dropped file is loaded; the previous
    ''' image is disposed after the new one is assigned, and a file that cannot be read as an image
    ''' leaves the old one in place and shows a message.
    ''' </summary>
    Private Sub pb_DragDrop(sender As Object, e As DragEventArgs)
        Dim mypb As PictureBox = sender

        Dim sFiles() As String = e.Data.GetData(DataFormats.FileDrop)

        If sFiles.Length <> 0 Then
            Try
                Dim oldImg As Image = mypb.Image
                mypb.Image = Image.FromFile(sFiles(0))
                If oldImg IsNot Nothing Then oldImg.Dispose()
            Catch ex As Exception
                MessageBox.Show("Problem opening file ")

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Offers a copy effect only for file drops, the format pb_DragDrop reads.
    ''' </summary>
    Private Sub pb_DragEnter(sender As Object, e As DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    ''' <summary>
    ''' Checking a layout clears the other four by hand and then rebuilds; rb5 is already checked
    ''' when the others are cleared, so their handlers only disable their own options and the final
    ''' rebuild uses the 5-picture layout.
    ''' </summary>
    Private Sub rb5_CheckedChanged(sender As Object, e As EventArgs) Handles rb5.CheckedChanged
        If rb5.Checked = True Then
            rb4.Checked = False
            rb4_stupen.Checked = False
            rb1.Checked = False
            rb2_stupen.Checked = False
            CreateFlowLayoutPanel(FlowLayoutPanel1.Width, FlowLayoutPanel1.Height)

        End If
    End Sub

    ''' <summary>
    ''' Clicking the preview selects the layout; if rb5 is already checked no CheckedChanged fires
    ''' and nothing is rebuilt.
    ''' </summary>
    Private Sub pnRB5_Click(sender As Object, e As EventArgs) Handles pnRB5.Click
        rb5.Checked = True
        rb4.Checked = False
        rb4_stupen.Checked = False
        rb1.Checked = False
        rb2_stupen.Checked = False
    End Sub

    ''' <summary>
    ''' Same selection as pnRB5_Click for the other parts of the 5-picture preview.
    ''' </summary>
    Private Sub TableLayoutPanel3_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel3.Click
        rb5.Checked = True
        rb4.Checked = False
        rb4_stupen.Checked = False
        rb1.Checked = False
        rb2_stupen.Checked = False
    End Sub

    Private Sub TableLayoutPanel4_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel4.Click
        rb5.Checked = True
        rb4.Checked = False
        rb4_stupen.Checked = False
        rb1.Checked = False
        rb2_stupen.Checked = False
    End Sub

    Private Sub TableLayoutPanel6_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel6.Click
        rb5.Checked = True
        rb4.Checked = False
        rb4_stupen.Checked = False
        rb1.Checked = False
        rb2_stupen.Checked = False
    End Sub

    Private Sub TableLayoutPanel5_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel5.Click
        rb5.Checked = True
        rb4.Checked = False
        rb4_stupen.Checked = False
        rb1.Checked = False
        rb2_stupen.Checked = False
    End Sub

    ''' <summary>
    ''' The big-image-on-top option only affects this layout, so it is enabled here and disabled
    ''' whenever rb4 is cleared.
    ''' </summary>
    Private Sub rb4_CheckedChanged(sender As Object, e As EventArgs) Handles rb4.CheckedChanged
        If rb4.Checked = True Then
            rb5.Checked = False
            rb4_stupen.Checked = False
            rb1.Checked = False
            rb2_stupen.Checked = False
            chbBigImgTop.Enabled = True
            CreateFlowLayoutPanel(FlowLayoutPanel1.Width, FlowLayoutPanel1.Height)
        Else
            chbBigImgTop.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Clicks on the 4-picture preview and its table panels select rb4, whose handler rebuilds.
    ''' </summary>
    Private Sub pnRB4_Click(sender As Object, e As EventArgs) Handles pnRB4.Click
        rb5.Checked = False
        rb4.Checked = True
        rb4_stupen.Checked = False
        rb1.Checked = False
        rb2_stupen.Checked = False
    End Sub

    Private Sub TableLayoutPanel7_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel7.Click
        rb5.Checked = False
        rb4.Checked = True
        rb4_stupen.Checked = False
        rb1.Checked = False
        rb2_stupen.Checked = False
    End Sub

    Private Sub TableLayoutPanel8_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel8.Click
        rb5.Checked = False
        rb4.Checked = True
        rb4_stupen.Checked = False
        rb1.Checked = False
        rb2_stupen.Checked = False
    End Sub

    Private Sub TableLayoutPanel10_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel10.Click
        rb5.Checked = False
        rb4.Checked = True
        rb4_stupen.Checked = False
        rb1.Checked = False
        rb2_stupen.Checked = False
    End Sub

    Private Sub TableLayoutPanel9_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel9.Click
        rb5.Checked = False
        rb4.Checked = True
        rb4_stupen.Checked = False
        rb1.Checked = False
        rb2_stupen.Checked = False
    End Sub

    ''' <summary>
    ''' Swaps which of the two full-width pictures is the taller one; the rebuild discards placed
    ''' photos.
    ''' </summary>
    Private Sub chbBigImgTop_CheckedChanged(sender As Object, e As EventArgs) Handles chbBigImgTop.CheckedChanged
        CreateFlowLayoutPanel(FlowLayoutPanel1.Width, FlowLayoutPanel1.Height)
    End Sub

    ''' <summary>
    ''' Selects the rb4_stupen layout: four half-width pictures in two rows, each row headed by a
    ''' pair of captions.
    ''' </summary>
    Private Sub rb4_stupen_CheckedChanged(sender As Object, e As EventArgs) Handles rb4_stupen.CheckedChanged
        If rb4_stupen.Checked = True Then
            rb5.Checked = False
            rb4.Checked = False
            rb1.Checked = False
            rb2_stupen.Checked = False
            CreateFlowLayoutPanel(FlowLayoutPanel1.Width, FlowLayoutPanel1.Height)

        End If
    End Sub

    Private Sub pnRB4st_Click(sender As Object, e As EventArgs) Handles pnRB4st.Click
        rb5.Checked = False
        rb4.Checked = False
        rb4_stupen.Checked = True
        rb1.Checked = False
        rb2_stupen.Checked = False
    End Sub

    Private Sub TableLayoutPanel16_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel16.Click
        rb5.Checked = False
        rb4.Checked = False
        rb4_stupen.Checked = True
        rb1.Checked = False
        rb2_stupen.Checked = False
    End Sub

    Private Sub TableLayoutPanel17_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel17.Click
        rb5.Checked = False
        rb4.Checked = False
        rb4_stupen.Checked = True
        rb1.Checked = False
        rb2_stupen.Checked = False
    End Sub

    Private Sub TableLayoutPanel18_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel18.Click
        rb5.Checked = False
        rb4.Checked = False
        rb4_stupen.Checked = True
        rb1.Checked = False
        rb2_stupen.Checked = False
    End Sub

    ''' <summary>
    ''' Selects the single full-page picture layout.
    ''' </summary>
    Private Sub rb1_CheckedChanged(sender As Object, e As EventArgs) Handles rb1.CheckedChanged
        If rb1.Checked = True Then
            rb5.Checked = False
            rb4.Checked = False
            rb4_stupen.Checked = False
            rb2_stupen.Checked = False
            CreateFlowLayoutPanel(FlowLayoutPanel1.Width, FlowLayoutPanel1.Height)

        End If
    End Sub

    Private Sub pnRB1_Click(sender As Object, e As EventArgs) Handles pnRB1.Click
        rb5.Checked = False
        rb4.Checked = False
        rb4_stupen.Checked = False
        rb1.Checked = True
        rb2_stupen.Checked = False
    End Sub

    Private Sub TableLayoutPanel11_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel11.Click
        rb5.Checked = False
        rb4.Checked = False
        rb4_stupen.Checked = False
        rb1.Checked = True
        rb2_stupen.Checked = False
    End Sub

    Private Sub TableLayoutPanel12_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel12.Click
        rb5.Checked = False
        rb4.Checked = False
        rb4_stupen.Checked = False
        rb1.Checked = True
        rb2_stupen.Checked = False
    End Sub

    ''' <summary>
    ''' Selects the two-picture layout; only it uses gbSide, which is disabled again when this
    ''' button is cleared.
    ''' </summary>
    Private Sub rb2_stupen_CheckedChanged(sender As Object, e As EventArgs) Handles rb2_stupen.CheckedChanged
        If rb2_stupen.Checked = True Then
            rb5.Checked = False
            rb4.Checked = False
            rb4_stupen.Checked = False
            rb1.Checked = False
            gbSide.Enabled = True
            CreateFlowLayoutPanel(FlowLayoutPanel1.Width, FlowLayoutPanel1.Height)

        Else
            gbSide.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Clicks on the two-picture preview and its table panels select rb2_stupen.
    ''' </summary>
    Private Sub pnRB2_Click(sender As Object, e As EventArgs) Handles pnRB2.Click
        rb5.Checked = False
        rb4.Checked = False
        rb4_stupen.Checked = False
        rb1.Checked = False
        rb2_stupen.Checked = True
    End Sub

    Private Sub TableLayoutPanel13_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel13.Click
        rb5.Checked = False
        rb4.Checked = False
        rb4_stupen.Checked = False
        rb1.Checked = False
        rb2_stupen.Checked = True
    End Sub

    Private Sub TableLayoutPanel14_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel14.Click
        rb5.Checked = False
        rb4.Checked = False
        rb4_stupen.Checked = False
        rb1.Checked = False
        rb2_stupen.Checked = True
    End Sub

    Private Sub TableLayoutPanel15_Click(sender As Object, e As EventArgs) Handles TableLayoutPanel15.Click
        rb5.Checked = False
        rb4.Checked = False
        rb4_stupen.Checked = False
        rb1.Checked = False
        rb2_stupen.Checked = True
    End Sub

    ''' <summary>
    ''' Either side button changing rebuilds the layout, so a change that flips both buttons
    ''' rebuilds twice.
    ''' </summary>
    Private Sub rbLeft_CheckedChanged(sender As Object, e As EventArgs) Handles rbLeft.CheckedChanged
        CreateFlowLayoutPanel(FlowLayoutPanel1.Width, FlowLayoutPanel1.Height)

    End Sub

    Private Sub rbRight_CheckedChanged(sender As Object, e As EventArgs) Handles rbRight.CheckedChanged
        CreateFlowLayoutPanel(FlowLayoutPanel1.Width, FlowLayoutPanel1.Height)
    End Sub

    ''' <summary>
    ''' Rotates the image of the picture box the context menu was opened on by 90 degrees clockwise.
    ''' RotateFlip changes the bitmap in place and assigning it back to Image makes the PictureBox
    ''' show the new orientation. On an empty placeholder Kopie is Nothing and the call fails into
    ''' the empty Catch.
    ''' </summary>
    Private Sub tsmi90clock_Click(sender As Object, e As EventArgs) Handles tsmi90clock.Click
        Dim menuItem As ToolStripItem = TryCast(sender, ToolStripItem)
        If Not menuItem Is Nothing Then

            ' Get the container of this menu item (owner of the menu item).
            Dim parent_ContextMenuStrip As ContextMenuStrip = _
                TryCast(menuItem.Owner, ContextMenuStrip)
            If Not parent_ContextMenuStrip Is Nothing Then

                ' Get the control that is displaying this context menu.
                Dim sourceControl As Control = _
                    parent_ContextMenuStrip.SourceControl

                'rotate pic
                Dim myPic As PictureBox
                myPic = TryCast(sourceControl, PictureBox)
                ' Kopie refers to the same Bitmap object the picture box shows, so the rotation
                ' changes that image directly.
                Dim Kopie As Bitmap = myPic.Image

                Try
                    Kopie.RotateFlip(RotateFlipType.Rotate90FlipNone)
                    myPic.Image = Kopie

                Catch ex As Exception


                End Try

            End If

        End If  ' End of: if menuItem is not null.
    End Sub

    ''' <summary>
    ''' Same steps as the clockwise handler with a 180-degree turn.
    ''' </summary>
    Private Sub tsmi180_Click(sender As Object, e As EventArgs) Handles tsmi180.Click
        Dim menuItem As ToolStripItem = TryCast(sender, ToolStripItem)
        If Not menuItem Is Nothing Then

            ' Get the container of this menu item (owner of the menu item).
            Dim parent_ContextMenuStrip As ContextMenuStrip = _
                TryCast(menuItem.Owner, ContextMenuStrip)
            If Not parent_ContextMenuStrip Is Nothing Then

                ' Get the control that is displaying this context menu.
                Dim sourceControl As Control = _
                    parent_ContextMenuStrip.SourceControl

                'rotate pic
                Dim myPic As PictureBox
                myPic = TryCast(sourceControl, PictureBox)
                Dim Kopie As Bitmap = myPic.Image

                Try
                    Kopie.RotateFlip(RotateFlipType.Rotate180FlipNone)
                    myPic.Image = Kopie

                Catch ex As Exception


                End Try

            End If

        End If  ' End of: if menuItem is not null.
    End Sub

    Private Sub tsmi90cclock_Click(sender As Object, e As EventArgs) Handles tsmi90cclock.Click
        Dim menuItem As ToolStripItem = TryCast(sender, ToolStripItem)
        If Not menuItem Is Nothing Then

            ' Get the container of this menu item (owner of the menu item).
            Dim parent_ContextMenuStrip As ContextMenuStrip = _
                TryCast(menuItem.Owner, ContextMenuStrip)
            If Not parent_ContextMenuStrip Is Nothing Then

                ' Get the control that is displaying this context menu.
                Dim sourceControl As Control = _
                    parent_ContextMenuStrip.SourceControl

                'rotate pic
                Dim myPic As PictureBox
                myPic = TryCast(sourceControl, PictureBox)
                Dim Kopie As Bitmap = myPic.Image

                Try
                    ' Rotate270 clockwise is the 90-degree counter-clockwise turn this item
                    ' offers.
                    Kopie.RotateFlip(RotateFlipType.Rotate270FlipNone)
                    myPic.Image = Kopie

                Catch ex As Exception


                End Try

            End If

        End If
    End Sub

    ''' <summary>
    ''' Switches a caption from its bottom wording (sLbl24/sLbl25) to the matching side wording
    ''' (sLbl20/sLbl21). Captions already in side wording get the same text again, and text matching
    ''' none of the four strings, such as a caption the user edited, is left alone.
    ''' </summary>
    Private Sub tsmiSIde_Click(sender As Object, e As EventArgs) Handles tsmiSIde.Click
        Dim mnc As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = DirectCast(mnc.Owner, ContextMenuStrip)
        ' DirectCast throws if the menu source is not a TextBox; CreateFlowLayoutPanel attaches
        ' ContextMenuStrip2 only to caption text boxes.
        Dim tbox As TextBox = DirectCast(cms.SourceControl, TextBox)
        Select Case tbox.Text
            Case LocRM.GetString("sLbl20_fGTMPhotoDoc")
                tbox.Text = LocRM.GetString("sLbl20_fGTMPhotoDoc")
            Case LocRM.GetString("sLbl21_fGTMPhotoDoc")
                tbox.Text = LocRM.GetString("sLbl21_fGTMPhotoDoc")
            Case LocRM.GetString("sLbl24_fGTMPhotoDoc")
                tbox.Text = LocRM.GetString("sLbl20_fGTMPhotoDoc")
            Case LocRM.GetString("sLbl25_fGTMPhotoDoc")
                tbox.Text = LocRM.GetString("sLbl21_fGTMPhotoDoc")
        End Select
    End Sub

    ''' <summary>
    ''' Reverse of tsmiSIde_Click: side wording 20/21 becomes bottom wording 24/25, and bottom
    ''' wording stays.
    ''' </summary>
    Private Sub tsmiBottom_Click(sender As Object, e As EventArgs) Handles tsmiBottom.Click
        Dim mnc As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = DirectCast(mnc.Owner, ContextMenuStrip)
        Dim tbox As TextBox = DirectCast(cms.SourceControl, TextBox)
        Select Case tbox.Text
            Case LocRM.GetString("sLbl20_fGTMPhotoDoc")
                tbox.Text = LocRM.GetString("sLbl24_fGTMPhotoDoc")
            Case LocRM.GetString("sLbl21_fGTMPhotoDoc")
                tbox.Text = LocRM.GetString("sLbl25_fGTMPhotoDoc")
            Case LocRM.GetString("sLbl24_fGTMPhotoDoc")
                tbox.Text = LocRM.GetString("sLbl24_fGTMPhotoDoc")
            Case LocRM.GetString("sLbl25_fGTMPhotoDoc")
                tbox.Text = LocRM.GetString("sLbl25_fGTMPhotoDoc")
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds FlowLayoutPanel1 for the checked layout at iWidth x iHeight. Picture boxes get
    ''' fixed margins and sizes derived from the panel size, and caption text boxes are inserted
    ''' between them in flow order so they fall on their own rows. Each caption gets a numeric Tag
    ''' that SetSize4Export uses to choose its export margin.
    ''' </summary>
    Private Sub CreateFlowLayoutPanel(iWidth As Integer, iHeight As Integer)
        ' Old picture boxes and their images are disposed here, so every rebuild discards loaded
        ' photos.
        For Each oldPb As PictureBox In pBoxes
            If oldPb.Image IsNot Nothing Then oldPb.Image.Dispose()
            oldPb.Dispose()
        Next
        pBoxes.Clear()
        FlowLayoutPanel1.Controls.Clear()
        FlowLayoutPanel1.Padding = New Padding(1)
        ' Five is the fallback, used for rb5 and also when no layout button is checked.
        Dim iPicCount As Integer = 5
        If rb4.Checked Then
            iPicCount = 4
        ElseIf rb4_stupen.Checked Then
            iPicCount = 4
        ElseIf rb2_stupen.Checked Then
            iPicCount = 2
        ElseIf rb1.Checked Then
            iPicCount = 1
        End If
        Dim defPicSize As Size
        Dim minPicSize As Size

        ' x is the 1-based picture index; headers for the two staggered layouts are added before
        ' the picture with that index, other captions after it.
        For x = 1 To iPicCount
            If rb2_stupen.Checked Then
                If x = 1 Then
                    ' Tag 4 header above picture 1 in the two-picture layout; its text follows the
                    ' left/right choice.
                    Dim tbLabel As New TextBox()
                    Dim s As String
                    If rbLeft.Checked Then
                        s = LocRM.GetString("sLbl18_fGTMPhotoDoc")
                    Else
                        s = LocRM.GetString("sLbl19_fGTMPhotoDoc")
                    End If

                    tbLabel.Margin = New Padding(190, 10, 0, 3)
                    tbLabel.BorderStyle = BorderStyle.None
                    tbLabel.Text = s
                    tbLabel.Tag = 4
                    FlowLayoutPanel1.Controls.Add(tbLabel)
                ElseIf x = 2 Then
                    ' Tag 5 header before picture 2; it gets ContextMenuStrip2 so its wording can
                    ' be switched between side and bottom.
                    Dim tbLabel As New TextBox()
                    Dim s As String
                    If rbLeft.Checked Then
                        s = LocRM.GetString("sLbl20_fGTMPhotoDoc")
                    Else
                        s = LocRM.GetString("sLbl21_fGTMPhotoDoc")
                    End If

                    tbLabel.Margin = New Padding(190, 0, 0, 3)
                    tbLabel.BorderStyle = BorderStyle.None
                    tbLabel.Text = s
                    tbLabel.Tag = 5
                    tbLabel.ContextMenuStrip = ContextMenuStrip2
                    FlowLayoutPanel1.Controls.Add(tbLabel)
                End If
            ElseIf rb4_stupen.Checked Then
                If x = 1 Then
                    ' Tags 6 and 7 head the two columns above pictures 1 and 2.
                    Dim tbLabel As New TextBox()
                    tbLabel.Margin = New Padding(90, 10, 0, 3)
                    tbLabel.BorderStyle = BorderStyle.None
                    tbLabel.Text = LocRM.GetString("sLbl18_fGTMPhotoDoc")
                    tbLabel.Tag = 6
                    FlowLayoutPanel1.Controls.Add(tbLabel)

                    tbLabel = New TextBox()
                    tbLabel.Margin = New Padding(100, 10, 0, 3)
                    tbLabel.BorderStyle = BorderStyle.None
                    tbLabel.Text = LocRM.GetString("sLbl19_fGTMPhotoDoc")
                    tbLabel.Tag = 7
                    FlowLayoutPanel1.Controls.Add(tbLabel)
                ElseIf x = 3 Then
                    ' Tags 8 and 9 head the columns above pictures 3 and 4 and take
                    ' ContextMenuStrip2.
                    Dim tbLabel As New TextBox()
                    tbLabel.Margin = New Padding(90, 0, 0, 3)
                    tbLabel.BorderStyle = BorderStyle.None
                    tbLabel.Text = LocRM.GetString("sLbl20_fGTMPhotoDoc")
                    tbLabel.Tag = 8
                    tbLabel.ContextMenuStrip = ContextMenuStrip2
                    FlowLayoutPanel1.Controls.Add(tbLabel)

                    tbLabel = New TextBox()
                    tbLabel.Margin = New Padding(100, 0, 0, 3)
                    tbLabel.BorderStyle = BorderStyle.None
                    tbLabel.Text = LocRM.GetString("sLbl21_fGTMPhotoDoc")
                    tbLabel.Tag = 9
                    tbLabel.ContextMenuStrip = ContextMenuStrip2
                    FlowLayoutPanel1.Controls.Add(tbLabel)
                End If
            End If
            ' Every picture box accepts drops and carries the rotation menu; Zoom keeps the
            ' photo's aspect ratio inside the box.
            Dim myPicture As New PictureBox
            With myPicture
                .Name = "pb" & x
                .BorderStyle = BorderStyle.FixedSingle
                .AllowDrop = True
                .SizeMode = PictureBoxSizeMode.Zoom
                .BackColor = Color.White
                .Margin = New Padding(20, 20, 20, 10)
                .ContextMenuStrip = ContextMenuStrip1
            End With

            ' Example at 1000x1500: pictures 1 and 2 are 450x480, picture 3 is 940x420, pictures 4
            ' and 5 are 450x450. A half-width box plus its 40 px of side margins takes 490, so two
            ' share a 1000 px row, while 940 + 40 fills a row alone.
            If iPicCount = 5 Then
                Select Case x
                    Case 1 To 2
                        defPicSize = New Size(iWidth / 2 - 50, iHeight / 3 - 20)
                        minPicSize = New Size(170, 200)
                    Case 3
                        defPicSize = New Size(iWidth - 60, iHeight / 3 - 80)
                        minPicSize = New Size(380, 140)
                    Case 4 To 5
                        defPicSize = New Size(iWidth / 2 - 50, iHeight / 3 - 50)
                        minPicSize = New Size(170, 170)

                End Select
            ElseIf iPicCount = 4 Then
                ' chbBigImgTop decides which of the two full-width pictures gets the taller height
                ' (a third minus 20) and which the shorter (a third minus 80).
                If rb4.Checked Then
                    Select Case x
                        Case 1
                            If chbBigImgTop.Checked Then
                                defPicSize = New Size(iWidth - 60, iHeight / 3 - 20)
                                minPicSize = New Size(380, 200)
                            Else
                                defPicSize = New Size(iWidth - 60, iHeight / 3 - 80)
                                minPicSize = New Size(380, 140)
                            End If

                        Case 2
                            If chbBigImgTop.Checked Then
                                defPicSize = New Size(iWidth - 60, iHeight / 3 - 80)
                                minPicSize = New Size(380, 140)
                            Else
                                defPicSize = New Size(iWidth - 60, iHeight / 3 - 20)
                                minPicSize = New Size(380, 200)
                            End If

                        Case 3 To 4
                            defPicSize = New Size(iWidth / 2 - 50, iHeight / 3 - 50)
                            minPicSize = New Size(170, 170)

                    End Select
                ElseIf rb4_stupen.Checked = True Then
                    ' Four equal boxes, two per row, each about half the width and half the
                    ' height.
                    defPicSize = New Size(iWidth / 2 - 43, iHeight / 2 - 60)
                    minPicSize = New Size(177, 270)

                End If
            ElseIf iPicCount = 2 Then
                ' Two full-width boxes stacked, each about half the height.
                defPicSize = New Size(iWidth - 40, iHeight / 2 - 60)
                minPicSize = New Size(400, 270)
            Else
                ' One box filling the panel less its margins.
                defPicSize = New Size(iWidth - 60, iHeight - 60)
                minPicSize = New Size(380, 600)
            End If

            ' MinimumSize is set after Size, so a computed size below the minimum is raised to it;
            ' this also bounds later rescaling.
            myPicture.Size = defPicSize
            myPicture.MinimumSize = minPicSize

            ' Handlers are attached per box because the boxes are created at run time.
            AddHandler myPicture.DragDrop, AddressOf pb_DragDrop
            AddHandler myPicture.DragEnter, AddressOf pb_DragEnter

            pBoxes.Add(myPicture)
            FlowLayoutPanel1.Controls.Add(myPicture)

            ' Captions after a picture: tag 1 sits after picture 1 in rb4, with text chosen by
            ' chbBigImgTop, or after picture 2 in rb5; tags 2 and 3 form a pair with
            ' ContextMenuStrip2 after picture 2 in rb4 or picture 3 in rb5.
            If x = 1 And rb4.Checked = True Then
                Dim tbLabel As New TextBox()
                tbLabel.Margin = New Padding(170, 0, 0, 3)
                tbLabel.BorderStyle = BorderStyle.None
                If chbBigImgTop.Checked = True Then
                    tbLabel.Text = LocRM.GetString("sLbl10_fGTMPhotoDoc")
                Else
                    tbLabel.Text = LocRM.GetString("sLbl22_fGTMPhotoDoc")
                End If
                tbLabel.Tag = 1
                FlowLayoutPanel1.Controls.Add(tbLabel)
            ElseIf x = 2 And rb5.Checked = True Then
                Dim tbLabel As New TextBox()
                tbLabel.Margin = New Padding(170, 0, 0, 3)
                tbLabel.BorderStyle = BorderStyle.None
                tbLabel.Text = LocRM.GetString("sLbl10_fGTMPhotoDoc")
                tbLabel.Tag = 1
                FlowLayoutPanel1.Controls.Add(tbLabel)
            ElseIf x = 2 And rb4.Checked = True Or x = 3 And rb5.Checked = True Then
                Dim tbLabel As New TextBox()
                tbLabel.Margin = New Padding(80, 0, 0, 3)
                tbLabel.BorderStyle = BorderStyle.None
                tbLabel.Text = LocRM.GetString("sLbl11_fGTMPhotoDoc")
                tbLabel.Tag = 2
                tbLabel.ContextMenuStrip = ContextMenuStrip2
                FlowLayoutPanel1.Controls.Add(tbLabel)

                tbLabel = New TextBox()
                tbLabel.Margin = New Padding(100, 0, 0, 3)
                tbLabel.BorderStyle = BorderStyle.None
                tbLabel.Text = LocRM.GetString("sLbl12_fGTMPhotoDoc")
                tbLabel.Tag = 3
                tbLabel.ContextMenuStrip = ContextMenuStrip2
                FlowLayoutPanel1.Controls.Add(tbLabel)
            End If

        Next

        ' The width formulas assume left-to-right order when they pair half-width boxes on one
        ' row.
        FlowLayoutPanel1.FlowDirection = FlowDirection.LeftToRight
    End Sub

    ''' <summary>
    ''' Scales every picture box by the width and height ratios between the old and new panel sizes,
    ''' rounding to whole pixels; text boxes keep their size and margins. Example: 400x600 to
    ''' 373x560 gives ratios 0.9325 and 0.9333, so a 300x400 box becomes 280x373; a box pushed below
    ''' its MinimumSize stays at the minimum.
    ''' </summary>
    Private Sub SetSizeFlowLayoutPanel(OldSize As Size, NewSize As Size)
        Dim newWidth As Double = CDbl(NewSize.Width / OldSize.Width)
        Dim newHeight As Double = CDbl(NewSize.Height / OldSize.Height)
        For Each myControl As Control In FlowLayoutPanel1.Controls
            Dim iPictureBoxWidth As Double
            Dim iPictureBoxHeight As Double

            Dim pb As PictureBox = TryCast(myControl, PictureBox)
            If pb IsNot Nothing Then
                Dim myOldPicSize As New Size(pb.Width, pb.Height)

                iPictureBoxWidth = myOldPicSize.Width * newWidth
                iPictureBoxHeight = myOldPicSize.Height * newHeight
                Dim myNewPicSize As New Size(Math.Round(iPictureBoxWidth, 0), Math.Round(iPictureBoxHeight, 0))

                pb.Size = myNewPicSize
            End If
        Next

    End Sub

    ''' <summary>
    ''' Recomputes picture sizes and caption margins for a target page size without rebuilding, so
    ''' loaded photos survive. Picture boxes are counted in flow order to pick the same per-index
    ''' formulas CreateFlowLayoutPanel uses, and captions get an 11-point font and a left margin
    ''' chosen by their Tag.
    ''' </summary>
    Private Sub SetSize4Export(iWidth As Integer, iHeight As Integer)
        Dim iCount As Integer = FlowLayoutPanel1.Controls.Count
        Dim iNumOfPb As Integer = 1
        Dim defPicSize As Size
        For Each myControl As Control In FlowLayoutPanel1.Controls
            Try
                Dim pb As PictureBox = TryCast(myControl, PictureBox)
                Dim tb As TextBox = TryCast(myControl, TextBox)
                ' The layout is read again for every control; for a text box the computed
                ' defPicSize goes unused.
                If rb5.Checked Then
                    Select Case iNumOfPb
                        Case 1 To 2
                            defPicSize = New Size(iWidth / 2 - 50, iHeight / 3 - 20)
                        Case 3
                            defPicSize = New Size(iWidth - 60, iHeight / 3 - 80)
                        Case 4 To 5
                            defPicSize = New Size(iWidth / 2 - 50, iHeight / 3 - 50)
                    End Select
                ElseIf rb4.Checked Then
                    Select Case iNumOfPb
                        Case 1
                            If chbBigImgTop.Checked Then
                                defPicSize = New Size(iWidth - 60, iHeight / 3 - 20)
                            Else
                                defPicSize = New Size(iWidth - 60, iHeight / 3 - 80)
                            End If
                        Case 2
                            If chbBigImgTop.Checked Then
                                defPicSize = New Size(iWidth - 60, iHeight / 3 - 80)
                            Else
                                defPicSize = New Size(iWidth - 60, iHeight / 3 - 20)
                            End If
                        Case 3 To 4
                            defPicSize = New Size(iWidth / 2 - 50, iHeight / 3 - 50)
                    End Select
                ElseIf rb4_stupen.Checked Then
                    defPicSize = New Size(iWidth / 2 - 43, iHeight / 2 - 60)
                ElseIf rb2_stupen.Checked Then
                    defPicSize = New Size(iWidth - 43, iHeight / 2 - 60)
                Else
                    defPicSize = New Size(iWidth - 50, iHeight - 50)
                End If

                ' Only picture boxes advance iNumOfPb, so captions between pictures do not shift
                ' the numbering.
                If Not pb Is Nothing Then
                    pb.Size = defPicSize
                    iNumOfPb = iNumOfPb + 1
                Else
                    ' For a control that is neither PictureBox nor TextBox, tb is Nothing; the
                    ' exception goes to the empty Catch and that control is skipped.
                    Dim ft As New Font(Me.Font.FontFamily, 11)
                    tb.Font = ft

                    ' Example at width 1000: tags 1 and 5 get a 450 px left margin, tag 4 also 450
                    ' with 10 on top, tag 2 gets 220, tag 3 gets 370, tags 6 and 8 get 240 (10 on
                    ' top), tags 7 and 9 get 353 from 333.33 + 20. Other Tag values keep their
                    ' margin.
                    Select Case tb.Tag
                        Case 1
                            tb.Margin = New Padding(iWidth / 2 - 50, 0, 0, 0)
                        Case 2
                            tb.Margin = New Padding(iWidth / 4 - 30, 0, 0, 0)
                        Case 3
                            tb.Margin = New Padding(iWidth / 4 + 120, 0, 0, 0)
                        Case 4
                            tb.Margin = New Padding(iWidth / 2 - 50, 10, 0, 0)
                        Case 5
                            tb.Margin = New Padding(iWidth / 2 - 50, 0, 0, 0)
                        Case 6
                            tb.Margin = New Padding(iWidth / 4 - 10, 10, 0, 0)
                        Case 7
                            tb.Margin = New Padding(iWidth / 3 + 20, 0, 0, 0)
                        Case 8
                            tb.Margin = New Padding(iWidth / 4 - 10, 10, 0, 0)
                        Case 9
                            tb.Margin = New Padding(iWidth / 3 + 20, 0, 0, 0)
                    End Select

                End If
            Catch ex As Exception

            End Try
        Next
    End Sub
End Class

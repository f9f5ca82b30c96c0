Partial Class fSurveyEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Plain layout: area, monitoring type and author on the left; the edit tabs on the right.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        StatusStrip1 = New StatusStrip : myStatusLabel = New ToolStripStatusLabel : ProgressBar1 = New ToolStripProgressBar
        SplitContainer1 = New SplitContainer : TabControl1 = New TabControl : TabControl2 = New TabControl : TabControl3 = New TabControl
        tpEditBHs = New TabPage : tpData = New TabPage : tpAddSingle = New TabPage : tpAddBatch = New TabPage : tpDelete = New TabPage
        tpLimits = New TabPage : tpAddNewInclino = New TabPage : tpDelInclino = New TabPage
        TableLayoutPanel1 = New TableLayoutPanel : TableLayoutPanel3 = New TableLayoutPanel : TableLayoutPanel4 = New TableLayoutPanel
        TableLayoutPanel12 = New TableLayoutPanel : TableLayoutPanel13 = New TableLayoutPanel : TableLayoutPanel14 = New TableLayoutPanel
        TableLayoutPanel15 = New TableLayoutPanel : TableLayoutPanel17 = New TableLayoutPanel
        TableLayoutPanel18 = New TableLayoutPanel : TableLayoutPanel19 = New TableLayoutPanel
        TableLayoutPanel20 = New TableLayoutPanel : TableLayoutPanel34 = New TableLayoutPanel : TableLayoutPanel25 = New TableLayoutPanel
        TableLayoutPanel26 = New TableLayoutPanel
        Label1 = New Label : Label2 = New Label : Label3 = New Label : Label4 = New Label : Label5 = New Label : Label6 = New Label
        Label7 = New Label : Label8 = New Label : Label10 = New Label : Label11 = New Label : Label12 = New Label
        Label13 = New Label : Label15 = New Label : Label16 = New Label : Label18 = New Label : Label20 = New Label
        cbArea = New ComboBox : cbMonit = New ComboBox : cbAuthor = New ComboBox : cbObject = New ComboBox
        cbObj2Del = New ComboBox : cbDate2Del = New ComboBox
        tbName = New TextBox : tbX = New TextBox : tbY = New TextBox : tbRL = New TextBox : tbDatRL = New TextBox : tbDepth = New TextBox
        tbStationing = New TextBox : tbDesc = New TextBox : tbLimitValueAnFor = New TextBox
        btEditAuthor = New Button : btCreate = New Button : btPaste = New Button : btClear = New Button : btAddBHs = New Button
        btDelete = New Button : btSaveDatalog = New Button : btPasteNewData = New Button : btClearNewData = New Button
        btCheckNewData = New Button : btSaveNewData = New Button : btDeleteData = New Button : btViewWarn = New Button
        btOpenFile = New Button : btHeurValPar = New Button : btHeurObj = New Button : chbWarnEditObjs = New CheckBox : chbFirstDate = New CheckBox
        dgvBatchBHs = New DataGridView : dgvObject = New DataGridView : dgvNewData = New DataGridView
        dgvData2Del = New DataGridView : dgvLimits = New DataGridView
        ContextMenuStrip1 = New ContextMenuStrip(Me.components) : tsmiDelete = New ToolStripMenuItem : OpenFileDialog1 = New OpenFileDialog
        bWorker = New System.ComponentModel.BackgroundWorker : bWorkerLimits = New System.ComponentModel.BackgroundWorker
        Me.SuspendLayout()

        For Each oLabel As Label In {Label1, Label2, Label3, Label4, Label5, Label6, Label7, Label8, Label10, Label11, Label12,
                                     Label13, Label15, Label16, Label18, Label20}
            oLabel.AutoSize = True
            oLabel.Anchor = AnchorStyles.Left
        Next
        For Each oCombo As ComboBox In {cbArea, cbMonit, cbAuthor, cbObject, cbObj2Del, cbDate2Del}
            oCombo.DropDownStyle = ComboBoxStyle.DropDownList
            oCombo.Dock = DockStyle.Fill
        Next
        cbObj2Del.Width = 200
        cbDate2Del.Width = 200
        For Each oText As TextBox In {tbName, tbX, tbY, tbRL, tbDatRL, tbDepth, tbStationing, tbDesc, tbLimitValueAnFor}
            oText.Dock = DockStyle.Fill
        Next
        For Each oButton As Button In {btEditAuthor, btCreate, btPaste, btClear, btAddBHs, btDelete, btSaveDatalog, btPasteNewData,
                                       btClearNewData, btCheckNewData, btSaveNewData, btDeleteData, btViewWarn,
                                       btOpenFile, btHeurValPar, btHeurObj}
            oButton.AutoSize = True
        Next
        btEditAuthor.Text = "..."
        btHeurValPar.Text = "Heuristics - values"
        btHeurObj.Text = "Heuristics - objects"
        ' Pasted batches and the limits are checked and saved up to the last row, so the grids get no empty new row.
        For Each oGrid As DataGridView In {dgvBatchBHs, dgvObject, dgvNewData, dgvData2Del, dgvLimits}
            oGrid.Dock = DockStyle.Fill
            oGrid.AllowUserToAddRows = False
        Next
        dgvObject.ReadOnly = True
        dgvData2Del.ReadOnly = True

        StatusStrip1.Items.AddRange(New ToolStripItem() {myStatusLabel, ProgressBar1})
        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer1.Size = New Size(1000, 678)
        SplitContainer1.SplitterDistance = 300
        SplitContainer1.Panel1.Controls.Add(TableLayoutPanel1)
        SplitContainer1.Panel2.Controls.Add(TabControl1)
        PlaceControls(TableLayoutPanel1, 2, 1, -1, {Label1, cbArea, Label2, cbMonit, Label11, Nothing, Label3, TableLayoutPanel19})
        TableLayoutPanel1.SetColumnSpan(Label11, 2)
        PlaceControls(TableLayoutPanel19, 2, 0, -1, {cbAuthor, btEditAuthor})

        TabControl1.Dock = DockStyle.Fill
        TabControl1.TabPages.AddRange({tpEditBHs, tpData})
        tpEditBHs.Controls.Add(TabControl2)
        TabControl2.Dock = DockStyle.Fill
        TabControl2.TabPages.AddRange({tpAddSingle, tpAddBatch, tpDelete, tpLimits})
        tpAddSingle.Controls.Add(TableLayoutPanel4)
        PlaceControls(TableLayoutPanel4, 2, 1, -1, {Label12, tbName, Label4, tbX, Label5, tbY, Label7, tbRL, Label8, tbDatRL, Label10, tbDepth,
                      Label13, tbStationing, Label6, tbDesc, Label20, tbLimitValueAnFor, Nothing, btCreate})
        tpAddBatch.Controls.Add(TableLayoutPanel3)
        PlaceControls(TableLayoutPanel3, 1, 0, 1, {TableLayoutPanel18, dgvBatchBHs})
        PlaceControls(TableLayoutPanel18, 3, -1, -1, {btPaste, btClear, btAddBHs})
        tpDelete.Controls.Add(TableLayoutPanel12)
        PlaceControls(TableLayoutPanel12, 1, 0, 1, {TableLayoutPanel13, dgvObject, btDelete})
        PlaceControls(TableLayoutPanel13, 2, 1, -1, {Label18, cbObject})
        tpLimits.Controls.Add(TableLayoutPanel20)
        PlaceControls(TableLayoutPanel20, 1, 0, 0, {dgvLimits, TableLayoutPanel34})
        PlaceControls(TableLayoutPanel34, 3, -1, -1, {btSaveDatalog, btViewWarn, chbWarnEditObjs})
        chbWarnEditObjs.AutoSize = True

        tpData.Controls.Add(TabControl3)
        TabControl3.Dock = DockStyle.Fill
        TabControl3.TabPages.AddRange({tpAddNewInclino, tpDelInclino})
        tpAddNewInclino.Controls.Add(TableLayoutPanel14)
        PlaceControls(TableLayoutPanel14, 1, 0, 2, {TableLayoutPanel17, TableLayoutPanel15, dgvNewData})
        PlaceControls(TableLayoutPanel17, 5, -1, -1, {btPasteNewData, btOpenFile, btClearNewData, btCheckNewData, btSaveNewData})
        PlaceControls(TableLayoutPanel15, 3, -1, -1, {chbFirstDate, btHeurValPar, btHeurObj})
        chbFirstDate.AutoSize = True
        tpDelInclino.Controls.Add(TableLayoutPanel25)
        PlaceControls(TableLayoutPanel25, 1, 0, 1, {TableLayoutPanel26, dgvData2Del})
        PlaceControls(TableLayoutPanel26, 5, -1, -1, {Label15, cbObj2Del, Label16, cbDate2Del, btDeleteData})

        ContextMenuStrip1.Items.Add(tsmiDelete)

        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.ClientSize = New Size(1000, 700)
        Me.Controls.Add(SplitContainer1)
        Me.Controls.Add(StatusStrip1)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub


    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents myStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbMonit As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cbArea As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel19 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cbAuthor As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btEditAuthor As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpEditBHs As System.Windows.Forms.TabPage
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents tpAddSingle As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btCreate As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbX As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbY As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tbRL As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbDatRL As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel21 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tbDepth As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel22 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents tbStationing As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel28 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents tbLimitValueAnFor As System.Windows.Forms.TextBox
    Friend WithEvents tpAddBatch As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvBatchBHs As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel18 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btPaste As System.Windows.Forms.Button
    Friend WithEvents btAddBHs As System.Windows.Forms.Button
    Friend WithEvents btClear As System.Windows.Forms.Button
    Friend WithEvents tpDelete As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel12 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvObject As System.Windows.Forms.DataGridView
    Friend WithEvents btDelete As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cbObject As System.Windows.Forms.ComboBox
    Friend WithEvents tpLimits As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel20 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btSaveDatalog As System.Windows.Forms.Button
    Friend WithEvents tpData As System.Windows.Forms.TabPage
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents tpAddNewInclino As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel14 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel17 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btPasteNewData As System.Windows.Forms.Button
End Class

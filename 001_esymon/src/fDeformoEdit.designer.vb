Partial Class fDeformoEdit
    Inherits System.Windows.Forms.Form

    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents myStatusLabel As ToolStripStatusLabel
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tpEditBHs As TabPage
    Friend WithEvents tpData As TabPage
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents cbMonit As ComboBox
    Friend WithEvents cbArea As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents tpAddSingle As TabPage
    Friend WithEvents btCreate As Button
    Friend WithEvents tbDesc As TextBox
    Friend WithEvents tbY As TextBox
    Friend WithEvents tbX As TextBox
    Friend WithEvents tbName As TextBox
    Friend WithEvents tbDatRL As TextBox
    Friend WithEvents tbRL As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents tpAddBatch As TabPage
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents dgvBatchBHs As DataGridView
    Friend WithEvents btClear As Button
    Friend WithEvents btPaste As Button
    Friend WithEvents btAddBHs As Button
    Friend WithEvents tpDelete As TabPage
    Friend WithEvents cbObject As ComboBox
    Friend WithEvents dgvObject As DataGridView
    Friend WithEvents btDelete As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents tsmiDelete As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel18 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents dtpNewData As DateTimePicker
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents cbObjectNewData As ComboBox
    Friend WithEvents dgvNewData As DataGridView
    Friend WithEvents TableLayoutPanel19 As TableLayoutPanel
    Friend WithEvents cbAuthor As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ProgressBar1 As ToolStripProgressBar
    Friend WithEvents btEditAuthor As Button
    Friend WithEvents TableLayoutPanel21 As TableLayoutPanel
    Friend WithEvents Label10 As Label
    Friend WithEvents tbDepth As TextBox
    Friend WithEvents TableLayoutPanel22 As TableLayoutPanel
    Friend WithEvents Label13 As Label
    Friend WithEvents tbStationing As TextBox
    Friend WithEvents TableLayoutPanel17 As TableLayoutPanel
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer. Plain layout: split container (left selection, right tabs), status strip below.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New StatusStrip()
        Me.myStatusLabel = New ToolStripStatusLabel()
        Me.SplitContainer1 = New SplitContainer()
        Me.TableLayoutPanel1 = New TableLayoutPanel()
        Me.TabControl1 = New TabControl()
        Me.tpEditBHs = New TabPage()
        Me.tpData = New TabPage()
        Me.TableLayoutPanel2 = New TableLayoutPanel()
        Me.Label1 = New Label()
        Me.TableLayoutPanel6 = New TableLayoutPanel()
        Me.Label2 = New Label()
        Me.cbMonit = New ComboBox()
        Me.cbArea = New ComboBox()
        Me.Label11 = New Label()
        Me.TabControl2 = New TabControl()
        Me.tpAddSingle = New TabPage()
        Me.btCreate = New Button()
        Me.tbDesc = New TextBox()
        Me.tbY = New TextBox()
        Me.tbX = New TextBox()
        Me.tbName = New TextBox()
        Me.tbDatRL = New TextBox()
        Me.tbRL = New TextBox()
        Me.Label8 = New Label()
        Me.Label7 = New Label()
        Me.Label6 = New Label()
        Me.Label5 = New Label()
        Me.Label4 = New Label()
        Me.Label12 = New Label()
        Me.tpAddBatch = New TabPage()
        Me.TableLayoutPanel3 = New TableLayoutPanel()
        Me.dgvBatchBHs = New DataGridView()
        Me.btClear = New Button()
        Me.btPaste = New Button()
        Me.btAddBHs = New Button()
        Me.tpDelete = New TabPage()
        Me.cbObject = New ComboBox()
        Me.dgvObject = New DataGridView()
        Me.btDelete = New Button()
        Me.Label18 = New Label()
        Me.TableLayoutPanel4 = New TableLayoutPanel()
        Me.TableLayoutPanel5 = New TableLayoutPanel()
        Me.TableLayoutPanel7 = New TableLayoutPanel()
        Me.TableLayoutPanel8 = New TableLayoutPanel()
        Me.TableLayoutPanel9 = New TableLayoutPanel()
        Me.TableLayoutPanel10 = New TableLayoutPanel()
        Me.TableLayoutPanel11 = New TableLayoutPanel()
        Me.TableLayoutPanel12 = New TableLayoutPanel()
        Me.TableLayoutPanel13 = New TableLayoutPanel()
        Me.ContextMenuStrip1 = New ContextMenuStrip(Me.components)
        Me.tsmiDelete = New ToolStripMenuItem()
        Me.TableLayoutPanel18 = New TableLayoutPanel()
        Me.TableLayoutPanel14 = New TableLayoutPanel()
        Me.dtpNewData = New DateTimePicker()
        Me.TableLayoutPanel15 = New TableLayoutPanel()
        Me.cbObjectNewData = New ComboBox()
        Me.dgvNewData = New DataGridView()
        Me.TableLayoutPanel19 = New TableLayoutPanel()
        Me.cbAuthor = New ComboBox()
        Me.Label3 = New Label()
        Me.ProgressBar1 = New ToolStripProgressBar()
        Me.btEditAuthor = New Button()
        Me.TableLayoutPanel21 = New TableLayoutPanel()
        Me.Label10 = New Label()
        Me.tbDepth = New TextBox()
        Me.TableLayoutPanel22 = New TableLayoutPanel()
        Me.Label13 = New Label()
        Me.tbStationing = New TextBox()
        Me.TableLayoutPanel17 = New TableLayoutPanel()
        Me.btPasteNewData = New Button()
        Me.btClearNewData = New Button()
        Me.btSaveNewData = New Button()
        Me.btCheckNewData = New Button()
        Me.Label14 = New Label()
        Me.TabControl3 = New TabControl()
        Me.tpAddNewInclino = New TabPage()
        Me.tpDelInclino = New TabPage()
        Me.TableLayoutPanel25 = New TableLayoutPanel()
        Me.TableLayoutPanel26 = New TableLayoutPanel()
        Me.cbObj2Del = New ComboBox()
        Me.Label15 = New Label()
        Me.TableLayoutPanel27 = New TableLayoutPanel()
        Me.cbDate2Del = New ComboBox()
        Me.Label16 = New Label()
        Me.btDeleteData = New Button()
        Me.dgvData2Del = New DataGridView()
        Me.Label17 = New Label()
        Me.bWorker = New System.ComponentModel.BackgroundWorker()
        Me.tpProfile = New TabPage()
        Me.TableLayoutPanel20 = New TableLayoutPanel()
        Me.TableLayoutPanel23 = New TableLayoutPanel()
        Me.Label9 = New Label()
        Me.cbObjectDatalog = New ComboBox()
        Me.dgvObjectDatalog = New DataGridView()
        Me.ContextMenuStrip2 = New ContextMenuStrip(Me.components)
        Me.tsmiInsertRow = New ToolStripMenuItem()
        Me.tsmiDeleteRow = New ToolStripMenuItem()
        Me.TableLayoutPanel24 = New TableLayoutPanel()
        Me.btSaveDatalog = New Button()
        Me.TableLayoutPanel16 = New TableLayoutPanel()
        Me.Label19 = New Label()
        Me.tbGeology = New TextBox()
        Me.SuspendLayout()
        ' Rozvržení: fRow klade prvky vedle sebe (šířky v %), fCol pod sebe (výšky v px, 0 = zbytek, Nothing = prázdný řádek).
        Dim fRow = Sub(tlp As TableLayoutPanel, c() As Control, w() As Single)
                       tlp.Dock = DockStyle.Fill : tlp.ColumnCount = c.Length : tlp.RowCount = 1
                       tlp.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
                       For i As Integer = 0 To c.Length - 1
                           tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, w(i)))
                           c(i).Dock = DockStyle.Fill
                           If TypeOf c(i) Is Label Then CType(c(i), Label).TextAlign = ContentAlignment.MiddleLeft
                           tlp.Controls.Add(c(i), i, 0)
                       Next
                   End Sub
        Dim fCol = Sub(tlp As TableLayoutPanel, c() As Control, h() As Single)
                       tlp.Dock = DockStyle.Fill : tlp.ColumnCount = 1 : tlp.RowCount = c.Length
                       tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
                       For i As Integer = 0 To c.Length - 1
                           tlp.RowStyles.Add(If(h(i) = 0, New RowStyle(SizeType.Percent, 100), New RowStyle(SizeType.Absolute, h(i))))
                           If c(i) Is Nothing Then Continue For
                           c(i).Dock = DockStyle.Fill
                           If TypeOf c(i) Is Label Then CType(c(i), Label).TextAlign = ContentAlignment.MiddleLeft
                           tlp.Controls.Add(c(i), 0, i)
                       Next
                   End Sub
        Me.StatusStrip1.Items.AddRange(New ToolStripItem() {Me.myStatusLabel, Me.ProgressBar1})
        Me.myStatusLabel.Spring = True
        Me.myStatusLabel.TextAlign = ContentAlignment.MiddleLeft
        Me.ContextMenuStrip1.Items.Add(Me.tsmiDelete)
        Me.ContextMenuStrip2.Items.AddRange(New ToolStripItem() {Me.tsmiInsertRow, Me.tsmiDeleteRow})
        For Each cb As ComboBox In {Me.cbArea, Me.cbMonit, Me.cbAuthor, Me.cbObject, Me.cbObjectDatalog, Me.cbObjectNewData, Me.cbObj2Del, Me.cbDate2Del}
            cb.DropDownStyle = ComboBoxStyle.DropDownList
        Next
        For Each dgv As DataGridView In {Me.dgvBatchBHs, Me.dgvObject, Me.dgvNewData, Me.dgvData2Del}
            dgv.AllowUserToAddRows = False
        Next
        Me.dgvObject.ReadOnly = True
        Me.dgvObject.AllowUserToDeleteRows = False
        Me.dgvData2Del.ReadOnly = True
        Me.dtpNewData.Format = DateTimePickerFormat.Custom
        Me.dtpNewData.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.btEditAuthor.Text = "..."
        'left: area, monitoring type, author, CRS
        fRow(Me.TableLayoutPanel2, {Me.Label1, Me.cbArea}, {35, 65})
        fRow(Me.TableLayoutPanel6, {Me.Label2, Me.cbMonit}, {35, 65})
        fRow(Me.TableLayoutPanel19, {Me.Label3, Me.cbAuthor, Me.btEditAuthor}, {35, 50, 15})
        fCol(Me.TableLayoutPanel1, {Me.TableLayoutPanel2, Me.TableLayoutPanel6, Me.TableLayoutPanel19, Me.Label11, Nothing}, {32, 32, 32, 45, 0})
        'objects: single point, batch, delete, depths of the measuring points
        fRow(Me.TableLayoutPanel5, {Me.Label12, Me.tbName}, {35, 65})
        fRow(Me.TableLayoutPanel7, {Me.Label4, Me.tbX}, {35, 65})
        fRow(Me.TableLayoutPanel8, {Me.Label5, Me.tbY}, {35, 65})
        fRow(Me.TableLayoutPanel9, {Me.Label7, Me.tbRL}, {35, 65})
        fRow(Me.TableLayoutPanel10, {Me.Label8, Me.tbDatRL}, {35, 65})
        fRow(Me.TableLayoutPanel21, {Me.Label10, Me.tbDepth}, {35, 65})
        fRow(Me.TableLayoutPanel22, {Me.Label13, Me.tbStationing}, {35, 65})
        fRow(Me.TableLayoutPanel11, {Me.Label6, Me.tbDesc}, {35, 65})
        fCol(Me.TableLayoutPanel4, {Me.TableLayoutPanel5, Me.TableLayoutPanel7, Me.TableLayoutPanel8, Me.TableLayoutPanel9, Me.TableLayoutPanel10, Me.TableLayoutPanel21,
                                    Me.TableLayoutPanel22, Me.TableLayoutPanel11, Me.btCreate, Nothing}, {32, 32, 32, 32, 32, 32, 32, 32, 35, 0})
        fRow(Me.TableLayoutPanel18, {Me.btPaste, Me.btClear, Me.btAddBHs}, {33, 33, 34})
        fCol(Me.TableLayoutPanel3, {Me.dgvBatchBHs, Me.TableLayoutPanel18}, {0, 35})
        fRow(Me.TableLayoutPanel13, {Me.Label18, Me.cbObject}, {35, 65})
        fCol(Me.TableLayoutPanel12, {Me.TableLayoutPanel13, Me.dgvObject, Me.btDelete}, {32, 0, 35})
        fRow(Me.TableLayoutPanel23, {Me.Label9, Me.cbObjectDatalog}, {35, 65})
        fRow(Me.TableLayoutPanel24, {Me.btSaveDatalog}, {100})
        fCol(Me.TableLayoutPanel20, {Me.TableLayoutPanel23, Me.dgvObjectDatalog, Me.TableLayoutPanel24}, {32, 0, 35})
        Me.tpAddSingle.Controls.Add(Me.TableLayoutPanel4)
        Me.tpAddBatch.Controls.Add(Me.TableLayoutPanel3)
        Me.tpDelete.Controls.Add(Me.TableLayoutPanel12)
        Me.tpProfile.Controls.Add(Me.TableLayoutPanel20)
        Me.TabControl2.TabPages.AddRange({Me.tpAddSingle, Me.tpAddBatch, Me.tpDelete, Me.tpProfile})
        Me.TabControl2.Dock = DockStyle.Fill
        Me.tpEditBHs.Controls.Add(Me.TabControl2)
        'data: new measurement of one object, deleting a measurement
        fRow(Me.TableLayoutPanel15, {Me.Label14, Me.cbObjectNewData, Me.Label17, Me.dtpNewData}, {15, 35, 15, 35})
        fRow(Me.TableLayoutPanel16, {Me.Label19, Me.tbGeology}, {35, 65})
        fRow(Me.TableLayoutPanel17, {Me.btPasteNewData, Me.btClearNewData, Me.btCheckNewData, Me.btSaveNewData}, {25, 25, 25, 25})
        fCol(Me.TableLayoutPanel14, {Me.TableLayoutPanel15, Me.TableLayoutPanel16, Me.dgvNewData, Me.TableLayoutPanel17}, {32, 32, 0, 35})
        fRow(Me.TableLayoutPanel26, {Me.Label15, Me.cbObj2Del}, {35, 65})
        fRow(Me.TableLayoutPanel27, {Me.Label16, Me.cbDate2Del}, {35, 65})
        fCol(Me.TableLayoutPanel25, {Me.TableLayoutPanel26, Me.TableLayoutPanel27, Me.dgvData2Del, Me.btDeleteData}, {32, 32, 0, 35})
        Me.tpAddNewInclino.Controls.Add(Me.TableLayoutPanel14)
        Me.tpDelInclino.Controls.Add(Me.TableLayoutPanel25)
        Me.TabControl3.TabPages.AddRange({Me.tpAddNewInclino, Me.tpDelInclino})
        Me.TabControl3.Dock = DockStyle.Fill
        Me.tpData.Controls.Add(Me.TabControl3)
        Me.TabControl1.TabPages.AddRange({Me.tpEditBHs, Me.tpData})
        Me.TabControl1.Dock = DockStyle.Fill
        'form
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Dock = DockStyle.Fill
        Me.SplitContainer1.FixedPanel = FixedPanel.Panel1
        Me.SplitContainer1.Size = New Size(1000, 628)
        Me.SplitContainer1.SplitterDistance = 300
        Me.ClientSize = New Size(1000, 650)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "fDeformoEdit"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class

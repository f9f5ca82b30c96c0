Partial Class fDocuLorralinEdit
    Inherits System.Windows.Forms.Form

    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents myStatusLabel As ToolStripStatusLabel
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents tsmiDelete As ToolStripMenuItem
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents cbMonit As ComboBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents cbArea As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents TableLayoutPanel19 As TableLayoutPanel
    Friend WithEvents cbAuthor As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents btEditAuthor As Button
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tpEditBHs As TabPage
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents tpAddSingle As TabPage
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents btCreate As Button
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Label12 As Label
    Friend WithEvents tbName As TextBox
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents tbX As TextBox
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents tbY As TextBox
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents Label7 As Label
    Friend WithEvents tbRL As TextBox
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents tbDatRL As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents TableLayoutPanel21 As TableLayoutPanel
    Friend WithEvents Label10 As Label
    Friend WithEvents tbDepth As TextBox
    Friend WithEvents TableLayoutPanel22 As TableLayoutPanel
    Friend WithEvents Label13 As Label
    Friend WithEvents tbStationing As TextBox
    Friend WithEvents tpAddBatch As TabPage
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents dgvBatchBHs As DataGridView
    Friend WithEvents TableLayoutPanel18 As TableLayoutPanel
    Friend WithEvents btPaste As Button
    Friend WithEvents btAddBHs As Button
    Friend WithEvents btClear As Button
    Friend WithEvents tpDelete As TabPage
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents dgvObject As DataGridView
    Friend WithEvents btDelete As Button
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents Label18 As Label
    Friend WithEvents cbObject As ComboBox
    Friend WithEvents tpData As TabPage
    Friend WithEvents rtbDesc As RichTextBox
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents btManageDocu As Button
    Friend WithEvents gbGeol_dok As GroupBox
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents cbTunnelTube As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents cbStope As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    'Required by the Windows Form Designer. Plain layout: split container (left selection, right tabs), status strip below.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New StatusStrip()
        Me.myStatusLabel = New ToolStripStatusLabel()
        Me.ContextMenuStrip1 = New ContextMenuStrip(Me.components)
        Me.tsmiDelete = New ToolStripMenuItem()
        Me.SplitContainer1 = New SplitContainer()
        Me.TableLayoutPanel1 = New TableLayoutPanel()
        Me.TableLayoutPanel6 = New TableLayoutPanel()
        Me.Label2 = New Label()
        Me.cbMonit = New ComboBox()
        Me.TableLayoutPanel2 = New TableLayoutPanel()
        Me.cbArea = New ComboBox()
        Me.Label1 = New Label()
        Me.Label11 = New Label()
        Me.TableLayoutPanel19 = New TableLayoutPanel()
        Me.cbAuthor = New ComboBox()
        Me.Label3 = New Label()
        Me.btEditAuthor = New Button()
        Me.TabControl1 = New TabControl()
        Me.tpEditBHs = New TabPage()
        Me.TabControl2 = New TabControl()
        Me.tpAddSingle = New TabPage()
        Me.TableLayoutPanel4 = New TableLayoutPanel()
        Me.btCreate = New Button()
        Me.TableLayoutPanel5 = New TableLayoutPanel()
        Me.Label12 = New Label()
        Me.tbName = New TextBox()
        Me.TableLayoutPanel7 = New TableLayoutPanel()
        Me.Label4 = New Label()
        Me.tbX = New TextBox()
        Me.TableLayoutPanel8 = New TableLayoutPanel()
        Me.Label5 = New Label()
        Me.tbY = New TextBox()
        Me.TableLayoutPanel9 = New TableLayoutPanel()
        Me.Label7 = New Label()
        Me.tbRL = New TextBox()
        Me.TableLayoutPanel10 = New TableLayoutPanel()
        Me.tbDatRL = New TextBox()
        Me.Label8 = New Label()
        Me.TableLayoutPanel11 = New TableLayoutPanel()
        Me.Label6 = New Label()
        Me.TableLayoutPanel21 = New TableLayoutPanel()
        Me.Label10 = New Label()
        Me.tbDepth = New TextBox()
        Me.TableLayoutPanel22 = New TableLayoutPanel()
        Me.Label13 = New Label()
        Me.tbStationing = New TextBox()
        Me.tpAddBatch = New TabPage()
        Me.TableLayoutPanel3 = New TableLayoutPanel()
        Me.dgvBatchBHs = New DataGridView()
        Me.TableLayoutPanel18 = New TableLayoutPanel()
        Me.btPaste = New Button()
        Me.btAddBHs = New Button()
        Me.btClear = New Button()
        Me.tpDelete = New TabPage()
        Me.TableLayoutPanel12 = New TableLayoutPanel()
        Me.dgvObject = New DataGridView()
        Me.btDelete = New Button()
        Me.TableLayoutPanel13 = New TableLayoutPanel()
        Me.Label18 = New Label()
        Me.cbObject = New ComboBox()
        Me.tpData = New TabPage()
        Me.rtbDesc = New RichTextBox()
        Me.TableLayoutPanel14 = New TableLayoutPanel()
        Me.btManageDocu = New Button()
        Me.gbGeol_dok = New GroupBox()
        Me.TableLayoutPanel15 = New TableLayoutPanel()
        Me.cbTunnelTube = New ComboBox()
        Me.Label17 = New Label()
        Me.cbStope = New ComboBox()
        Me.Label15 = New Label()
        Me.Label16 = New Label()
        Me.cbTunnelMouth = New ComboBox()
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
        Me.StatusStrip1.Items.Add(Me.myStatusLabel)
        Me.myStatusLabel.Spring = True
        Me.myStatusLabel.TextAlign = ContentAlignment.MiddleLeft
        Me.ContextMenuStrip1.Items.Add(Me.tsmiDelete)
        For Each cb As ComboBox In {Me.cbArea, Me.cbMonit, Me.cbAuthor, Me.cbObject, Me.cbTunnelTube, Me.cbTunnelMouth, Me.cbStope}
            cb.DropDownStyle = ComboBoxStyle.DropDownList
        Next
        Me.dgvBatchBHs.AllowUserToAddRows = False
        Me.dgvObject.AllowUserToAddRows = False
        Me.dgvObject.AllowUserToDeleteRows = False
        Me.dgvObject.ReadOnly = True
        Me.btEditAuthor.Text = "..."
        'left: area, monitoring type, author, CRS
        fRow(Me.TableLayoutPanel2, {Me.Label1, Me.cbArea}, {35, 65})
        fRow(Me.TableLayoutPanel6, {Me.Label2, Me.cbMonit}, {35, 65})
        fRow(Me.TableLayoutPanel19, {Me.Label3, Me.cbAuthor, Me.btEditAuthor}, {35, 50, 15})
        fCol(Me.TableLayoutPanel1, {Me.TableLayoutPanel2, Me.TableLayoutPanel6, Me.TableLayoutPanel19, Me.Label11, Nothing}, {32, 32, 32, 45, 0})
        'objects: single point (with tube, mouth and stope), batch, delete
        fRow(Me.TableLayoutPanel5, {Me.Label12, Me.tbName}, {35, 65})
        fRow(Me.TableLayoutPanel7, {Me.Label4, Me.tbX}, {35, 65})
        fRow(Me.TableLayoutPanel8, {Me.Label5, Me.tbY}, {35, 65})
        fRow(Me.TableLayoutPanel9, {Me.Label7, Me.tbRL}, {35, 65})
        fRow(Me.TableLayoutPanel10, {Me.Label8, Me.tbDatRL}, {35, 65})
        fRow(Me.TableLayoutPanel21, {Me.Label10, Me.tbDepth}, {35, 65})
        fRow(Me.TableLayoutPanel22, {Me.Label13, Me.tbStationing}, {35, 65})
        fRow(Me.TableLayoutPanel15, {Me.Label17, Me.cbTunnelTube, Me.Label15, Me.cbTunnelMouth, Me.Label16, Me.cbStope}, {12, 21, 12, 21, 12, 22})
        Me.gbGeol_dok.Controls.Add(Me.TableLayoutPanel15)
        fCol(Me.TableLayoutPanel11, {Me.Label6, Me.rtbDesc}, {25, 0})
        fCol(Me.TableLayoutPanel4, {Me.TableLayoutPanel5, Me.TableLayoutPanel7, Me.TableLayoutPanel8, Me.TableLayoutPanel9, Me.TableLayoutPanel10, Me.TableLayoutPanel21,
                                    Me.TableLayoutPanel22, Me.gbGeol_dok, Me.TableLayoutPanel11, Me.btCreate}, {32, 32, 32, 32, 32, 32, 32, 55, 0, 35})
        fRow(Me.TableLayoutPanel18, {Me.btPaste, Me.btClear, Me.btAddBHs}, {33, 33, 34})
        fCol(Me.TableLayoutPanel3, {Me.dgvBatchBHs, Me.TableLayoutPanel18}, {0, 35})
        fRow(Me.TableLayoutPanel13, {Me.Label18, Me.cbObject}, {35, 65})
        fCol(Me.TableLayoutPanel12, {Me.TableLayoutPanel13, Me.dgvObject, Me.btDelete}, {32, 0, 35})
        Me.tpAddSingle.Controls.Add(Me.TableLayoutPanel4)
        Me.tpAddBatch.Controls.Add(Me.TableLayoutPanel3)
        Me.tpDelete.Controls.Add(Me.TableLayoutPanel12)
        Me.TabControl2.TabPages.AddRange({Me.tpAddSingle, Me.tpAddBatch, Me.tpDelete})
        Me.TabControl2.Dock = DockStyle.Fill
        Me.tpEditBHs.Controls.Add(Me.TabControl2)
        'documents
        fCol(Me.TableLayoutPanel14, {Me.btManageDocu, Nothing}, {35, 0})
        Me.tpData.Controls.Add(Me.TableLayoutPanel14)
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
        Me.Name = "fDocuLorralinEdit"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class

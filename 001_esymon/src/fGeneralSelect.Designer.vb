<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fGeneralSelect
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ssInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.btGetAvailData = New System.Windows.Forms.Button()
        Me.tcMonitObj = New System.Windows.Forms.TabControl()
        Me.tp1 = New System.Windows.Forms.TabPage()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.chbDepth = New System.Windows.Forms.CheckBox()
        Me.tbDepth = New System.Windows.Forms.TextBox()
        Me.chbGeology = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbGeology = New System.Windows.Forms.ListBox()
        Me.chbValueType = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbValueType = New System.Windows.Forms.ListBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.btShowGraph = New System.Windows.Forms.Button()
        Me.lblSQL = New System.Windows.Forms.Label()
        Me.btShowInclino = New System.Windows.Forms.Button()
        Me.btShowDeformo = New System.Windows.Forms.Button()
        Me.StatusStrip1.SuspendLayout()
        Me.tcMonitObj.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ssInfo, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 1684)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(3, 0, 37, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(2688, 54)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ssInfo
        '
        Me.ssInfo.Name = "ssInfo"
        Me.ssInfo.Size = New System.Drawing.Size(904, 41)
        Me.ssInfo.Spring = True
        Me.ssInfo.Text = "Ready..."
        Me.ssInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripProgressBar1.AutoSize = False
        Me.ToolStripProgressBar1.MarqueeAnimationSpeed = 0
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(1740, 38)
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'btGetAvailData
        '
        Me.btGetAvailData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btGetAvailData.Location = New System.Drawing.Point(9, 955)
        Me.btGetAvailData.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btGetAvailData.Name = "btGetAvailData"
        Me.btGetAvailData.Size = New System.Drawing.Size(875, 55)
        Me.btGetAvailData.TabIndex = 3
        Me.btGetAvailData.Text = "Apply filter"
        Me.btGetAvailData.UseVisualStyleBackColor = True
        '
        'tcMonitObj
        '
        Me.tcMonitObj.Controls.Add(Me.tp1)
        Me.tcMonitObj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMonitObj.Location = New System.Drawing.Point(0, 0)
        Me.tcMonitObj.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tcMonitObj.Name = "tcMonitObj"
        Me.tcMonitObj.SelectedIndex = 0
        Me.tcMonitObj.Size = New System.Drawing.Size(1784, 1684)
        Me.tcMonitObj.TabIndex = 4
        '
        'tp1
        '
        Me.tp1.Location = New System.Drawing.Point(10, 48)
        Me.tp1.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tp1.Name = "tp1"
        Me.tp1.Padding = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tp1.Size = New System.Drawing.Size(1764, 1626)
        Me.tp1.TabIndex = 0
        Me.tp1.Text = "TabPage1"
        Me.tp1.UseVisualStyleBackColor = True
        '
        'cbArea
        '
        Me.cbArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArea.FormattingEnabled = True
        Me.cbArea.Location = New System.Drawing.Point(446, 8)
        Me.cbArea.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(420, 39)
        Me.cbArea.TabIndex = 5
        '
        'chbDepth
        '
        Me.chbDepth.AutoSize = True
        Me.chbDepth.Location = New System.Drawing.Point(9, 8)
        Me.chbDepth.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.chbDepth.Name = "chbDepth"
        Me.chbDepth.Size = New System.Drawing.Size(232, 36)
        Me.chbDepth.TabIndex = 6
        Me.chbDepth.Text = "Filter by depth"
        Me.chbDepth.UseVisualStyleBackColor = True
        '
        'tbDepth
        '
        Me.tbDepth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDepth.Location = New System.Drawing.Point(9, 64)
        Me.tbDepth.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tbDepth.Name = "tbDepth"
        Me.tbDepth.Size = New System.Drawing.Size(857, 38)
        Me.tbDepth.TabIndex = 7
        '
        'chbGeology
        '
        Me.chbGeology.AutoSize = True
        Me.chbGeology.Location = New System.Drawing.Point(9, 8)
        Me.chbGeology.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.chbGeology.Name = "chbGeology"
        Me.chbGeology.Size = New System.Drawing.Size(261, 36)
        Me.chbGeology.TabIndex = 8
        Me.chbGeology.Text = "Filter by geology"
        Me.chbGeology.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 69)
        Me.Label1.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 31)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Available geology"
        '
        'lbGeology
        '
        Me.lbGeology.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbGeology.FormattingEnabled = True
        Me.lbGeology.ItemHeight = 31
        Me.lbGeology.Location = New System.Drawing.Point(9, 120)
        Me.lbGeology.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.lbGeology.Name = "lbGeology"
        Me.lbGeology.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lbGeology.Size = New System.Drawing.Size(857, 216)
        Me.lbGeology.TabIndex = 10
        '
        'chbValueType
        '
        Me.chbValueType.AutoSize = True
        Me.chbValueType.Location = New System.Drawing.Point(9, 8)
        Me.chbValueType.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.chbValueType.Name = "chbValueType"
        Me.chbValueType.Size = New System.Drawing.Size(295, 36)
        Me.chbValueType.TabIndex = 11
        Me.chbValueType.Text = "Filter by Value type"
        Me.chbValueType.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 69)
        Me.Label2.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(274, 31)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Available Value type"
        '
        'lbValueType
        '
        Me.lbValueType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbValueType.FormattingEnabled = True
        Me.lbValueType.ItemHeight = 31
        Me.lbValueType.Location = New System.Drawing.Point(9, 120)
        Me.lbValueType.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.lbValueType.Name = "lbValueType"
        Me.lbValueType.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lbValueType.Size = New System.Drawing.Size(857, 216)
        Me.lbValueType.TabIndex = 13
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel1MinSize = 250
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.tcMonitObj)
        Me.SplitContainer1.Panel2MinSize = 250
        Me.SplitContainer1.Size = New System.Drawing.Size(2688, 1684)
        Me.SplitContainer1.SplitterDistance = 893
        Me.SplitContainer1.SplitterWidth = 11
        Me.SplitContainer1.TabIndex = 14
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btGetAvailData, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel5, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btShowGraph, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSQL, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.btShowInclino, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btShowDeformo, 0, 7)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 141.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 358.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 358.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(893, 1684)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cbArea, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(9, 8)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(875, 72)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 13)
        Me.Label3.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 32)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Area:"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.chbDepth, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.tbDepth, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(9, 95)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(875, 127)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.chbGeology, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lbGeology, 0, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(9, 237)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(875, 344)
        Me.TableLayoutPanel4.TabIndex = 2
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.chbValueType, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lbValueType, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(9, 596)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(875, 344)
        Me.TableLayoutPanel5.TabIndex = 3
        '
        'btShowGraph
        '
        Me.btShowGraph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btShowGraph.Enabled = False
        Me.btShowGraph.Location = New System.Drawing.Point(9, 1025)
        Me.btShowGraph.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btShowGraph.Name = "btShowGraph"
        Me.btShowGraph.Size = New System.Drawing.Size(875, 55)
        Me.btShowGraph.TabIndex = 4
        Me.btShowGraph.Text = "Button1"
        Me.btShowGraph.UseVisualStyleBackColor = True
        '
        'lblSQL
        '
        Me.lblSQL.AutoSize = True
        Me.lblSQL.Location = New System.Drawing.Point(14, 1240)
        Me.lblSQL.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.lblSQL.Name = "lblSQL"
        Me.lblSQL.Size = New System.Drawing.Size(439, 32)
        Me.lblSQL.TabIndex = 5
        Me.lblSQL.Text = "MySQL syntax: WHERE condition"
        '
        'btShowInclino
        '
        Me.btShowInclino.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btShowInclino.Enabled = False
        Me.btShowInclino.Location = New System.Drawing.Point(9, 1095)
        Me.btShowInclino.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btShowInclino.Name = "btShowInclino"
        Me.btShowInclino.Size = New System.Drawing.Size(875, 55)
        Me.btShowInclino.TabIndex = 6
        Me.btShowInclino.Text = "Show Inclino"
        Me.btShowInclino.UseVisualStyleBackColor = True
        '
        'btShowDeformo
        '
        Me.btShowDeformo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btShowDeformo.Location = New System.Drawing.Point(9, 1165)
        Me.btShowDeformo.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btShowDeformo.Name = "btShowDeformo"
        Me.btShowDeformo.Size = New System.Drawing.Size(875, 55)
        Me.btShowDeformo.TabIndex = 7
        Me.btShowDeformo.Text = "Show Deformo"
        Me.btShowDeformo.UseVisualStyleBackColor = True
        '
        'fGeneralSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2688, 1738)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.MinimumSize = New System.Drawing.Size(2080, 1309)
        Me.Name = "fGeneralSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "General select"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.tcMonitObj.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ssInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btGetAvailData As System.Windows.Forms.Button
    Friend WithEvents tcMonitObj As System.Windows.Forms.TabControl
    Friend WithEvents tp1 As System.Windows.Forms.TabPage
    Friend WithEvents cbArea As System.Windows.Forms.ComboBox
    Friend WithEvents chbDepth As System.Windows.Forms.CheckBox
    Friend WithEvents tbDepth As System.Windows.Forms.TextBox
    Friend WithEvents chbGeology As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbGeology As System.Windows.Forms.ListBox
    Friend WithEvents chbValueType As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbValueType As System.Windows.Forms.ListBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btShowGraph As System.Windows.Forms.Button
    Friend WithEvents lblSQL As System.Windows.Forms.Label
    Friend WithEvents btShowInclino As System.Windows.Forms.Button
    Friend WithEvents btShowDeformo As System.Windows.Forms.Button
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
End Class

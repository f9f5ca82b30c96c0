<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fDocuLorralin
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
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpDocuments = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvImages = New System.Windows.Forms.DataGridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btUploadDoc = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbArea = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbMonit = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbObjects = New System.Windows.Forms.ListBox()
        Me.pbBHinfo = New System.Windows.Forms.PictureBox()
        Me.tpCoords = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dgvCoords = New System.Windows.Forms.DataGridView()
        Me.bWorker = New System.ComponentModel.BackgroundWorker()
        Me.bWorkerSFTP = New System.ComponentModel.BackgroundWorker()
        Me.cmsDelFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsmiOperating = New System.Windows.Forms.ToolStripComboBox()
        Me.StatusStrip1.SuspendLayout
        Me.TabControl1.SuspendLayout
        Me.tpDocuments.SuspendLayout
        CType(Me.SplitContainer1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SplitContainer1.Panel1.SuspendLayout
        Me.SplitContainer1.Panel2.SuspendLayout
        Me.SplitContainer1.SuspendLayout
        Me.TableLayoutPanel4.SuspendLayout
        CType(Me.dgvImages,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TableLayoutPanel1.SuspendLayout
        Me.TableLayoutPanel2.SuspendLayout
        Me.TableLayoutPanel3.SuspendLayout
        CType(Me.pbBHinfo,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tpCoords.SuspendLayout
        Me.TableLayoutPanel5.SuspendLayout
        CType(Me.dgvCoords,System.ComponentModel.ISupportInitialize).BeginInit
        Me.cmsDelFile.SuspendLayout
        Me.ToolStrip1.SuspendLayout
        Me.SuspendLayout
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 1360)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(2, 0, 28, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(2016, 42)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(862, 32)
        Me.ToolStripStatusLabel1.Spring = true
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.AutoSize = false
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(1120, 30)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpDocuments)
        Me.TabControl1.Controls.Add(Me.tpCoords)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 40)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(2016, 1320)
        Me.TabControl1.TabIndex = 1
        '
        'tpDocuments
        '
        Me.tpDocuments.Controls.Add(Me.SplitContainer1)
        Me.tpDocuments.Location = New System.Drawing.Point(8, 39)
        Me.tpDocuments.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.tpDocuments.Name = "tpDocuments"
        Me.tpDocuments.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.tpDocuments.Size = New System.Drawing.Size(2000, 1273)
        Me.tpDocuments.TabIndex = 1
        Me.tpDocuments.Text = "Documents"
        Me.tpDocuments.UseVisualStyleBackColor = true
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(6, 6)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel4)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pbBHinfo)
        Me.SplitContainer1.Size = New System.Drawing.Size(1988, 1261)
        Me.SplitContainer1.SplitterDistance = 500
        Me.SplitContainer1.SplitterWidth = 8
        Me.SplitContainer1.TabIndex = 2
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel4.Controls.Add(Me.dgvImages, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.btUploadDoc, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel3, 0, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 6
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 135!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(500, 1261)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'dgvImages
        '
        Me.dgvImages.AllowDrop = true
        Me.dgvImages.AllowUserToAddRows = false
        Me.dgvImages.AllowUserToDeleteRows = false
        Me.dgvImages.AllowUserToOrderColumns = true
        Me.dgvImages.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvImages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvImages.Location = New System.Drawing.Point(7, 312)
        Me.dgvImages.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.dgvImages.Name = "dgvImages"
        Me.dgvImages.RowHeadersWidth = 82
        Me.dgvImages.Size = New System.Drawing.Size(486, 885)
        Me.dgvImages.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Location = New System.Drawing.Point(11, 269)
        Me.Label4.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(169, 25)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Associated files:"
        '
        'btUploadDoc
        '
        Me.btUploadDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btUploadDoc.Enabled = false
        Me.btUploadDoc.Location = New System.Drawing.Point(7, 1210)
        Me.btUploadDoc.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btUploadDoc.Name = "btUploadDoc"
        Me.btUploadDoc.Size = New System.Drawing.Size(486, 44)
        Me.btUploadDoc.TabIndex = 3
        Me.btUploadDoc.Text = "Manage documents"
        Me.btUploadDoc.UseVisualStyleBackColor = true
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tbArea, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 7)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(486, 48)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(11, 11)
        Me.Label1.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Area:"
        '
        'tbArea
        '
        Me.tbArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbArea.Location = New System.Drawing.Point(201, 7)
        Me.tbArea.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.tbArea.Name = "tbArea"
        Me.tbArea.ReadOnly = true
        Me.tbArea.Size = New System.Drawing.Size(278, 31)
        Me.tbArea.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.tbMonit, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(7, 68)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(486, 48)
        Me.TableLayoutPanel2.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(11, 11)
        Me.Label2.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 26)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Type of monitoring:"
        '
        'tbMonit
        '
        Me.tbMonit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbMonit.Location = New System.Drawing.Point(201, 7)
        Me.tbMonit.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.tbMonit.Name = "tbMonit"
        Me.tbMonit.ReadOnly = true
        Me.tbMonit.Size = New System.Drawing.Size(278, 31)
        Me.tbMonit.TabIndex = 1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lbObjects, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(7, 129)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(486, 123)
        Me.TableLayoutPanel3.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(11, 11)
        Me.Label3.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 25)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Object(s):"
        '
        'lbObjects
        '
        Me.lbObjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbObjects.FormattingEnabled = true
        Me.lbObjects.ItemHeight = 25
        Me.lbObjects.Location = New System.Drawing.Point(201, 7)
        Me.lbObjects.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.lbObjects.Name = "lbObjects"
        Me.lbObjects.Size = New System.Drawing.Size(278, 109)
        Me.lbObjects.TabIndex = 2
        '
        'pbBHinfo
        '
        Me.pbBHinfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbBHinfo.Location = New System.Drawing.Point(0, 0)
        Me.pbBHinfo.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.pbBHinfo.Name = "pbBHinfo"
        Me.pbBHinfo.Size = New System.Drawing.Size(1480, 1261)
        Me.pbBHinfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbBHinfo.TabIndex = 0
        Me.pbBHinfo.TabStop = false
        '
        'tpCoords
        '
        Me.tpCoords.Controls.Add(Me.TableLayoutPanel5)
        Me.tpCoords.Location = New System.Drawing.Point(8, 39)
        Me.tpCoords.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.tpCoords.Name = "tpCoords"
        Me.tpCoords.Size = New System.Drawing.Size(2000, 1259)
        Me.tpCoords.TabIndex = 2
        Me.tpCoords.Text = "Coordinates"
        Me.tpCoords.UseVisualStyleBackColor = true
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.dgvCoords, 0, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(2000, 1259)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Location = New System.Drawing.Point(11, 11)
        Me.Label5.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(134, 25)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Coordinates:"
        '
        'dgvCoords
        '
        Me.dgvCoords.AllowUserToAddRows = false
        Me.dgvCoords.AllowUserToDeleteRows = false
        Me.dgvCoords.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCoords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCoords.Location = New System.Drawing.Point(7, 54)
        Me.dgvCoords.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.dgvCoords.Name = "dgvCoords"
        Me.dgvCoords.RowHeadersWidth = 82
        Me.dgvCoords.Size = New System.Drawing.Size(1986, 1198)
        Me.dgvCoords.TabIndex = 1
        '
        'bWorker
        '
        Me.bWorker.WorkerReportsProgress = true
        '
        'bWorkerSFTP
        '
        Me.bWorkerSFTP.WorkerReportsProgress = true
        '
        'cmsDelFile
        '
        Me.cmsDelFile.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.cmsDelFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDownload, Me.tsmiDelete})
        Me.cmsDelFile.Name = "cmsDelFile"
        Me.cmsDelFile.Size = New System.Drawing.Size(199, 80)
        '
        'tsmiDownload
        '
        Me.tsmiDownload.Name = "tsmiDownload"
        Me.tsmiDownload.Size = New System.Drawing.Size(198, 38)
        Me.tsmiDownload.Text = "Download"
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(198, 38)
        Me.tsmiDelete.Text = "Delete"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOperating})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(2016, 40)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsmiOperating
        '
        Me.tsmiOperating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsmiOperating.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.tsmiOperating.Name = "tsmiOperating"
        Me.tsmiOperating.Size = New System.Drawing.Size(238, 40)
        '
        'fDocuLorralin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12!, 25!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2016, 1402)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Name = "fDocuLorralin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Documentation points"
        Me.StatusStrip1.ResumeLayout(false)
        Me.StatusStrip1.PerformLayout
        Me.TabControl1.ResumeLayout(false)
        Me.tpDocuments.ResumeLayout(false)
        Me.SplitContainer1.Panel1.ResumeLayout(false)
        Me.SplitContainer1.Panel2.ResumeLayout(false)
        CType(Me.SplitContainer1,System.ComponentModel.ISupportInitialize).EndInit
        Me.SplitContainer1.ResumeLayout(false)
        Me.TableLayoutPanel4.ResumeLayout(false)
        Me.TableLayoutPanel4.PerformLayout
        CType(Me.dgvImages,System.ComponentModel.ISupportInitialize).EndInit
        Me.TableLayoutPanel1.ResumeLayout(false)
        Me.TableLayoutPanel1.PerformLayout
        Me.TableLayoutPanel2.ResumeLayout(false)
        Me.TableLayoutPanel2.PerformLayout
        Me.TableLayoutPanel3.ResumeLayout(false)
        Me.TableLayoutPanel3.PerformLayout
        CType(Me.pbBHinfo,System.ComponentModel.ISupportInitialize).EndInit
        Me.tpCoords.ResumeLayout(false)
        Me.TableLayoutPanel5.ResumeLayout(false)
        Me.TableLayoutPanel5.PerformLayout
        CType(Me.dgvCoords,System.ComponentModel.ISupportInitialize).EndInit
        Me.cmsDelFile.ResumeLayout(false)
        Me.ToolStrip1.ResumeLayout(false)
        Me.ToolStrip1.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tpDocuments As TabPage
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents ProgressBar1 As ToolStripProgressBar
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents dgvImages As DataGridView
    Friend WithEvents Label4 As Label
    Friend WithEvents btUploadDoc As Button
    Friend WithEvents pbBHinfo As PictureBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents tbArea As TextBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents tbMonit As TextBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents lbObjects As ListBox
    Friend WithEvents tpCoords As TabPage
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents dgvCoords As DataGridView
    Friend WithEvents bWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents bWorkerSFTP As System.ComponentModel.BackgroundWorker
    Friend WithEvents cmsDelFile As ContextMenuStrip
    Friend WithEvents tsmiDelete As ToolStripMenuItem
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tsmiOperating As ToolStripComboBox
    Friend WithEvents tsmiDownload As ToolStripMenuItem
End Class

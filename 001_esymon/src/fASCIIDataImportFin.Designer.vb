<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fASCIIDataImportFin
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbMonit = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbAuthor = New System.Windows.Forms.ComboBox()
        Me.dgvMap = New System.Windows.Forms.DataGridView()
        Me.colColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colParam = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.dgvData = New System.Windows.Forms.DataGridView()
        Me.btImport = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.dgvMap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Area:"
        '
        'cbArea
        '
        Me.cbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArea.Location = New System.Drawing.Point(110, 12)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(190, 21)
        Me.cbArea.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Monitoring:"
        '
        'cbMonit
        '
        Me.cbMonit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonit.Location = New System.Drawing.Point(110, 39)
        Me.cbMonit.Name = "cbMonit"
        Me.cbMonit.Size = New System.Drawing.Size(190, 21)
        Me.cbMonit.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Staff:"
        '
        'cbAuthor
        '
        Me.cbAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAuthor.Location = New System.Drawing.Point(110, 66)
        Me.cbAuthor.Name = "cbAuthor"
        Me.cbAuthor.Size = New System.Drawing.Size(190, 21)
        Me.cbAuthor.TabIndex = 2
        '
        'dgvMap
        '
        Me.dgvMap.AllowUserToAddRows = False
        Me.dgvMap.AllowUserToDeleteRows = False
        Me.dgvMap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvMap.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colColumn, Me.colParam})
        Me.dgvMap.Location = New System.Drawing.Point(12, 96)
        Me.dgvMap.Name = "dgvMap"
        Me.dgvMap.RowHeadersVisible = False
        Me.dgvMap.Size = New System.Drawing.Size(288, 380)
        Me.dgvMap.TabIndex = 3
        '
        'colColumn
        '
        Me.colColumn.HeaderText = "Column"
        Me.colColumn.Name = "colColumn"
        Me.colColumn.ReadOnly = True
        Me.colColumn.Width = 120
        '
        'colParam
        '
        Me.colParam.HeaderText = "Parameter"
        Me.colParam.Name = "colParam"
        Me.colParam.Width = 145
        '
        'dgvData
        '
        Me.dgvData.AllowUserToAddRows = False
        Me.dgvData.AllowUserToDeleteRows = False
        Me.dgvData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvData.Location = New System.Drawing.Point(312, 12)
        Me.dgvData.Name = "dgvData"
        Me.dgvData.ReadOnly = True
        Me.dgvData.Size = New System.Drawing.Size(460, 464)
        Me.dgvData.TabIndex = 4
        '
        'btImport
        '
        Me.btImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btImport.Location = New System.Drawing.Point(616, 484)
        Me.btImport.Name = "btImport"
        Me.btImport.Size = New System.Drawing.Size(75, 25)
        Me.btImport.TabIndex = 5
        Me.btImport.Text = "OK"
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(697, 484)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 25)
        Me.btCancel.TabIndex = 6
        Me.btCancel.Text = "Cancel"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'myStatusLabel
        '
        Me.myStatusLabel.Name = "myStatusLabel"
        Me.myStatusLabel.Text = "Ready"
        '
        'fASCIIDataImportFin
        '
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(784, 540)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbArea)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbMonit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cbAuthor)
        Me.Controls.Add(Me.dgvMap)
        Me.Controls.Add(Me.dgvData)
        Me.Controls.Add(Me.btImport)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "fASCIIDataImportFin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fASCIIDataImportFin"
        CType(Me.dgvMap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbArea As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbMonit As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbAuthor As System.Windows.Forms.ComboBox
    Friend WithEvents dgvMap As System.Windows.Forms.DataGridView
    Friend WithEvents colColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colParam As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents dgvData As System.Windows.Forms.DataGridView
    Friend WithEvents btImport As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents myStatusLabel As System.Windows.Forms.ToolStripStatusLabel
End Class

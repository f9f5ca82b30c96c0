<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fExportDiscont
    Inherits fExportGeolDok

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbTable = New System.Windows.Forms.GroupBox()
        Me.rbDiscont = New System.Windows.Forms.RadioButton()
        Me.rbRMR = New System.Windows.Forms.RadioButton()
        Me.gbTable.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbTable
        '
        Me.gbTable.Controls.Add(Me.rbDiscont)
        Me.gbTable.Controls.Add(Me.rbRMR)
        Me.gbTable.Location = New System.Drawing.Point(5, 350)
        Me.gbTable.Name = "gbTable"
        Me.gbTable.Size = New System.Drawing.Size(240, 70)
        '
        'rbDiscont
        '
        Me.rbDiscont.AutoSize = True
        Me.rbDiscont.Checked = True
        Me.rbDiscont.Location = New System.Drawing.Point(8, 19)
        Me.rbDiscont.Name = "rbDiscont"
        Me.rbDiscont.Text = "Discontinuities"
        '
        'rbRMR
        '
        Me.rbRMR.AutoSize = True
        Me.rbRMR.Location = New System.Drawing.Point(8, 42)
        Me.rbRMR.Name = "rbRMR"
        Me.rbRMR.Text = "RMR"
        '
        'fExportDiscont
        '
        Me.Panel1.Controls.Add(Me.gbTable)
        Me.Name = "fExportDiscont"
        Me.Text = "fExportDiscont"
        Me.gbTable.ResumeLayout(False)
        Me.gbTable.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents gbTable As GroupBox
    Friend WithEvents rbDiscont As RadioButton
    Friend WithEvents rbRMR As RadioButton
End Class

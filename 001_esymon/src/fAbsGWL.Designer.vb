<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fAbsGWL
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
        Me.chbSelectAll = New System.Windows.Forms.CheckBox()
        Me.chlbObjects = New System.Windows.Forms.CheckedListBox()
        Me.btRecalc = New System.Windows.Forms.Button()
        Me.btClose = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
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
        Me.cbArea.Size = New System.Drawing.Size(212, 21)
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
        Me.cbMonit.Size = New System.Drawing.Size(212, 21)
        Me.cbMonit.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Objects:"
        '
        'chbSelectAll
        '
        Me.chbSelectAll.AutoSize = True
        Me.chbSelectAll.Location = New System.Drawing.Point(110, 69)
        Me.chbSelectAll.Name = "chbSelectAll"
        Me.chbSelectAll.TabIndex = 2
        Me.chbSelectAll.Text = "Select all"
        '
        'chlbObjects
        '
        Me.chlbObjects.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chlbObjects.CheckOnClick = True
        Me.chlbObjects.Location = New System.Drawing.Point(12, 94)
        Me.chlbObjects.Name = "chlbObjects"
        Me.chlbObjects.Size = New System.Drawing.Size(310, 244)
        Me.chlbObjects.TabIndex = 3
        '
        'btRecalc
        '
        Me.btRecalc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btRecalc.Location = New System.Drawing.Point(166, 346)
        Me.btRecalc.Name = "btRecalc"
        Me.btRecalc.Size = New System.Drawing.Size(75, 25)
        Me.btRecalc.TabIndex = 4
        Me.btRecalc.Text = "OK"
        '
        'btClose
        '
        Me.btClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btClose.Location = New System.Drawing.Point(247, 346)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(75, 25)
        Me.btClose.TabIndex = 5
        Me.btClose.Text = "Close"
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
        'fAbsGWL
        '
        Me.CancelButton = Me.btClose
        Me.ClientSize = New System.Drawing.Size(334, 401)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbArea)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbMonit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chbSelectAll)
        Me.Controls.Add(Me.chlbObjects)
        Me.Controls.Add(Me.btRecalc)
        Me.Controls.Add(Me.btClose)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "fAbsGWL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fAbsGWL"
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
    Friend WithEvents chbSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents chlbObjects As System.Windows.Forms.CheckedListBox
    Friend WithEvents btRecalc As System.Windows.Forms.Button
    Friend WithEvents btClose As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents myStatusLabel As System.Windows.Forms.ToolStripStatusLabel
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fOptions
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
        Me.chbShowInactive = New System.Windows.Forms.CheckBox()
        Me.chbFixColors = New System.Windows.Forms.CheckBox()
        Me.chbAggregateWithLimit = New System.Windows.Forms.CheckBox()
        Me.lbLimit = New System.Windows.Forms.Label()
        Me.nudLimit = New System.Windows.Forms.NumericUpDown()
        Me.lbDays = New System.Windows.Forms.Label()
        Me.nudDays = New System.Windows.Forms.NumericUpDown()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        CType(Me.nudLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chbShowInactive
        '
        Me.chbShowInactive.AutoSize = True
        Me.chbShowInactive.Location = New System.Drawing.Point(12, 12)
        Me.chbShowInactive.Name = "chbShowInactive"
        Me.chbShowInactive.Size = New System.Drawing.Size(137, 17)
        Me.chbShowInactive.TabIndex = 0
        Me.chbShowInactive.Text = "Show inactive objects"
        Me.chbShowInactive.UseVisualStyleBackColor = True
        '
        'chbFixColors
        '
        Me.chbFixColors.AutoSize = True
        Me.chbFixColors.Location = New System.Drawing.Point(12, 35)
        Me.chbFixColors.Name = "chbFixColors"
        Me.chbFixColors.Size = New System.Drawing.Size(74, 17)
        Me.chbFixColors.TabIndex = 1
        Me.chbFixColors.Text = "Fix colors"
        Me.chbFixColors.UseVisualStyleBackColor = True
        '
        'chbAggregateWithLimit
        '
        Me.chbAggregateWithLimit.AutoSize = True
        Me.chbAggregateWithLimit.Location = New System.Drawing.Point(12, 58)
        Me.chbAggregateWithLimit.Name = "chbAggregateWithLimit"
        Me.chbAggregateWithLimit.Size = New System.Drawing.Size(120, 17)
        Me.chbAggregateWithLimit.TabIndex = 2
        Me.chbAggregateWithLimit.Text = "Aggregate with limit"
        Me.chbAggregateWithLimit.UseVisualStyleBackColor = True
        '
        'lbLimit
        '
        Me.lbLimit.AutoSize = True
        Me.lbLimit.Location = New System.Drawing.Point(12, 86)
        Me.lbLimit.Name = "lbLimit"
        Me.lbLimit.Size = New System.Drawing.Size(70, 13)
        Me.lbLimit.TabIndex = 3
        Me.lbLimit.Text = "Limit of rows:"
        '
        'nudLimit
        '
        Me.nudLimit.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudLimit.Location = New System.Drawing.Point(200, 84)
        Me.nudLimit.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.nudLimit.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLimit.Name = "nudLimit"
        Me.nudLimit.Size = New System.Drawing.Size(100, 20)
        Me.nudLimit.TabIndex = 4
        Me.nudLimit.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lbDays
        '
        Me.lbDays.AutoSize = True
        Me.lbDays.Location = New System.Drawing.Point(12, 112)
        Me.lbDays.Name = "lbDays"
        Me.lbDays.Size = New System.Drawing.Size(83, 13)
        Me.lbDays.TabIndex = 5
        Me.lbDays.Text = "Days backwards:"
        '
        'nudDays
        '
        Me.nudDays.Location = New System.Drawing.Point(200, 110)
        Me.nudDays.Maximum = New Decimal(New Integer() {36500, 0, 0, 0})
        Me.nudDays.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDays.Name = "nudDays"
        Me.nudDays.Size = New System.Drawing.Size(100, 20)
        Me.nudDays.TabIndex = 6
        Me.nudDays.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(144, 144)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 7
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(225, 144)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 8
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'fOptions
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(314, 179)
        Me.Controls.Add(Me.chbShowInactive)
        Me.Controls.Add(Me.chbFixColors)
        Me.Controls.Add(Me.chbAggregateWithLimit)
        Me.Controls.Add(Me.lbLimit)
        Me.Controls.Add(Me.nudLimit)
        Me.Controls.Add(Me.lbDays)
        Me.Controls.Add(Me.nudDays)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fOptions"
        CType(Me.nudLimit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chbShowInactive As CheckBox
    Friend WithEvents chbFixColors As CheckBox
    Friend WithEvents chbAggregateWithLimit As CheckBox
    Friend WithEvents lbLimit As Label
    Friend WithEvents nudLimit As NumericUpDown
    Friend WithEvents lbDays As Label
    Friend WithEvents nudDays As NumericUpDown
    Friend WithEvents btOK As Button
    Friend WithEvents btCancel As Button
End Class

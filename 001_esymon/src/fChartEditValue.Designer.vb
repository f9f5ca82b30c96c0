<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fChartEditValue
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblParam = New System.Windows.Forms.Label()
        Me.tbOld = New System.Windows.Forms.TextBox()
        Me.tbNew = New System.Windows.Forms.TextBox()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Parameter:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Value:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "New value:"
        '
        'lblParam
        '
        Me.lblParam.AutoSize = True
        Me.lblParam.Location = New System.Drawing.Point(110, 15)
        Me.lblParam.Name = "lblParam"
        '
        'tbOld
        '
        Me.tbOld.Location = New System.Drawing.Point(110, 38)
        Me.tbOld.Name = "tbOld"
        Me.tbOld.ReadOnly = True
        Me.tbOld.Size = New System.Drawing.Size(150, 20)
        Me.tbOld.TabStop = False
        '
        'tbNew
        '
        Me.tbNew.Location = New System.Drawing.Point(110, 64)
        Me.tbNew.Name = "tbNew"
        Me.tbNew.Size = New System.Drawing.Size(150, 20)
        Me.tbNew.TabIndex = 0
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(12, 100)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 2
        Me.btCancel.Text = "Cancel"
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(185, 100)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 1
        Me.btOK.Text = "OK"
        '
        'fChartEditValue
        '
        Me.AcceptButton = Me.btOK
        Me.CancelButton = Me.btCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(274, 135)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.Label3, Me.lblParam, Me.tbOld, Me.tbNew, Me.btCancel, Me.btOK})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fChartEditValue"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fChartEditValue"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblParam As Label
    Friend WithEvents tbOld As TextBox
    Friend WithEvents tbNew As TextBox
    Friend WithEvents btCancel As Button
    Friend WithEvents btOK As Button
End Class

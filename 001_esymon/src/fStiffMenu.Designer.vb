<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fStiffMenu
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbTitle = New System.Windows.Forms.TextBox()
        Me.tbSubTitle = New System.Windows.Forms.TextBox()
        Me.tbDate = New System.Windows.Forms.TextBox()
        Me.btFontTitle = New System.Windows.Forms.Button()
        Me.btFontSubTitle = New System.Windows.Forms.Button()
        Me.btFontDate = New System.Windows.Forms.Button()
        Me.btFontLegend = New System.Windows.Forms.Button()
        Me.btColor = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Title:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Subtitle:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Date:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Legend:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 125)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Colour:"
        '
        'tbTitle
        '
        Me.tbTitle.Location = New System.Drawing.Point(84, 12)
        Me.tbTitle.Name = "tbTitle"
        Me.tbTitle.Size = New System.Drawing.Size(181, 20)
        Me.tbTitle.TabIndex = 0
        '
        'tbSubTitle
        '
        Me.tbSubTitle.Location = New System.Drawing.Point(84, 38)
        Me.tbSubTitle.Name = "tbSubTitle"
        Me.tbSubTitle.Size = New System.Drawing.Size(181, 20)
        Me.tbSubTitle.TabIndex = 2
        '
        'tbDate
        '
        Me.tbDate.Location = New System.Drawing.Point(84, 64)
        Me.tbDate.Name = "tbDate"
        Me.tbDate.Size = New System.Drawing.Size(181, 20)
        Me.tbDate.TabIndex = 4
        '
        'btFontTitle
        '
        Me.btFontTitle.Location = New System.Drawing.Point(271, 10)
        Me.btFontTitle.Name = "btFontTitle"
        Me.btFontTitle.Size = New System.Drawing.Size(54, 23)
        Me.btFontTitle.TabIndex = 1
        Me.btFontTitle.Text = "Font..."
        '
        'btFontSubTitle
        '
        Me.btFontSubTitle.Location = New System.Drawing.Point(271, 36)
        Me.btFontSubTitle.Name = "btFontSubTitle"
        Me.btFontSubTitle.Size = New System.Drawing.Size(54, 23)
        Me.btFontSubTitle.TabIndex = 3
        Me.btFontSubTitle.Text = "Font..."
        '
        'btFontDate
        '
        Me.btFontDate.Location = New System.Drawing.Point(271, 62)
        Me.btFontDate.Name = "btFontDate"
        Me.btFontDate.Size = New System.Drawing.Size(54, 23)
        Me.btFontDate.TabIndex = 5
        Me.btFontDate.Text = "Font..."
        '
        'btFontLegend
        '
        Me.btFontLegend.Location = New System.Drawing.Point(152, 91)
        Me.btFontLegend.Name = "btFontLegend"
        Me.btFontLegend.Size = New System.Drawing.Size(173, 23)
        Me.btFontLegend.TabIndex = 6
        Me.btFontLegend.Text = "Font..."
        '
        'btColor
        '
        Me.btColor.Location = New System.Drawing.Point(152, 120)
        Me.btColor.Name = "btColor"
        Me.btColor.Size = New System.Drawing.Size(173, 23)
        Me.btColor.TabIndex = 7
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(7, 160)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 9
        Me.btCancel.Text = "Cancel"
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(250, 160)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 8
        Me.btOK.Text = "OK"
        '
        'fStiffMenu
        '
        Me.AcceptButton = Me.btOK
        Me.CancelButton = Me.btCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(335, 195)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.tbTitle, Me.tbSubTitle, Me.tbDate,
            Me.btFontTitle, Me.btFontSubTitle, Me.btFontDate, Me.btFontLegend, Me.btColor, Me.btCancel, Me.btOK})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fStiffMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fStiffMenu"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents tbTitle As TextBox
    Friend WithEvents tbSubTitle As TextBox
    Friend WithEvents tbDate As TextBox
    Friend WithEvents btFontTitle As Button
    Friend WithEvents btFontSubTitle As Button
    Friend WithEvents btFontDate As Button
    Friend WithEvents btFontLegend As Button
    Friend WithEvents btColor As Button
    Friend WithEvents btCancel As Button
    Friend WithEvents btOK As Button
    Friend WithEvents FontDialog1 As FontDialog
    Friend WithEvents ColorDialog1 As ColorDialog
End Class

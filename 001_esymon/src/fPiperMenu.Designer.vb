<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPiperMenu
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbTitle = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbDate = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.btFontTitle = New System.Windows.Forms.Button()
        Me.btFontIons = New System.Windows.Forms.Button()
        Me.btFontDate = New System.Windows.Forms.Button()
        Me.btFontLegend = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nupSize = New System.Windows.Forms.NumericUpDown()
        Me.btFontAxes = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        CType(Me.nupSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Title:"
        '
        'tbTitle
        '
        Me.tbTitle.Location = New System.Drawing.Point(84, 12)
        Me.tbTitle.Name = "tbTitle"
        Me.tbTitle.Size = New System.Drawing.Size(181, 20)
        Me.tbTitle.TabIndex = 1
        Me.tbTitle.Text = "Piper diagram"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Date:"
        '
        'tbDate
        '
        Me.tbDate.Location = New System.Drawing.Point(84, 38)
        Me.tbDate.Name = "tbDate"
        Me.tbDate.Size = New System.Drawing.Size(181, 20)
        Me.tbDate.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Legend:"
        '
        'btFontTitle
        '
        Me.btFontTitle.Location = New System.Drawing.Point(271, 10)
        Me.btFontTitle.Name = "btFontTitle"
        Me.btFontTitle.Size = New System.Drawing.Size(54, 23)
        Me.btFontTitle.TabIndex = 7
        Me.btFontTitle.Text = "Font..."
        Me.btFontTitle.UseVisualStyleBackColor = True
        '
        'btFontIons
        '
        Me.btFontIons.Location = New System.Drawing.Point(152, 64)
        Me.btFontIons.Name = "btFontIons"
        Me.btFontIons.Size = New System.Drawing.Size(173, 23)
        Me.btFontIons.TabIndex = 8
        Me.btFontIons.Text = "Font..."
        Me.btFontIons.UseVisualStyleBackColor = True
        '
        'btFontDate
        '
        Me.btFontDate.Location = New System.Drawing.Point(271, 38)
        Me.btFontDate.Name = "btFontDate"
        Me.btFontDate.Size = New System.Drawing.Size(54, 23)
        Me.btFontDate.TabIndex = 9
        Me.btFontDate.Text = "Font..."
        Me.btFontDate.UseVisualStyleBackColor = True
        '
        'btFontLegend
        '
        Me.btFontLegend.Location = New System.Drawing.Point(152, 93)
        Me.btFontLegend.Name = "btFontLegend"
        Me.btFontLegend.Size = New System.Drawing.Size(173, 23)
        Me.btFontLegend.TabIndex = 10
        Me.btFontLegend.Text = "Font..."
        Me.btFontLegend.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(7, 186)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 13
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(250, 186)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 14
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Arrows (ions):"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 153)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(118, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Size of the symbols (pt):"
        '
        'nupSize
        '
        Me.nupSize.Location = New System.Drawing.Point(271, 151)
        Me.nupSize.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nupSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nupSize.Name = "nupSize"
        Me.nupSize.Size = New System.Drawing.Size(52, 20)
        Me.nupSize.TabIndex = 17
        Me.nupSize.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'btFontAxes
        '
        Me.btFontAxes.Location = New System.Drawing.Point(152, 122)
        Me.btFontAxes.Name = "btFontAxes"
        Me.btFontAxes.Size = New System.Drawing.Size(171, 23)
        Me.btFontAxes.TabIndex = 18
        Me.btFontAxes.Text = "Font..."
        Me.btFontAxes.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Axes:"
        '
        'fPiperMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(335, 221)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btFontAxes)
        Me.Controls.Add(Me.nupSize)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btFontLegend)
        Me.Controls.Add(Me.btFontDate)
        Me.Controls.Add(Me.btFontIons)
        Me.Controls.Add(Me.btFontTitle)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbTitle)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fPiperMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fPiperMenu"
        CType(Me.nupSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents tbTitle As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents tbDate As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents FontDialog1 As FontDialog
    Friend WithEvents btFontTitle As Button
    Friend WithEvents btFontIons As Button
    Friend WithEvents btFontDate As Button
    Friend WithEvents btFontLegend As Button
    Friend WithEvents btCancel As Button
    Friend WithEvents btOK As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents nupSize As NumericUpDown
    Friend WithEvents btFontAxes As Button
    Friend WithEvents Label5 As Label
End Class

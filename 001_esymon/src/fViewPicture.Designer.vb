<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fViewPicture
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
        Me.pnPicture = New System.Windows.Forms.Panel()
        Me.pbPicture = New System.Windows.Forms.PictureBox()
        Me.pnButtons = New System.Windows.Forms.Panel()
        Me.btSaveAs = New System.Windows.Forms.Button()
        Me.btClose = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.pnPicture.SuspendLayout()
        CType(Me.pbPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnPicture
        '
        Me.pnPicture.AutoScroll = True
        Me.pnPicture.Controls.Add(Me.pbPicture)
        Me.pnPicture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnPicture.Location = New System.Drawing.Point(0, 0)
        Me.pnPicture.Name = "pnPicture"
        Me.pnPicture.Size = New System.Drawing.Size(784, 521)
        Me.pnPicture.TabIndex = 0
        '
        'pbPicture
        '
        Me.pbPicture.BackColor = System.Drawing.Color.White
        Me.pbPicture.Location = New System.Drawing.Point(0, 0)
        Me.pbPicture.Name = "pbPicture"
        Me.pbPicture.Size = New System.Drawing.Size(784, 521)
        Me.pbPicture.TabIndex = 0
        Me.pbPicture.TabStop = False
        '
        'pnButtons
        '
        Me.pnButtons.Controls.Add(Me.btSaveAs)
        Me.pnButtons.Controls.Add(Me.btClose)
        Me.pnButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnButtons.Location = New System.Drawing.Point(0, 521)
        Me.pnButtons.Name = "pnButtons"
        Me.pnButtons.Size = New System.Drawing.Size(784, 40)
        Me.pnButtons.TabIndex = 1
        '
        'btSaveAs
        '
        Me.btSaveAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSaveAs.Location = New System.Drawing.Point(586, 8)
        Me.btSaveAs.Name = "btSaveAs"
        Me.btSaveAs.Size = New System.Drawing.Size(90, 23)
        Me.btSaveAs.TabIndex = 0
        Me.btSaveAs.Text = "Save as"
        Me.btSaveAs.UseVisualStyleBackColor = True
        '
        'btClose
        '
        Me.btClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btClose.Location = New System.Drawing.Point(682, 8)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(90, 23)
        Me.btClose.TabIndex = 1
        Me.btClose.Text = "Close"
        Me.btClose.UseVisualStyleBackColor = True
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "PNG (*.png)|*.png"
        '
        'fViewPicture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btClose
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.pnPicture)
        Me.Controls.Add(Me.pnButtons)
        Me.Name = "fViewPicture"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fViewPicture"
        Me.pnPicture.ResumeLayout(False)
        CType(Me.pbPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnPicture As Panel
    Friend WithEvents pbPicture As PictureBox
    Friend WithEvents pnButtons As Panel
    Friend WithEvents btSaveAs As Button
    Friend WithEvents btClose As Button
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
End Class

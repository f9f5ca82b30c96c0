<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSearchObject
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
        Me.gbAreaMonit = New System.Windows.Forms.GroupBox()
        Me.lbArea = New System.Windows.Forms.Label()
        Me.cbArea = New System.Windows.Forms.ComboBox()
        Me.lbMonit = New System.Windows.Forms.Label()
        Me.cbMonit = New System.Windows.Forms.ComboBox()
        Me.gbGTM = New System.Windows.Forms.GroupBox()
        Me.lbTube = New System.Windows.Forms.Label()
        Me.cbTunnelTube = New System.Windows.Forms.ComboBox()
        Me.lbMouth = New System.Windows.Forms.Label()
        Me.cbTunnelMouth = New System.Windows.Forms.ComboBox()
        Me.chbMP = New System.Windows.Forms.CheckBox()
        Me.lbMPFrom = New System.Windows.Forms.Label()
        Me.nudMPFrom = New System.Windows.Forms.NumericUpDown()
        Me.lbMPTo = New System.Windows.Forms.Label()
        Me.nudMPTo = New System.Windows.Forms.NumericUpDown()
        Me.btSearch = New System.Windows.Forms.Button()
        Me.lvObjects = New System.Windows.Forms.ListView()
        Me.lbStatus = New System.Windows.Forms.Label()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.gbAreaMonit.SuspendLayout()
        Me.gbGTM.SuspendLayout()
        CType(Me.nudMPFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMPTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbAreaMonit
        '
        Me.gbAreaMonit.Controls.Add(Me.lbArea)
        Me.gbAreaMonit.Controls.Add(Me.cbArea)
        Me.gbAreaMonit.Controls.Add(Me.lbMonit)
        Me.gbAreaMonit.Controls.Add(Me.cbMonit)
        Me.gbAreaMonit.Location = New System.Drawing.Point(12, 6)
        Me.gbAreaMonit.Name = "gbAreaMonit"
        Me.gbAreaMonit.Size = New System.Drawing.Size(440, 75)
        Me.gbAreaMonit.TabIndex = 0
        Me.gbAreaMonit.TabStop = False
        Me.gbAreaMonit.Text = "Area and Type of Monitoring"
        '
        'lbArea
        '
        Me.lbArea.AutoSize = True
        Me.lbArea.Location = New System.Drawing.Point(11, 22)
        Me.lbArea.Name = "lbArea"
        Me.lbArea.Size = New System.Drawing.Size(32, 13)
        Me.lbArea.TabIndex = 0
        Me.lbArea.Text = "Area:"
        '
        'cbArea
        '
        Me.cbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbArea.Location = New System.Drawing.Point(150, 19)
        Me.cbArea.Name = "cbArea"
        Me.cbArea.Size = New System.Drawing.Size(280, 21)
        Me.cbArea.TabIndex = 1
        '
        'lbMonit
        '
        Me.lbMonit.AutoSize = True
        Me.lbMonit.Location = New System.Drawing.Point(11, 49)
        Me.lbMonit.Name = "lbMonit"
        Me.lbMonit.Size = New System.Drawing.Size(87, 13)
        Me.lbMonit.TabIndex = 2
        Me.lbMonit.Text = "Monitoring type:"
        '
        'cbMonit
        '
        Me.cbMonit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonit.Location = New System.Drawing.Point(150, 46)
        Me.cbMonit.Name = "cbMonit"
        Me.cbMonit.Size = New System.Drawing.Size(280, 21)
        Me.cbMonit.TabIndex = 3
        '
        'gbGTM
        '
        Me.gbGTM.Controls.Add(Me.lbTube)
        Me.gbGTM.Controls.Add(Me.cbTunnelTube)
        Me.gbGTM.Controls.Add(Me.lbMouth)
        Me.gbGTM.Controls.Add(Me.cbTunnelMouth)
        Me.gbGTM.Controls.Add(Me.chbMP)
        Me.gbGTM.Controls.Add(Me.lbMPFrom)
        Me.gbGTM.Controls.Add(Me.nudMPFrom)
        Me.gbGTM.Controls.Add(Me.lbMPTo)
        Me.gbGTM.Controls.Add(Me.nudMPTo)
        Me.gbGTM.Location = New System.Drawing.Point(12, 87)
        Me.gbGTM.Name = "gbGTM"
        Me.gbGTM.Size = New System.Drawing.Size(440, 128)
        Me.gbGTM.TabIndex = 1
        Me.gbGTM.TabStop = False
        Me.gbGTM.Text = "Search by tunnel parameters"
        '
        'lbTube
        '
        Me.lbTube.AutoSize = True
        Me.lbTube.Location = New System.Drawing.Point(11, 22)
        Me.lbTube.Name = "lbTube"
        Me.lbTube.Size = New System.Drawing.Size(64, 13)
        Me.lbTube.TabIndex = 0
        Me.lbTube.Text = "Tunnel tube:"
        '
        'cbTunnelTube
        '
        Me.cbTunnelTube.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTunnelTube.Location = New System.Drawing.Point(150, 19)
        Me.cbTunnelTube.Name = "cbTunnelTube"
        Me.cbTunnelTube.Size = New System.Drawing.Size(280, 21)
        Me.cbTunnelTube.TabIndex = 1
        '
        'lbMouth
        '
        Me.lbMouth.AutoSize = True
        Me.lbMouth.Location = New System.Drawing.Point(11, 49)
        Me.lbMouth.Name = "lbMouth"
        Me.lbMouth.Size = New System.Drawing.Size(74, 13)
        Me.lbMouth.TabIndex = 2
        Me.lbMouth.Text = "Tunnel mouth:"
        '
        'cbTunnelMouth
        '
        Me.cbTunnelMouth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTunnelMouth.Location = New System.Drawing.Point(150, 46)
        Me.cbTunnelMouth.Name = "cbTunnelMouth"
        Me.cbTunnelMouth.Size = New System.Drawing.Size(280, 21)
        Me.cbTunnelMouth.TabIndex = 3
        '
        'chbMP
        '
        Me.chbMP.AutoSize = True
        Me.chbMP.Location = New System.Drawing.Point(14, 75)
        Me.chbMP.Name = "chbMP"
        Me.chbMP.Size = New System.Drawing.Size(158, 17)
        Me.chbMP.TabIndex = 4
        Me.chbMP.Text = "Search by BTX metric point"
        Me.chbMP.UseVisualStyleBackColor = True
        '
        'lbMPFrom
        '
        Me.lbMPFrom.AutoSize = True
        Me.lbMPFrom.Enabled = False
        Me.lbMPFrom.Location = New System.Drawing.Point(11, 100)
        Me.lbMPFrom.Name = "lbMPFrom"
        Me.lbMPFrom.Size = New System.Drawing.Size(111, 13)
        Me.lbMPFrom.TabIndex = 5
        Me.lbMPFrom.Text = "BTX Metric Point from"
        '
        'nudMPFrom
        '
        Me.nudMPFrom.DecimalPlaces = 1
        Me.nudMPFrom.Enabled = False
        Me.nudMPFrom.Location = New System.Drawing.Point(150, 98)
        Me.nudMPFrom.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudMPFrom.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.nudMPFrom.Name = "nudMPFrom"
        Me.nudMPFrom.Size = New System.Drawing.Size(100, 20)
        Me.nudMPFrom.TabIndex = 6
        '
        'lbMPTo
        '
        Me.lbMPTo.AutoSize = True
        Me.lbMPTo.Enabled = False
        Me.lbMPTo.Location = New System.Drawing.Point(260, 100)
        Me.lbMPTo.Name = "lbMPTo"
        Me.lbMPTo.Size = New System.Drawing.Size(16, 13)
        Me.lbMPTo.TabIndex = 7
        Me.lbMPTo.Text = "to"
        '
        'nudMPTo
        '
        Me.nudMPTo.DecimalPlaces = 1
        Me.nudMPTo.Enabled = False
        Me.nudMPTo.Location = New System.Drawing.Point(330, 98)
        Me.nudMPTo.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudMPTo.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.nudMPTo.Name = "nudMPTo"
        Me.nudMPTo.Size = New System.Drawing.Size(100, 20)
        Me.nudMPTo.TabIndex = 8
        '
        'btSearch
        '
        Me.btSearch.Location = New System.Drawing.Point(352, 221)
        Me.btSearch.Name = "btSearch"
        Me.btSearch.Size = New System.Drawing.Size(100, 23)
        Me.btSearch.TabIndex = 2
        Me.btSearch.Text = "Search"
        Me.btSearch.UseVisualStyleBackColor = True
        '
        'lvObjects
        '
        Me.lvObjects.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvObjects.FullRowSelect = True
        Me.lvObjects.GridLines = True
        Me.lvObjects.HideSelection = False
        Me.lvObjects.Location = New System.Drawing.Point(12, 250)
        Me.lvObjects.Name = "lvObjects"
        Me.lvObjects.Size = New System.Drawing.Size(440, 200)
        Me.lvObjects.TabIndex = 3
        Me.lvObjects.UseCompatibleStateImageBehavior = False
        Me.lvObjects.View = System.Windows.Forms.View.Details
        '
        'lbStatus
        '
        Me.lbStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbStatus.AutoSize = True
        Me.lbStatus.Location = New System.Drawing.Point(12, 465)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(38, 13)
        Me.lbStatus.TabIndex = 4
        Me.lbStatus.Text = "Ready"
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOK.Location = New System.Drawing.Point(296, 460)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 5
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(377, 460)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 6
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'fSearchObject
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(464, 495)
        Me.Controls.Add(Me.gbAreaMonit)
        Me.Controls.Add(Me.gbGTM)
        Me.Controls.Add(Me.btSearch)
        Me.Controls.Add(Me.lvObjects)
        Me.Controls.Add(Me.lbStatus)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btCancel)
        Me.MinimizeBox = False
        Me.Name = "fSearchObject"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fSearchObject"
        Me.gbAreaMonit.ResumeLayout(False)
        Me.gbAreaMonit.PerformLayout()
        Me.gbGTM.ResumeLayout(False)
        Me.gbGTM.PerformLayout()
        CType(Me.nudMPFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMPTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gbAreaMonit As GroupBox
    Friend WithEvents lbArea As Label
    Friend WithEvents cbArea As ComboBox
    Friend WithEvents lbMonit As Label
    Friend WithEvents cbMonit As ComboBox
    Friend WithEvents gbGTM As GroupBox
    Friend WithEvents lbTube As Label
    Friend WithEvents cbTunnelTube As ComboBox
    Friend WithEvents lbMouth As Label
    Friend WithEvents cbTunnelMouth As ComboBox
    Friend WithEvents chbMP As CheckBox
    Friend WithEvents lbMPFrom As Label
    Friend WithEvents nudMPFrom As NumericUpDown
    Friend WithEvents lbMPTo As Label
    Friend WithEvents nudMPTo As NumericUpDown
    Friend WithEvents btSearch As Button
    Friend WithEvents lvObjects As ListView
    Friend WithEvents lbStatus As Label
    Friend WithEvents btOK As Button
    Friend WithEvents btCancel As Button
End Class

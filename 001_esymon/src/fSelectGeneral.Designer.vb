<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSelectGeneral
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
        Me.tbNaseptavac = New System.Windows.Forms.TextBox()
        Me.lvItems = New System.Windows.Forms.ListView()
        Me.btOK = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chbInsensitive = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 12)
        Me.Label1.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        '
        'tbNaseptavac
        '
        Me.tbNaseptavac.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbNaseptavac.Location = New System.Drawing.Point(309, 7)
        Me.tbNaseptavac.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.tbNaseptavac.Name = "tbNaseptavac"
        Me.tbNaseptavac.Size = New System.Drawing.Size(689, 38)
        Me.tbNaseptavac.TabIndex = 1
        '
        'lvItems
        '
        Me.lvItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvItems.HideSelection = False
        Me.lvItems.Location = New System.Drawing.Point(9, 156)
        Me.lvItems.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.lvItems.Name = "lvItems"
        Me.lvItems.ShowItemToolTips = True
        Me.lvItems.Size = New System.Drawing.Size(1006, 602)
        Me.lvItems.TabIndex = 2
        Me.lvItems.UseCompatibleStateImageBehavior = False
        '
        'btOK
        '
        Me.btOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btOK.Dock = System.Windows.Forms.DockStyle.Right
        Me.btOK.Location = New System.Drawing.Point(580, 773)
        Me.btOK.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(435, 58)
        Me.btOK.TabIndex = 3
        Me.btOK.Text = "Zoom In"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 839)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(3, 0, 37, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1024, 22)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lvItems, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btOK, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chbInsensitive, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1024, 839)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.tbNaseptavac, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(9, 8)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1006, 65)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'chbInsensitive
        '
        Me.chbInsensitive.AutoSize = True
        Me.chbInsensitive.Checked = True
        Me.chbInsensitive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbInsensitive.Location = New System.Drawing.Point(14, 93)
        Me.chbInsensitive.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.chbInsensitive.Name = "chbInsensitive"
        Me.chbInsensitive.Size = New System.Drawing.Size(276, 36)
        Me.chbInsensitive.TabIndex = 5
        Me.chbInsensitive.Text = "Case insensitive?"
        Me.chbInsensitive.UseVisualStyleBackColor = True
        '
        'fSelectGeneral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 861)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fSelectGeneral"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "General Selection"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents tbNaseptavac As Windows.Forms.TextBox
    Friend WithEvents lvItems As Windows.Forms.ListView
    Friend WithEvents btOK As Windows.Forms.Button
    Friend WithEvents StatusStrip1 As Windows.Forms.StatusStrip
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As Windows.Forms.TableLayoutPanel
    Friend WithEvents chbInsensitive As Windows.Forms.CheckBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fConvergDemage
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.myStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbMonit = New System.Windows.Forms.ComboBox()
        Me.dgvDemage = New System.Windows.Forms.DataGridView()
        Me.btSave = New System.Windows.Forms.Button()
        Me.btMap = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.myStatusLabel.Name = "myStatusLabel"
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.myStatusLabel})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'TableLayoutPanel1: type, the points with their damage, save and map
        '
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cbMonit, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.dgvDemage, 0, 1)
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgvDemage, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btSave, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btMap, 1, 2)
        Me.Label1.AutoSize = True
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbMonit.Name = "cbMonit"
        Me.cbMonit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonit.Width = 250
        Me.dgvDemage.Name = "dgvDemage"
        Me.dgvDemage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDemage.AllowUserToAddRows = False
        Me.dgvDemage.AllowUserToDeleteRows = False
        Me.dgvDemage.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.btSave.Name = "btSave"
        Me.btSave.AutoSize = True
        Me.btMap.Name = "btMap"
        Me.btMap.AutoSize = True
        '
        'fConvergDemage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 550)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "fConvergDemage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fConvergDemage"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents myStatusLabel As ToolStripStatusLabel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents cbMonit As ComboBox
    Friend WithEvents dgvDemage As DataGridView
    Friend WithEvents btSave As Button
    Friend WithEvents btMap As Button
End Class

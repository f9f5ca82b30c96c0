Partial Class fConvergence
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsmiDeleteRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents bWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents chbEnforcePDFwrite As System.Windows.Forms.CheckBox
    Friend WithEvents btEditAuthor As System.Windows.Forms.Button
    Friend WithEvents chbFirstDate As System.Windows.Forms.CheckBox
    Friend WithEvents btViewWarn As System.Windows.Forms.Button
    Friend WithEvents btHeurValPar As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel19 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btHeurObj As System.Windows.Forms.Button
    Friend WithEvents tpEditBHs As System.Windows.Forms.TabPage
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents tpAddSingle As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel18 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel33 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents tbStope As System.Windows.Forms.TextBox
    Friend WithEvents btCreate As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel20 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel21 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tbX_single As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel22 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tbY_single As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel23 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents tbRL As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel24 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbDatRL As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel25 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel26 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents tbTube As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel27 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents tbStationing As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel32 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents tbPortal As System.Windows.Forms.TextBox
    Friend WithEvents tpAddBatch As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel28 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvBatchBHs As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel29 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btPasteBatch As System.Windows.Forms.Button
    Friend WithEvents btAddBHs As System.Windows.Forms.Button
    Friend WithEvents btClear As System.Windows.Forms.Button
    Friend WithEvents tpDelete As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel30 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvObject As System.Windows.Forms.DataGridView
    Friend WithEvents btDelete As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel31 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cbObject As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bWorkerSFTP As System.ComponentModel.BackgroundWorker
    Friend WithEvents TableLayoutPanel34 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btDemage As System.Windows.Forms.Button
    Friend WithEvents chbWarnEditObjs As System.Windows.Forms.CheckBox

    Public ReadOnly Property AreasEdited As List(Of List(Of String))
        Get
            Return sAreasEdited.GroupBy(Function(l) String.Join(vbTab, l)).Select(Function(g) g.First()).ToList()
        End Get
    End Property

End Class

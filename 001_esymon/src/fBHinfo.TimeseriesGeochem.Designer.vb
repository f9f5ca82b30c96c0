Partial Class fBHinfo
    Inherits System.Windows.Forms.Form

    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tcBHinfo As System.Windows.Forms.TabControl
    Friend WithEvents tpTimeseries As System.Windows.Forms.TabPage
    Friend WithEvents tpGeochem As System.Windows.Forms.TabPage
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lvParametr As System.Windows.Forms.ListView
    Friend WithEvents chFixParam As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chbDatum As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chbAxfuse As System.Windows.Forms.CheckBox


    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbShowTabGra As System.Windows.Forms.ToolStripButton
    Friend WithEvents tpBHlog As System.Windows.Forms.TabPage
    Friend WithEvents zg1 As ZedGraph.ZedGraphControl

    Friend WithEvents tsbEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmsGeochem As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmGeochem_setup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmGeochem_save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tcDiagrams As System.Windows.Forms.TabControl
    Friend WithEvents tpStiff As System.Windows.Forms.TabPage
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents tpPiper As System.Windows.Forms.TabPage
    Friend WithEvents tpDurov As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lvDates As System.Windows.Forms.ListView
    Friend WithEvents btCreateGeochem As System.Windows.Forms.Button
    Friend WithEvents cbAggregate As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btClear As System.Windows.Forms.Button
    Friend WithEvents pbPiper As PictureBox
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents pbDurov As System.Windows.Forms.PictureBox
    Friend WithEvents tpSchoeller As TabPage
    Friend WithEvents zgSchoeller As ZedGraph.ZedGraphControl
    Friend WithEvents tpLange As TabPage
    Friend WithEvents tbTemp As TextBox
    Friend WithEvents tbTDS As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents tbpH As TextBox
    Friend WithEvents Label9 As Label
End Class

Partial Class fInklinoEdit
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label10 As Label
    Friend WithEvents tbDepth As TextBox
    Friend WithEvents TableLayoutPanel22 As TableLayoutPanel
    Friend WithEvents Label13 As Label
    Friend WithEvents tbStationing As TextBox
    Friend WithEvents TableLayoutPanel17 As TableLayoutPanel
    Friend WithEvents btPasteNewData As Button
    Friend WithEvents btClearNewData As Button
    Friend WithEvents btSaveNewData As Button
    Friend WithEvents btCheckNewData As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents nudRow As NumericUpDown
    Friend WithEvents gbAlert As GroupBox
    Friend WithEvents TableLayoutPanel23 As TableLayoutPanel
    Friend WithEvents btAlert As Button
    Friend WithEvents lvObjekty As ListView
    Friend WithEvents lvRecipients As ListView
    Friend WithEvents chbSelectAll As CheckBox
    Friend WithEvents TableLayoutPanel24 As TableLayoutPanel
    Friend WithEvents btEditRecip As Button
    Friend WithEvents TabControl3 As TabControl
    Friend WithEvents tpAddNewInclino As TabPage
    Friend WithEvents tpDelInclino As TabPage
    Friend WithEvents TableLayoutPanel25 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel26 As TableLayoutPanel
    Friend WithEvents cbObj2Del As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents TableLayoutPanel27 As TableLayoutPanel
    Friend WithEvents cbDate2Del As ComboBox
    Friend WithEvents Label16 As Label
    Friend WithEvents btDeleteData As Button
    Friend WithEvents dgvData2Del As DataGridView
    Friend WithEvents Label17 As Label
    Friend WithEvents cbHorVert As ComboBox
    Friend WithEvents TableLayoutPanel28 As TableLayoutPanel
    Friend WithEvents Label19 As Label
    Friend WithEvents cbHorVert_single As ComboBox
    Friend WithEvents TableLayoutPanel29 As TableLayoutPanel
    Friend WithEvents Label20 As Label
    Friend WithEvents cbHorVert_batch As ComboBox
    Friend WithEvents bWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents tpLimits As TabPage
    Friend WithEvents TableLayoutPanel30 As TableLayoutPanel
    Friend WithEvents dgvLimits As DataGridView
    Friend WithEvents TableLayoutPanel31 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label21 As Label
    Friend WithEvents TableLayoutPanel32 As TableLayoutPanel
    Friend WithEvents btSaveLimits As Button
    Friend WithEvents bWorkerLimits As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label

    Public ReadOnly Property AreasEdited As List(Of List(Of String))
        Get
            Return sAreasEdited.GroupBy(Function(l) String.Join(vbTab, l)).Select(Function(g) g.First()).ToList()
        End Get
    End Property
End Class

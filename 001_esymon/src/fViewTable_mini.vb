''' <summary>
''' Shows a table read-only; the name of the table, when it has one, is added to the title.
''' </summary>
Public Class fViewTable_mini
    Dim dtTable As DataTable

    Public Sub New(dtView As DataTable)
        InitializeComponent()
        dtTable = dtView
    End Sub

    Private Sub fViewTable_mini_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fViewTable_mini")
        If dtTable.TableName <> "" Then Me.Text &= " - " & dtTable.TableName
        dgvTable.DataSource = dtTable
    End Sub

    Private Sub fViewTable_mini_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The rows exist only once the grid is bound, so they are numbered here.
        Call GenerateNumOfRows(dgvTable)
        dgvTable.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
End Class

Public Class fDummyProgress
    Dim iTime As Integer

    Public Sub New(iTime_sec As Integer)
        InitializeComponent()

        iTime = iTime_sec
    End Sub

    Private Sub fDummyProgress_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ProgressBar1.Minimum = 1
        ProgressBar1.Maximum = 10

        ' iTime must be at least 1, since a Timer rejects an Interval of 0.
        Timer1.Interval = iTime * 1000
        ProgressBar1.Refresh()
    End Sub

    Private Async Sub fDummyProgress_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Timer1.Start()

        ' Waits 10×iTime×100 ms without blocking the UI thread (3 s gives 10×300 ms), so Tick closes the form
        ' only after the bar fills.
        For i = 1 To 10
            ProgressBar1.Increment(1)
            Await System.Threading.Tasks.Task.Delay(iTime * 100)
        Next
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Me.Close()
    End Sub
End Class

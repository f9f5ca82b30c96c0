' Form constructor enforcing a single running instance: after building the controls, it counts
' processes named like the entry assembly's file and, if another exists, passes that name to
' ShowAppWindow and ends the current process. The fields hold map state and flags used by other
' members of the form.
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class fMap
    Inherits System.Windows.Forms.Form



#Region "Declare variables"

    Dim bOrderLegend As Boolean = False

    Dim bFireMouseUp As Boolean = False

#End Region

#Region "Declare variables"

    Dim iProj As Integer = 4326
    Dim sOptional As String = ""
    Dim bIdle As Boolean = False
    Dim pbScaleID As Integer = 1

    Dim iShape As Integer = 0

    Dim bHlidejfBHinfo As Boolean = False

    Dim bFireUpCreateShape As Boolean = True

    Public Sub New()
        InitializeComponent()
        ' A count above one means another copy is running; processes are matched by file name
        ' without extension, not by full path.
        If Process.GetProcessesByName(IO.Path.GetFileNameWithoutExtension(Reflection.Assembly.GetEntryAssembly.Location)).Count > 1 Then
            ShowAppWindow(Process.GetProcessesByName(IO.Path.GetFileNameWithoutExtension(Reflection.Assembly.GetEntryAssembly.Location))(0).ProcessName)
            Process.GetCurrentProcess().Kill()
        End If
    End Sub

    Private Sub ShowAppWindow(ByVal processName As String)
        Try
            Dim myProcesses() As System.Diagnostics.Process
            myProcesses = System.Diagnostics.Process.GetProcessesByName(processName)
            For Each myProcess As Process In myProcesses
                ' The current process is among those returned, so it gets this ShowWindow call
                ' too.
                ShowWindow(myProcess.MainWindowHandle, 1)
            Next
        Catch ex As Exception
            ' Any failure is shown in a modal dialog giving class, method and version; Using
            ' disposes the dialog afterwards.
            Dim exv As New VersionHelper
            Dim area As String = "Class: fMap; Sub: ShowAppWindow, Area: Exception at StartUp, User: none, Version: " & exv.GetCurrentVersion
            Using ErrorMessage As New fErrorMessage(ex.Message, ex.ToString, area)
                ErrorMessage.ShowDialog()
            End Using
        End Try
    End Sub

#End Region
End Class

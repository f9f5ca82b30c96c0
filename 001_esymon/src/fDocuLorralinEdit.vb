Imports ESYMON_API

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class fDocuLorralinEdit
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose; when disposing is False, other
            ' managed objects may already be finalized and must not be touched. components stays
            ' Nothing if the designer created no component that needs a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is always disposed, even if disposing a component
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cbTunnelMouth As ComboBox

    Private dtAreaEPSG As DataTable

    Private sInputArea As String                        'In einer Instanz eingegebene Fachbereichsnummer
    Private sInputType As String                        'In einer Instanz eingegebener Bauwerkstyp nach DB

    ''' <summary>
    ''' Both coordinates start at 0 until assigned, so 0 is also the value before any input.
    ''' </summary>
    Private dX As Double                                'Eingegebene X-Koordinate
    Private dY As Double                                'Eingegebene Y-Koordinate

End Class

Partial Public Class fOverLimit
    Inherits System.Windows.Forms.Form

    Private sConvergArea As String = ""
    Private bNacitani As Boolean = False
    ''' <summary>
    ''' Unlike sLocArea, these two start empty and are not set from the constructor's argument.
    ''' </summary>
    Private sSurveyArea As String = ""
    Private sExtensoArea As String = ""

    ''' <summary>
    ''' Omitting sArea gives an empty string, so every area field starts empty unless an area is
    ''' passed.
    ''' </summary>
    Public Sub New(Optional sArea As String = "")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        sLocArea = sArea
        ' Both fields get the same area here. Strings are immutable, so assigning a new value to
        ' one later leaves the other unchanged.
        sConvergArea = sArea

    End Sub
End Class

''' <summary>
''' Holds a name and an integer index fixed at construction, exposing both read-only, with Index
''' returning the number converted to text.
''' </summary>
Public Class BackgroundMap

    Private iIndex As Integer
    Private sName As String

    Public Sub New(sName As String, iIndex As Integer)
        Me.iIndex = iIndex
        Me.sName = sName
    End Sub


    Public ReadOnly Property Index() As String
        Get
            Return CStr(Me.iIndex)
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return Me.sName
        End Get
    End Property
End Class

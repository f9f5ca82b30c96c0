''' <summary>
''' Holds an integer identifier, a name, a date with its text form, and a depth.
''' </summary>
Public Class ComboKey
    Public Property OID As Integer
    Public Property ObjName As String
    Public Property myDate As DateTime
    Public Property myDate_str As String
    Public Property Depth As Double

End Class

' Declares three value types nested in the form: an object name with a date and depth, a
' parameter-to-column mapping with a byte flag, and a record of row index, object, date and
' parameter.
Imports DocumentFormat.OpenXml
Imports MySql.Data.MySqlClient
Imports ZedGraph

Partial Public Class fExtenzoEdit
    Inherits System.Windows.Forms.Form

    Public Structure myObjDateDepth
        Public Sub New(sObjekt As String, datValue As Date, dDepth As Double)
            ObjData = sObjekt
            DateData = datValue
            DepthData = dDepth
        End Sub

        Public Property ObjData As String
        Public Property DateData As Date
        Public Property DepthData As Double
    End Structure
    Private Structure ParamColumn
        Dim sParamName As String
        Dim sColumnName As String
        Dim iNegative As Byte

        ''' <summary>
        ''' The parameters are untyped, so they are Object, and each value is converted to String or
        ''' Byte when it is assigned.
        ''' </summary>
        Public Sub New(sParam, sColumn, iNeg)
            sParamName = sParam
            sColumnName = sColumn
            iNegative = iNeg
        End Sub
    End Structure
    Private Structure Zaznam
        Dim iRow As Integer
        Dim sObjekt As String
        Dim dDate As Date
        Dim sParam As String
    End Structure

End Class

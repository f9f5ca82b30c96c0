' Defines the form's private records that map each parameter name to its .dyn column name and a
' byte flag, hold a single depth value, and tie a row number to an object, date and parameter.
Partial Public Class fDynamoEdit
    Inherits System.Windows.Forms.Form

    'definice parametru
    Private Structure ParamColumn
        Public sParamName As String	                'XML:Nazev parametru
        Public sColumnName As String                'XML:Nazev sloupce v .dyn za hlavickou
        Public iNegative As Byte                    'XML:Priznak ulozeni invertovanych cisel

        ''' <summary>
        ''' The parameters have no declared type, so they arrive as Object and are converted to each
        ''' field's type when assigned.
        ''' </summary>
        Public Sub New(sParam, sColumn, iNeg)
            sParamName = sParam
            sColumnName = sColumn
            iNegative = iNeg
        End Sub
    End Structure


    '----------------hladin
    Partial Public Structure myObjDateDepth
        Public Property DepthData As Double
    End Structure

    Private Structure Zaznam
        Dim iRow As Integer
        Dim sObjekt As String
        Dim dDate As Date
        Dim sParam As String
    End Structure

End Class

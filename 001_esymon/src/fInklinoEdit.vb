<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fInklinoEdit
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The tables stay Nothing until code assigns them. Reading one before that throws
    ''' NullReferenceException. The list of edited areas is created here, empty.
    ''' </summary>
    Private dtAreaEPSG As Data.DataTable
    Private sAreasEdited As New List(Of List(Of String))
    Private dtImportTable As Data.DataTable                             'informačný
    Private dtParameters As Data.DataTable                              'premenná kde budú parametre k editácií
    Private dtLimits As Data.DataTable
    ''' <summary>
    ''' Starts as False until code sets it.
    ''' </summary>
    Private bUpload As Boolean
    Private dtAboveLimit As Data.DataTable
    Private iNervak As Integer

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fInklinoEdit
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' None of these fields is set by the declarations here, so the tables and the list stay
    ''' Nothing until code assigns them. Reading one before that throws NullReferenceException.
    ''' </summary>
    Private dtAreaEPSG As Data.DataTable
    Private sAreasEdited As List(Of List(Of String))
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

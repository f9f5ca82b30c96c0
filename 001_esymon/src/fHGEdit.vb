' Declares the form's designer-managed controls and the form-level fields kept between events:
' DataTables, integer IDs, Boolean flags and column-order arrays, each starting as Nothing, zero
' or False until assigned.
Imports DocumentFormat.OpenXml.Drawing
Imports DocumentFormat.OpenXml.ExtendedProperties
Imports MySql.Data.MySqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls through Handles clauses, and Friend makes
    ''' them reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents TableLayoutPanel85 As TableLayoutPanel
    Friend WithEvents Label81 As Label
    Friend WithEvents nudSommerChannelNumTemp As NumericUpDown
    Friend WithEvents chbSommerTemp As CheckBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents TableLayoutPanel86 As TableLayoutPanel
    Friend WithEvents nudSommerCHannelNumLevel As NumericUpDown
    Friend WithEvents Label82 As Label
    Friend WithEvents chbSommerLevel As CheckBox
    Friend WithEvents TableLayoutPanel79 As TableLayoutPanel
    Friend WithEvents Label72 As Label
    Friend WithEvents Label73 As Label
    Friend WithEvents cbSommerUnitFlow As ComboBox
    Friend WithEvents Label75 As Label
    Friend WithEvents Label76 As Label
    Friend WithEvents cbSommerUnitTemp As ComboBox
    Friend WithEvents Label74 As Label
    Friend WithEvents cbSommerUnitLevel As ComboBox
    Friend WithEvents TableLayoutPanel80 As TableLayoutPanel
    Friend WithEvents Label77 As Label
    Friend WithEvents cbMaterial As ComboBox
    Friend WithEvents tpOffline_1 As TabPage
    Friend WithEvents tpOffline As TabPage
    Friend WithEvents Label83 As Label
    Friend WithEvents TableLayoutPanel81 As TableLayoutPanel
    Friend WithEvents chlbObjektyOffline As CheckedListBox
    Friend WithEvents chbSelectAllOffline As CheckBox
    Friend WithEvents btSaveOffline As Button
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents chbCheckDepth As CheckBox

    ''' <summary>
    ''' Dim at class level declares Private fields, so these tables are visible only inside this
    ''' class, and each is Nothing until a table is assigned.
    ''' </summary>
    Dim dtAreaEPSG As DataTable
    Dim dtWeir As DataTable
    Dim dtObjectData As DataTable
    Dim dtParamTable As DataTable
    Dim iOID As Integer
    ''' <summary>
    ''' Byte limits the stored weir type to 0 through 255, and assigning a larger value raises an
    ''' overflow error.
    ''' </summary>
    Dim iWeirType As Byte
    Dim dtImportTableHG As DataTable
    Dim dtImportTableChem As DataTable
    Dim dtEditDelData As DataTable
    Dim dtAbsRelParam As DataTable
    Dim dtAbsoluteImport As DataTable
    Dim dtRelativeImport As DataTable
    ''' <summary>
    ''' Boolean fields start as False when the form is created.
    ''' </summary>
    Dim bIniChemDGV As Boolean
    Dim dtValueType As DataTable
    Dim bUpload As Boolean
    Dim iOIDDatalogger As Integer
    Private iOIDDataloggerData As Integer
    Private iOIDFiedlerDatalog As Integer
    Private iOIDSommerDatalog As Integer
    Private dtObjDataDatalogData As DataTable
    Private dtObjectLimits As DataTable
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is sized or assigned, and indexing
    ''' it before then throws.
    ''' </summary>
    Private iObjColOrd() As Integer
    Private dtParameterLimits As DataTable
    Private iParColOrd() As Integer
    Private dtLimitTypes As DataTable
End Class

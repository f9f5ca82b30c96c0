' Declares the child controls and the private working state of a Windows Forms window, as one part
' of a partial class whose other parts build and drive them. The controls are Friend WithEvents
' fields, so handlers declared elsewhere in the class with Handles clauses bind to whatever
' instance each field holds. The private fields group DataTables, strings and Thread references
' under Survey and Extenso prefixes plus an unprefixed set. Every field starts as Nothing, or
' False for the Boolean, until assigned.
Imports MySql.Data.MySqlClient

Imports System.Data.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fOverLimit
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new control to any WithEvents field unhooks Handles-clause handlers from the old
    ''' instance and hooks them to the new one, so replacing a grid or button at run time keeps its
    ''' events wired.
    ''' </summary>
    Friend WithEvents dgvSurveyWarning As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel20 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents dgvSurveyOverview As System.Windows.Forms.DataGridView
    Friend WithEvents dgvSurveyTop10 As System.Windows.Forms.DataGridView
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel21 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gbExtensoAlert As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel22 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lvExtensoRecipients As System.Windows.Forms.ListView
    Friend WithEvents chbExtensoSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel25 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btExtensoAlert As System.Windows.Forms.Button
    Friend WithEvents btExtensoEditRecip As System.Windows.Forms.Button
    Friend WithEvents gbExtensoAreaMonit As System.Windows.Forms.GroupBox
    Friend WithEvents cbExtensoArea As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cbExtensoMonit As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel26 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvExtensoWarning As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel27 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents dgvExtensoOverview As System.Windows.Forms.DataGridView
    Friend WithEvents dgvExtensoTop10 As System.Windows.Forms.DataGridView
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents btSurveyView As System.Windows.Forms.Button
    Friend WithEvents btExtensoView As System.Windows.Forms.Button
    ''' <summary>
    ''' These tab controls and pages are only declared here; a page shows only after it is added to
    ''' a tab control's TabPages collection.
    ''' </summary>
    Friend WithEvents TabControl5 As System.Windows.Forms.TabControl
    Friend WithEvents tpSurveyLimit As System.Windows.Forms.TabPage
    Friend WithEvents TabControl6 As System.Windows.Forms.TabControl
    Friend WithEvents tpExtensoLimit As System.Windows.Forms.TabPage
    Friend WithEvents tpSurveyMissing As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel28 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvSurveyMissing As System.Windows.Forms.DataGridView
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel29 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents cbSurveyLimTyp As System.Windows.Forms.ComboBox
    Friend WithEvents btSurveySQL As System.Windows.Forms.Button
    ''' <summary>
    ''' Rich text box declared next to its button and combo box; any pairing between them comes from
    ''' handlers, not from these declarations.
    ''' </summary>
    Friend WithEvents rtbSurveySQL As System.Windows.Forms.RichTextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label

    ''' <summary>
    ''' Reference-type fields from here down stay Nothing until assigned, so reading a DataTable's
    ''' Rows or a string's Length before that throws NullReferenceException.
    ''' </summary>
    Private sLocArea As String
    Private dtAreaEPSG As System.Data.DataTable
    Private dtLimitTypes As System.Data.DataTable
    Private sLangInclino As String
    Private sConvergMonit As String
    ''' <summary>
    ''' A System.Threading.Thread object can be started only once, so each new run on this field
    ''' needs a fresh Thread instance.
    ''' </summary>
    Private thCalc As System.Threading.Thread
    Private dtWarningTable As System.Data.DataTable
    Private dtLimits As System.Data.DataTable
    Private dtArea As System.Data.DataTable
    Private sLangConverg As String
    ''' <summary>
    ''' Array reference only; it has no length until an array is assigned, so indexing it first
    ''' throws.
    ''' </summary>
    Private cColors As System.Drawing.Color()
    ''' <summary>
    ''' Defaults to False when the form is constructed.
    ''' </summary>
    Private bZmenaDataZKodu As Boolean
    Private dtSurveyArea As System.Data.DataTable
    Private dtSurveyParameters As System.Data.DataTable
    Private dtSurveyLimits As System.Data.DataTable
    Private sSurveyLang As String
    Private sSurveyMonit As String
    ''' <summary>
    ''' Controls on this form belong to the thread that created them, so code running on this thread
    ''' must reach them through Invoke or BeginInvoke.
    ''' </summary>
    Private thSurveyCalc As System.Threading.Thread
    Private dtSurveyWarningTable As System.Data.DataTable
    Private dtExtensoArea As System.Data.DataTable
    Private dtExtensoParameters As System.Data.DataTable
    Private dtExtensoLimits As System.Data.DataTable
    Private sExtensoLang As String
    Private sExtensoMonit As String
    ''' <summary>
    ''' The same single-start and UI-thread rules as the other thread fields apply to this one.
    ''' </summary>
    Private thExtensoCalc As System.Threading.Thread
    Private dtExtensoWarningTable As System.Data.DataTable
End Class

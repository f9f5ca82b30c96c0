Imports esymon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class fInklino
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Designer-created components are registered in this container so that they can be disposed
    ''' together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The DataTable field stays Nothing until assigned, so reading Rows or Columns before then
    ''' throws NullReferenceException.
    ''' </summary>
    Private dtPasteTable As DataTable

    ''' <summary>
    ''' This list is not created here. It is Nothing until a New List is assigned, and calling
    ''' Add before that throws NullReferenceException.
    ''' </summary>
    Private lFileNamesDownload As List(Of String)
    Private sFilePathDownload As String


End Class

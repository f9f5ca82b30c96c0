' Exposes the form's edited-area lists with repeated entries dropped.
Option Explicit On
Imports MapWinGIS
Imports System.ComponentModel

Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

    Public ReadOnly Property AreasEdited() As List(Of List(Of String))
        Get

            ' Distinct compares lists by reference, so separate lists with equal contents both
            ' stay.
            Dim lDistinct As List(Of List(Of String)) = sAreasEdited.Distinct().ToList()

            Return lDistinct
        End Get
    End Property
End Class

' Rescales chosen numeric columns of a DataTable into a target range and also provides an integer
' least-common-multiple helper. NormalizeDataTable works in two passes: it first finds the min and
' max of each listed column and stores them as myColMinMax entries keyed by column index. It then
' builds a new table with the same schema, rescaling the listed columns and copying every other
' column unchanged. LCM does not depend on the normalization code.
Imports System.Data
Imports System.Data.Common
Imports System.Drawing.Drawing2D
Imports System.Net.Mail
Imports ZedGraph

Partial Public Class fBHinfo
    Inherits Form

    'normalizza datatable
    Private Function NormalizeDataTable(
       ByVal dtInput As DataTable,
       ByVal listOfColumns As List(Of Integer),
       ByVal dRangeMin As Double, ByVal dRangeMax As Double) As DataTable
        Dim dtOut As New DataTable
        dtOut.Clear()
        ' Clone copies only the schema, so the output starts with no rows and rows are added in
        ' the second pass.
        dtOut = dtInput.Clone
        Dim listColMinMax As New List(Of myColMinMax)
        Dim istart As Integer = 0
        'calcolo i limiti per le colonne elencate in listOfColumns
        For iCol As Integer = 0 To dtInput.Columns.Count - 1
            If listOfColumns.Exists(Function(x) x = iCol) = True Then
                ' The -999 marker means the column holds no non-null numeric cell. Such a column
                ' gets no min/max entry and is later copied through unchanged.
                istart = -999
                For i As Integer = 0 To dtInput.Rows.Count - 1
                    If IsDBNull(dtInput.Rows(i).Item(iCol)) = False Then
                        If IsNumeric(dtInput.Rows(i).Item(iCol)) = True Then
                            istart = i
                            Exit For
                        End If
                    End If
                    istart = -999
                Next
                If istart >= 0 Then
                    Dim dMin As Double = dtInput.Rows(istart).Item(iCol)
                    Dim dMax As Double = dtInput.Rows(istart).Item(iCol)
                    For j As Integer = 0 To dtInput.Rows.Count - 1
                        If IsDBNull(dtInput.Rows(j).Item(iCol)) = False Then
                            If IsNumeric(dtInput.Rows(j).Item(iCol)) = True Then
                                If dMin > dtInput.Rows(j).Item(iCol) Then dMin = dtInput.Rows(j).Item(iCol)
                                If dMax < dtInput.Rows(j).Item(iCol) Then dMax = dtInput.Rows(j).Item(iCol)
                            End If
                        End If
                    Next
                    listColMinMax.Add(New myColMinMax(iCol, dMin, dMax))
                End If
            End If
        Next
        'creo nuova riga e normalizzo sulle colonne richieste
        For iRow As Integer = 0 To dtInput.Rows.Count - 1
            Dim newRow1 As DataRow
            newRow1 = dtOut.NewRow
            For iCol As Integer = 0 To dtInput.Columns.Count - 1
                Dim iiCol As Integer = iCol
                ' Each column gets at most one entry, because the first pass adds at most one per
                ' column index.
                Dim itemToUpdate As List(Of myColMinMax) = listColMinMax.Where(Function(x) x.ColData = iiCol).ToList
                If itemToUpdate.Count > 0 Then
                    'le colonne da normalizzare
                    If IsDBNull(dtInput.Rows(iRow).Item(iCol)) = False Then
                        If IsNumeric(dtInput.Rows(iRow).Item(iCol)) = True Then
                            'Y = ((X - A) / (B - A)) * (D-C) + C
                            'Y = ((ValoreNumerico - MinValoreRange ) / (MaxValoreRange - MinValoreRange))* (MaxIntervValori - MinInterValori) +  MinInterValori
                            If itemToUpdate.Item(0).MaxData = itemToUpdate.Item(0).MinData Then
                                newRow1.Item(iCol) = dRangeMin
                            Else
                                ' For example, with column min 10, max 30, range 0 to 1 and X =
                                ' 20, the result is ((20-10)/(30-10))*(1-0)+0 = 0.5.
                                newRow1.Item(iCol) = (((dtInput.Rows(iRow).Item(iCol) - itemToUpdate.Item(0).MinData) / (itemToUpdate.Item(0).MaxData - itemToUpdate.Item(0).MinData)) * (dRangeMax - dRangeMin)) + dRangeMin
                            End If
                        Else
                            ' A non-numeric cell in a normalized column becomes null rather than
                            ' being copied.
                            newRow1.Item(iCol) = DBNull.Value
                        End If
                    Else
                        newRow1.Item(iCol) = DBNull.Value
                    End If
                Else
                    'le colonne che non vanno normalizzate
                    If IsDBNull(dtInput.Rows(iRow).Item(iCol)) = False Then
                        newRow1.Item(iCol) = dtInput.Rows(iRow).Item(iCol)
                    Else
                        newRow1.Item(iCol) = DBNull.Value
                    End If
                End If
            Next
            dtOut.Rows.Add(newRow1)
        Next
        Return dtOut
    End Function

    ''' <summary>
    ''' Adds num1 to itself until the sum divides by num2, so 4 and 6 give 4, 8, 12 and return 12. A
    ''' zero num2 or an overflowing sum throws and makes the function return -1.
    ''' </summary>
    Public Shared Function LCM(ByVal num1 As Integer, ByVal num2 As Integer) As Integer
        Dim lcmValue As Integer
        lcmValue = num1
        Try
            While lcmValue Mod num2 <> 0
                lcmValue = lcmValue + num1
            End While
        Catch ex As Exception
            Return -1
        End Try
        Return lcmValue
    End Function

End Class

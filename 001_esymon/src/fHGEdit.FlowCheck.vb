' Part of the form that checks flow input: a button runs the hydro input check and reports a
' failure in the status bar, while typing in tbQ compares the entered flow Q against the 'max' and
' 'min' rows of dtObjectData and shows the result in Label28.
Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

    'new check input entries for hydros
    Private Sub btCheckNewData_Click(sender As Object, e As EventArgs) Handles btCheckNewData.Click
        If CheckInputHydro() = False Then
            ' When the check fails, a localized message is shown, and the status strip is
            ' refreshed so it appears at once.
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

    End Sub

    Private Sub tbQ_TextChanged(sender As Object, e As EventArgs) Handles tbQ.TextChanged

        Dim eRows() As DataRow
        Dim dblMax As Double
        Dim dblMin As Double

        'comma or "." as decimal separator
        If IsNumeric(tbQ.Text) AndAlso tbQ.Text > 0 Then
            'determine Q thresholds
            eRows = dtObjectData.Select("Parameter = 'max'")
            ' At least one 'max' row is expected. The first character of ValPar is skipped, and if
            ' the rest does not convert, periods become commas and conversion is retried.
            Dim sTemp As String = eRows(0)("ValPar")
            Try
                dblMax = sTemp.Substring(1, sTemp.Length - 1)
            Catch ex As Exception
                dblMax = sTemp.Substring(1, sTemp.Length - 1).Replace(".", ",")
            End Try
            eRows = dtObjectData.Select("Parameter = 'min'")
            sTemp = eRows(0)("ValPar")

            Try
                dblMin = sTemp.Substring(1, sTemp.Length - 1)
            Catch ex As Exception
                dblMin = sTemp.Substring(1, sTemp.Length - 1).Replace(".", ",")
            End Try

            'q is set
            If tbQ.Text > dblMax Then
                Label28.Text = "Q > " & dblMax & " l/s"
            ElseIf tbQ.Text < dblMin Then
                Label28.Text = "Q < " & dblMin & " l/s"
            Else
                Label28.Text = "Q = " & tbQ.Text & " l/s"
            End If
        Else

            ' A zero flow reads only the 'min' row and always reports "Q < min".
            If IsNumeric(tbQ.Text) AndAlso tbQ.Text = 0 Then
                eRows = dtObjectData.Select("Parameter = 'min'")
                Dim sTemp As String = eRows(0)("ValPar")

                Try
                    dblMin = sTemp.Substring(1, sTemp.Length - 1)
                Catch ex As Exception
                    dblMin = sTemp.Substring(1, sTemp.Length - 1).Replace(".", ",")
                End Try

                'q is 0
                Label28.Text = "Q < " & dblMin & " l/s"
            Else
                ' Non-numeric or negative text shows a placeholder.
                Label28.Text = "Q = xxx l/s"
            End If


        End If

    End Sub


End Class

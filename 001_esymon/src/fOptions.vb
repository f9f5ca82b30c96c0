Imports MySql.Data.MySqlClient

''' <summary>
''' The user's options. Showing inactive objects is kept in user_entries (Type 'fOptions', Job
''' 'ShowInactiveObjects', Value 1 or 0), which fMap_Load reads at the next start; the others last
''' for this session.
''' </summary>
Public Class fOptions

    ''' <summary>
    ''' Copies the current session globals into the controls, so the dialog opens showing the
    ''' settings in force.
    ''' </summary>
    Private Sub fOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fOptions")
        chbShowInactive.Text = LocRM.GetString("sLbl2_fOptions")
        chbFixColors.Text = LocRM.GetString("sLbl3_fOptions")
        chbAggregateWithLimit.Text = LocRM.GetString("sLbl4_fOptions")
        lbLimit.Text = LocRM.GetString("sLbl5_fOptions")
        lbDays.Text = LocRM.GetString("sLbl6_fOptions")
        btOK.Text = LocRM.GetString("myOK")
        btCancel.Text = LocRM.GetString("Cancel")

        chbShowInactive.Checked = bShowInactiveObjects
        chbFixColors.Checked = bFixColors
        chbAggregateWithLimit.Checked = bAggregateWithLimit
        ' NumericUpDown throws if the assigned value lies outside its Minimum and Maximum, so the
        ' stored limit and day count must fit the control ranges.
        nudLimit.Value = iLimitAgregace
        nudDays.Value = iDaysBackwards
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        ' The database is touched only when the inactive-objects choice differs from the current
        ' global, so OK with that box unchanged runs no query.
        If chbShowInactive.Checked <> bShowInactiveObjects Then
            Try
                cous.Open()
                ' Deleting before inserting means that, when both commands succeed, the user has
                ' one row for this setting.
                Dim cmd As New MySqlCommand("DELETE FROM user_entries WHERE User_name = @UserName AND Type = 'fOptions' AND Job = 'ShowInactiveObjects';", cous)
                cmd.Parameters.AddWithValue("@UserName", UserName)
                cmd.ExecuteNonQuery()
                cmd = New MySqlCommand("INSERT INTO user_entries ( User_name, Type, Job, Value ) VALUES ( @UserName, 'fOptions', 'ShowInactiveObjects', @Value );", cous)
                cmd.Parameters.AddWithValue("@UserName", UserName)
                cmd.Parameters.AddWithValue("@Value", If(chbShowInactive.Checked, 1, 0))
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                Dim vh As New VersionHelper
                Using f As New fErrorMessage(ex.Message, ex.ToString, "Class: fOptions; Sub: btOK_Click, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion)
                    f.ShowDialog()
                End Using
                ' On failure the error is shown and the sub leaves before any global changes, so
                ' the dialog stays open; Finally still closes cous.
                Exit Sub
            Finally
                cous.Close()
            End Try
        End If
        ' Globals change only after the save succeeded or was not needed.
        bShowInactiveObjects = chbShowInactive.Checked
        bFixColors = chbFixColors.Checked
        bAggregateWithLimit = chbAggregateWithLimit.Checked
        iLimitAgregace = CInt(nudLimit.Value)
        iDaysBackwards = CInt(nudDays.Value)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class

' Holds two button handlers of the tunnel face documentation form: one builds and shows a report
' for the selected face, the other validates the entered data before saving. Both identify a face
' by area, short name, tube, portal and stope in Objects_pnts, and both call
' CheckAndUpdateMySQLConnection on the shared conn before querying. The report path finds the face
' OID, passes it to FillTable4Report and to a new fReportViewer, then picks the report layout from
' AreaForms. The check path commits grid edits, runs Kontrola_Object, then Kontrola_Rest with the
' face OID or 0.
Imports MySql.Data.MySqlClient

Partial Public Class fGTMGeolDok
    Inherits System.Windows.Forms.Form

    Private Sub btReport_Click(sender As System.Object, e As System.EventArgs) Handles btReport.Click
        ' Area is not required here; an unselected area is sent as an empty string in the query
        ' below.
        If tbFaceNum.Text = "" Or IsNothing(cbTunnelTube.SelectedItem) Or IsNothing(cbTunnelMouth.SelectedItem) Or IsNothing(cbStope.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg85_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            Exit Sub
        End If
        ' The azimuth cross is drawn before the connection check, so it is redrawn even when the
        ' face lookup later fails.
        If IsNumeric(tbAzimuth.Text) Then
            NakresliKriz(pbAzimut, CDbl(tbAzimuth.Text))
        End If
        If CheckAndUpdateMySQLConnection(conn) = False Then
            Exit Sub
        End If
        ' The face is matched on area, name, tube, portal and stope, and the first
        ' matching row's OID is used.
        Dim strSQL As String = "SELECT OID FROM Objects_pnts WHERE Area = @area AND Short_name = @name AND Tube = @tube AND Mouth = @mouth AND Stope = @stope;"
        Dim Table1 As New DataTable()
        Dim Adapter As New MySqlDataAdapter(strSQL, conn)
        Adapter.SelectCommand.Parameters.AddWithValue("@area", If(CStr(cbArea.SelectedItem), ""))
        Adapter.SelectCommand.Parameters.AddWithValue("@name", tbFaceNum.Text)
        Adapter.SelectCommand.Parameters.AddWithValue("@tube", CStr(cbTunnelTube.SelectedItem))
        Adapter.SelectCommand.Parameters.AddWithValue("@mouth", CStr(cbTunnelMouth.SelectedItem))
        Adapter.SelectCommand.Parameters.AddWithValue("@stope", CStr(cbStope.SelectedItem))
        Dim DTReport As DataTable
        Dim DRReportDefinition() As DataRow
        Dim formRV As fReportViewer

        Table1.Clear()
        Adapter.Fill(Table1)
        If Table1.Rows.Count > 0 Then
            DTReport = New DataTable
            ' The same OID feeds both the report data and the viewer constructor.
            DTReport = FillTable4Report(CInt(Table1.Rows(0)(0)))
            formRV = New fReportViewer(CInt(Table1.Rows(0)(0)))
            strSQL = "SELECT * FROM AreaForms WHERE Area = @area AND myCase = '" & "GeologDocTunnel" & "';"
            Adapter = New MySqlDataAdapter(strSQL, conn)
            Adapter.SelectCommand.Parameters.AddWithValue("@area", If(CStr(cbArea.SelectedItem), ""))
            Table1 = New DataTable()
            Table1.Clear()
            Adapter.Fill(Table1)
            If Table1.Rows.Count = 0 Then
                MsgBox(LocRM.GetString("sMsg91_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                formRV.Dispose()
                Exit Sub
            Else
                ' The TableName set on the report data chooses the layout: "btx" selects the btx
                ' definition, and any other name selects block.
                If DTReport.TableName = "btx" Then
                    DRReportDefinition = Table1.Select("myType = 'btx'")
                Else
                    DRReportDefinition = Table1.Select("myType = 'block'")
                End If
                ' A missing definition of the chosen type is handled like a missing area entry:
                ' the viewer, not yet shown, is disposed and nothing opens.
                If DRReportDefinition.Count = 0 Then
                    MsgBox(LocRM.GetString("sMsg91_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                    formRV.Dispose()
                    Exit Sub
                End If
            End If
            ' The data goes into the first data source of the local report.
            formRV.ReportViewer1.LocalReport.DataSources(0).Value = DTReport
            ' The Form column holds the resource name below the esymon namespace, so a value such
            ' as "A.rdlc" loads "esymon.A.rdlc".
            formRV.ReportViewer1.LocalReport.ReportEmbeddedResource = "esymon." & DRReportDefinition(0).Item("Form")
            formRV.ReportViewer1.LocalReport.EnableExternalImages = True
            formRV.Show()
        Else
            MsgBox(LocRM.GetString("sMsg86_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
        End If
    End Sub

    Private Sub btCheck_Click(sender As System.Object, e As System.EventArgs) Handles btCheck.Click
        Dim strSQL As String
        Dim Adapter As MySqlDataAdapter
        Dim Table As DataTable
        Dim Tunnel_Tube, Tunnel_Mouth, Stope, Objekt, areaString As String

        ' Pending cell edits in every grid are committed first, so the checks read what the user
        ' typed.
        dgvDiskont.EndEdit()
        dgvImages.EndEdit()
        dgvR1.EndEdit()
        dgvR2.EndEdit()
        dgvR3.EndEdit()
        dgvR4_disc.EndEdit()
        dgvR4_sep.EndEdit()
        dgvR4_inf.EndEdit()
        dgvR4_roug.EndEdit()
        dgvR4_wea.EndEdit()
        dgvR5.EndEdit()
        dgvR6.EndEdit()

        tsslKec.Text = LocRM.GetString("sMsg6_fGTMGeolDok")
        StatusStrip1.Refresh()
        ' When Kontrola_Object returns False the handler stops, so the SelectedItem reads below
        ' run only after it succeeds.
        If Kontrola_Object() = False Then
            Exit Sub
        End If
        Tunnel_Tube = cbTunnelTube.SelectedItem.ToString
        Tunnel_Mouth = cbTunnelMouth.SelectedItem.ToString
        Stope = cbStope.SelectedItem.ToString
        Objekt = tbFaceNum.Text
        areaString = CStr(cbArea.SelectedItem)

        If CheckAndUpdateMySQLConnection(conn) = False Then
            Exit Sub
        End If
        strSQL = "SELECT OID, Short_name FROM Objects_pnts WHERE Area=@area AND Short_name=@name AND Tube=@tube AND Mouth=@mouth AND Stope=@stope;"
        Adapter = New MySqlDataAdapter(strSQL, conn)
        Adapter.SelectCommand.Parameters.AddWithValue("@area", If(areaString, ""))
        Adapter.SelectCommand.Parameters.AddWithValue("@name", If(Objekt, ""))
        Adapter.SelectCommand.Parameters.AddWithValue("@tube", If(Tunnel_Tube, ""))
        Adapter.SelectCommand.Parameters.AddWithValue("@mouth", If(Tunnel_Mouth, ""))
        Adapter.SelectCommand.Parameters.AddWithValue("@stope", If(Stope, ""))
        Table = New DataTable()
        Table.Clear()
        Adapter.Fill(Table)
        If Table.Rows.Count > 0 Then
            ' An existing face only warns; checking continues with that face's OID.
            MsgBox(LocRM.GetString("myObject") & " '" & Objekt & "' " & LocRM.GetString("sMsg43_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fAdd_Object"))
            If Kontrola_Rest(CInt(Table.Rows(0)("OID"))) = False Then
                Exit Sub
            End If
        Else
            ' OID 0 is passed when no matching face exists yet.
            If Kontrola_Rest(0) = False Then
                Exit Sub
            End If
        End If
        ' The success message and final status text appear only when both checks return True.
        MsgBox(LocRM.GetString("sMsg5_fGTMGeolDok"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fAdd_Object"))
        tsslKec.Text = LocRM.GetString("sMsg7_fGTMGeolDok")
        StatusStrip1.Refresh()
    End Sub

End Class

''' <summary>
''' The forms' texts come from WinFormStrings and the images from Resources; the report
''' viewer shows the report table the program builds.
''' </summary>
Public Class ResourceTests
    ''' <summary>
    ''' Each control is followed by all of its descendants, depth first, so nested labels and
    ''' buttons are reached too.
    ''' </summary>
    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    <Fact>
    Public Sub FormsShowTheirResxTextsAndTheHelpImageIsABitmap()
        ' UseStrings is called before any form is created.
        UseStrings()
        ' fASCIIDataImportOption is given a fresh temporary file and ";" as the separator.
        For Each f As Form In {New fLogIn, New fASCIIDataImportOption(IO.Path.GetTempFileName(), ";"), New fErrorMessage(), New fReportViewer(1)}
            Using f
                f.Show()
                Assert.NotEmpty(f.Text)
                ' Every label and every button, at any nesting depth, must have a non-empty text.
                Assert.All(AllControls(f).Where(Function(c) TypeOf c Is Label OrElse TypeOf c Is ButtonBase), Sub(c) Assert.NotEmpty(c.Text))
                If TypeOf f Is fLogIn Then Assert.Equal("User name:", CType(f, fLogIn).lbUserName.Text)
            End Using
        Next
        ' The help resource must load as a Bitmap.
        Assert.IsType(Of Bitmap)(Global.esymon.My.Resources.Resources.help)
    End Sub
End Class

<Collection("database")>
Public Class ReportViewerTests
    <Fact>
    Public Sub FaceReportShowsTheObjectRowAndAnUnknownReportShowsTheFailure()
        Using a As New TestArea("T_report")
            Dim iOID = a.AddObject("Face12")
            Dim iSID = a.Sample(iOID, "2024-05-01")
            ' Two general-entity rows are added to the sample: MP_face 'ZP' and Tunnelmeter
            ' '12.5'.
            Exec("INSERT INTO GeolDokTab (SID, OID, Entity, Param_name, Value) VALUES (@S, @O, 'general', 'MP_face', 'ZP'), (@S, @O, 'general', 'Tunnelmeter', '12.5');", "@S", iSID, "@O", iOID)
            ' As fMap.MouseUp.vb: the table, the layout row of its name, then the viewer.
            Dim dt = FillTable4Report(iOID)
            ' The layout is looked up by area, case GeologDocTunnel and the report table's name
            ' used as myType.
            Dim sForm = Table("SELECT Form FROM AreaForms WHERE Area = @A AND myCase = 'GeologDocTunnel' AND myType = @T;", "@A", a.Name, "@T", dt.TableName).Rows(0)(0)
            Using rv As New fReportViewer(iOID)
                rv.ReportViewer1.LocalReport.DataSources(0).Value = dt
                rv.ReportViewer1.LocalReport.ReportEmbeddedResource = "esymon." & sForm
                rv.Show()
                Dim g = rv.ReportViewer1.Controls.OfType(Of DataGridView).Single
                Assert.Equal(1, g.Rows.Count)
                ' The single grid row shows Face12, Tester and 12.5 in the Short_name, Staff and
                ' Tunnelmeter columns.
                Assert.Equal({"Face12", "Tester", "12.5"}, {"Short_name", "Staff", "Tunnelmeter"}.Select(Function(c) g.Rows(0).Cells(c).Value.ToString))
                Assert.Contains(rv.ReportViewer1.Controls.OfType(Of Label), Function(l) l.Text.Contains("block number"))
            End Using
            Using rv As New fReportViewer(iOID)
                ' With no data source set and an unknown resource name, the viewer shows one label
                ' that contains that name.
                rv.ReportViewer1.LocalReport.ReportEmbeddedResource = "esymon.Reports.Missing.rdlc"
                rv.Show()
                Assert.Contains("esymon.Reports.Missing.rdlc", rv.ReportViewer1.Controls.OfType(Of Label).Single.Text)
            End Using
        End Using
    End Sub
End Class

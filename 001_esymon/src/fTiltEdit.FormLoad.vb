' Handles the form's startup and layout events and reacts to area, monitoring-type and
' author-button actions. On load, LocRM sets the localized captions, then ReadArea fills the area
' combo box; when AreaName matches an item, that area is selected and the combo is locked.
' Selecting an area loads its monitoring types and shows its CRS from dtAreaEPSG, then reloads
' authors, value types and parameters. Selecting a monitoring type loads objects for the chosen
' area and type. The author button opens the author dialog, and when an area is chosen it
' reselects the author the dialog returns.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports System.Text

Partial Public Class fTiltEdit
    Inherits System.Windows.Forms.Form

    ' seznam editovaných lokalit (bez duplicit)
    Public ReadOnly Property AreasEdited As List(Of List(Of String))
        Get
            ' Distinct compares the inner lists by reference, so only repeated additions of the
            ' same list instance are dropped, not lists with equal contents; a new list is built
            ' on each read.
            Return sAreasEdited.Distinct().ToList()
        End Get
    End Property

    Private Sub fTiltEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' nastav jazyk
        Me.Text = LocRM.GetString("sLbl1_fTiltEdit")

        tpEditBHs.Text = LocRM.GetString("sMsg21_fInklinoEdit") & ":"
        tpData.Text = LocRM.GetString("sLbl2_fTiltEdit") & ":"

        Label1.Text = LocRM.GetString("Area") & ":" ' sLbl1_fAdd_Object
        Label2.Text = LocRM.GetString("TypMon") & ":" ' sLbl2_fAdd_Object
        Label3.Text = LocRM.GetString("sLbl26_fGTMGeolDok") & ":" ' Author:

        Label31.Text = LocRM.GetString("sLbl11_fHGEdit") & ":" ' Values:

        tpAddSingle.Text = LocRM.GetString("sLbl10_fAdd_Object")
        tpAddBatch.Text = LocRM.GetString("sLbl11_fAdd_Object")
        tpDelete.Text = LocRM.GetString("sLbl12_fAdd_Object")
        tpLimits.Text = LocRM.GetString("LimitValues")

        Label12.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        Label4.Text = LocRM.GetString("sLbl3_fAdd_Object") & ":" ' documentation point
        Label5.Text = LocRM.GetString("sLbl4_fAdd_Object") & ":" ' description
        Label7.Text = LocRM.GetString("sLbl6_fAdd_Object") & " (" & LocRM.GetString("mamsl") & ")  (" & LocRM.GetString("myOptional") & "):" ' elevation
        Label8.Text = LocRM.GetString("sLbl7_fAdd_Object") & " (" & LocRM.GetString("myOptional") & "):" ' orient.angle
        Label10.Text = LocRM.GetString("Depth") & " (" & LocRM.GetString("myOptional") & ")  (m):" ' depth
        Label13.Text = LocRM.GetString("Stationing") & " (" & LocRM.GetString("myOptional") & ")  (m):"
        Label6.Text = LocRM.GetString("Description") & " (" & LocRM.GetString("myOptional") & "):"

        ' tlačítka
        Label20.Text = LocRM.GetString("LimitValue") & " - " & LocRM.GetString("Tilt") & " (" & LocRM.GetString("myOptional") & "):"
        Label21.Text = LocRM.GetString("LimitValue") & " - " & LocRM.GetString("Subsidence") & " (" & LocRM.GetString("myOptional") & "):"
        btCreate.Text = LocRM.GetString("sMsg15_fInklinoEdit")
        btPaste.Text = LocRM.GetString("Paste")
        btClear.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btAddBHs.Text = LocRM.GetString("sMsg16_fInklinoEdit")

        ' label nad výběrem borehole
        Label18.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        ' The delete button and the context-menu delete item share one caption.
        btDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")
        tsmiDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")

        ' tlačítka pro přidání měření
        btPasteNewData.Text = LocRM.GetString("Paste")
        btClearNewData.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btCheckNewData.Text = LocRM.GetString("sLbl6_fGTMGeolDok")
        btSaveNewData.Text = LocRM.GetString("sMsg20_fInklinoEdit")

        tpAddNewInclino.Text = LocRM.GetString("sLbl4_fInklinoEdit")
        tpDelInclino.Text = LocRM.GetString("sLbl5_fInklinoEdit")

        ' Label na vymazání dat
        Label15.Text = LocRM.GetString("myObject") & ":"
        Label16.Text = LocRM.GetString("myDate") & ":"

        btDeleteData.Text = LocRM.GetString("Delete") & " data"

        ' label na vym.log.měření
        Label9.Text = LocRM.GetString("myObject") & ":"

        Label22.Text = LocRM.GetString("LimitValue") & " - " & LocRM.GetString("Tilt") & " (" & LocRM.GetString("myOptional") & "):"
        Label23.Text = LocRM.GetString("LimitValue") & " - " & LocRM.GetString("Subsidence") & " (" & LocRM.GetString("myOptional") & "):"

        btSaveDatalog.Text = LocRM.GetString("sLbl3_fTiltEdit")

        ' status label
        myStatusLabel.Text = LocRM.GetString("Ready")

        ' This call must come before the search below, which looks for AreaName among the items it
        ' adds. Setting SelectedItem in the loop raises cbArea_SelectedIndexChanged, which loads
        ' the dependent data for that area.
        ReadArea() ' přečti existující lokality  
        ' pokud byla lokalita vybrána
        If Not IsNothing(AreaName) Or AreaName <> "" Then
            ' najdi index dané lokality
            For i = 0 To cbArea.Items.Count - 1
                If cbArea.Items(i).ToString = AreaName Then
                    ' nastav cbArea na vybranou lokalitu
                    cbArea.SelectedItem = cbArea.Items(i)
                    ' Disabling the combo keeps the user on the area the form was opened with.
                    cbArea.Enabled = False
                End If
            Next
        End If

    End Sub
    Private Sub fTiltEdit_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged

        ' The progress bar fills the right panel minus a 25-pixel margin: for a width of 800 and a
        ' splitter at 300 it gets 475.
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()

    End Sub

    ''' <summary>
    ''' Uses the same formula as the resize handler, so dragging the splitter also keeps the bar
    ''' sized to the right panel.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved

        ' progressBar1 nastavení
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()

    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged

        ' SelectedItem can be Nothing when the selection is cleared, and nothing is reloaded then.
        If Not IsNothing(cbArea.SelectedItem) Then
            ' načti nové typ monitor. bodu
            ReadTypMonit(cbArea.SelectedItem)

            'vypisuj CRS 
            Dim rowsEPSG() As DataRow = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")

            'vypsat CRS
            Dim sCRS As String
            ' The filter above doubles single quotes, so an area name containing an apostrophe
            ' still forms a valid expression. Index 0 requires at least one row for the area. The
            ' EPSG code and description are shown, falling back to the ESRI fields when epsgE is
            ' DBNull.
            If IsDBNull(rowsEPSG(0).Item("epsgE")) Then
                sCRS = "EPSG: " & rowsEPSG(0).Item("esriE") & ", Description: " & rowsEPSG(0).Item("esriD")
            Else
                sCRS = "EPSG: " & rowsEPSG(0).Item("epsgE") & ", Description: " & rowsEPSG(0).Item("epsgD")
            End If
            Label11.Text = "CRS: " & sCRS

            ' Authors, value types and parameters are reloaded on each area change.
            ReadAuthor()
            ReadValueTypes()
            ReadParameters()

        End If

    End Sub

    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged

        ' Objects are filtered by both the current area and the chosen monitoring type.
        If Not IsNothing(cbMonit.SelectedItem) Then
            ' načti nové tiltmetry
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)

        End If

    End Sub

    ' editace autora, lokality: vyvolá okno s editací loalit/autorů
    Private Sub btEditAuthor_Click(sender As Object, e As EventArgs) Handles btEditAuthor.Click

        Dim f2 As fAdd_TypMon

        ' Without a selected area, the dialog opens with an empty area name and its result is not
        ' read.
        If Not IsNothing(cbArea.SelectedItem) Then

            'formulář pro editaci autora
            f2 = New fAdd_TypMon(cbArea.SelectedItem.ToString, "Authors")
            ' ShowDialog blocks until the dialog closes, so sOutputType is read only after editing
            ' ends. ReadAuthor runs before reselecting, so a newly added author is already among
            ' the items.
            f2.ShowDialog()

            ' ulož změnu
            Dim myAddEdit As String = f2.sOutputType
            'znovunačtení Authorů (aby byl i nový autor v comboBoxech)
            ReadAuthor()

            'modifikace comboBoxu s Authorama
            If myAddEdit = "" Then
                ' An empty result clears the author selection; any other value selects the author
                ' the dialog returned.
                cbAuthor.SelectedItem = Nothing
            Else
                cbAuthor.SelectedItem = myAddEdit
            End If
        Else
            'formulář pro editaci autora
            f2 = New fAdd_TypMon("", "Authors")
            f2.ShowDialog()
        End If

    End Sub

End Class

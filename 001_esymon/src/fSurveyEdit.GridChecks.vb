' Validates and decorates the survey data grid before its contents are accepted. In each column,
' the row-0 cell is a combo box whose value names the column's role: object name, date, date-time,
' time, description or a value column. Data rows start at index 2. The checks find the role
' columns by comparing these labels with localized strings, give each offending data cell a
' background colour and a tooltip, and return False after showing one message box. The duplicate
' check builds object/date/time records and finds repeats by sorting them and comparing
' neighbours. The colouring routine gives each run of consecutive rows with the same object name
' its own random colour.
Partial Public Class fSurveyEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs three separate column scans, and each stops at the first header that matches. Only the
    ''' first name column, the first date or date-time column and the first time column are checked.
    ''' The name and date scans use Contains on the label, so a date-time header also satisfies the
    ''' date scan. Cells are only marked as invalid here; nothing in this method resets colours or
    ''' tooltips from an earlier run.
    ''' </summary>
    Private Function KontrolaObjektDatumuCas(dgv As DataGridView) As Boolean
        ' krokovacia funkcia po vsetkych stlpcoch a riadkoch datagridview
        ' na zistenie vyskytu vyplnenej bunky s datumom / datetime ,casom
        ' a kontrola jej spravneho validneho datumu.

        Dim bIsValid As Boolean = True
        Dim ObjDataValues As New List(Of String)

        ' name
        Dim ObjRowIndex As Integer = 2
        For C As Integer = 0 To dgv.Columns.Count - 1
            Dim cbc As DataGridViewComboBoxCell
            ' The assignment converts the cell to DataGridViewComboBoxCell, so every cell in row 0
            ' must be a combo box cell or the conversion throws.
            cbc = dgv.Rows(0).Cells(C)

            If Not IsNothing(cbc.Value) Then
                If cbc.Value.ToString.ToLower.Contains(LocRM.GetString("myName").ToLower) Then
                    For ii As Integer = ObjRowIndex To dgv.Rows.Count - 1
                        ' A cell counts as empty only when it is Nothing or an empty string; a
                        ' cell that holds only spaces passes.
                        If IsNothing(dgv.Rows(ii).Cells(C).Value) OrElse dgv.Rows(ii).Cells(C).Value = "" Then
                            dgv.Rows(ii).Cells(C).Style.BackColor = Color.OrangeRed
                            dgv.Rows(ii).Cells(C).ToolTipText = LocRM.GetString("sMsg30_fConvergence") ' "Value can't be empty, missing Object name !"
                            bIsValid = False
                        End If
                    Next

                    Exit For
                End If
            End If
        Next


        ' date
        For C As Integer = 0 To dgv.Columns.Count - 1
            Dim cbc As DataGridViewComboBoxCell
            cbc = dgv.Rows(0).Cells(C)
            If Not IsNothing(cbc.Value) Then
                If cbc.Value.ToString.ToLower.Contains(LocRM.GetString("myDate").ToLower) Or cbc.Value.ToString.ToLower.Contains(LocRM.GetString("myDateTime").ToLower) Then
                    For ii As Integer = ObjRowIndex To dgv.Rows.Count - 1
                        ' IsDate accepts any value that converts to a date in the current culture,
                        ' so both date-only and date-time text pass, while Nothing fails.
                        If Not IsDate(dgv.Rows(ii).Cells(C).Value) Then
                            dgv.Rows(ii).Cells(C).Style.BackColor = Color.OrangeRed
                            dgv.Rows(ii).Cells(C).ToolTipText = LocRM.GetString("sMsg22_fConvergence") ' "Date Data is not in proper formate, missing date, or missing date-part"
                            bIsValid = False
                        End If
                    Next
                    Exit For
                End If
            End If
        Next

        For C As Integer = 0 To dgv.Columns.Count - 1
            Dim cbc As DataGridViewComboBoxCell = dgv.Rows(0).Cells(C)
            If Not IsNothing(cbc.Value) Then
                ' Unlike the two scans above, this one compares the whole label, not a substring.
                If cbc.Value.ToString.ToLower = LocRM.GetString("myTime").ToLower Then
                    For ii As Integer = ObjRowIndex To dgv.Rows.Count - 1
                        If Not IsValidTimeFormat(dgv.Rows(ii).Cells(C).Value) Then
                            dgv.Rows(ii).Cells(C).Style.BackColor = Color.OrangeRed
                            dgv.Rows(ii).Cells(C).ToolTipText = LocRM.GetString("sMsg29_fConvergence") ' "Time Data is not in proper formate 00:00:00 , FF:MM:ss, missing any of this part"
                            bIsValid = False
                        End If
                    Next
                    Exit For
                End If
            End If
        Next


        ' One message covers all three checks and is shown only after every offending cell has
        ' been coloured.
        If bIsValid = False Then
            MsgBox(LocRM.GetString("sMsg25_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))   '"Please correct empty or invaid Object, Date or Time  - highlighted in red !!"
        End If
        Return bIsValid
    End Function
    ''' <summary>
    ''' Finds the name column by substring match and the date, time and date-time columns by exact
    ''' match, each staying -1 if absent. It then builds one record per data row and flags rows
    ''' whose object, date and time equal another row's. It needs the name column plus either the
    ''' date-time column or both the date and time columns, because Cells(-1) throws outside the Try
    ''' below.
    ''' </summary>
    Private Function KontrolaMultiObjektDateTime(dgv As DataGridView) As Boolean
        ' vnutorny objekt typu: Datum a cas
        Dim bIsValid As Boolean = True
        Dim CntDateTime, CntName, CntDatDatum, CntDatTime As Integer
        CntName = -1
        CntDatDatum = -1
        CntDatTime = -1
        CntDateTime = -1
        Dim ObjRowIndex As Integer = 2
        For C As Integer = 0 To dgv.Columns.Count - 1
            Dim cbc As New DataGridViewComboBoxCell
            cbc = dgv.Rows(0).Cells(C)
            If Not IsNothing(cbc.Value) Then
                If cbc.Value.ToString.ToLower.Contains(LocRM.GetString("myName").ToLower) Then
                    CntName = C
                    Exit For
                End If
            End If
        Next
        For C As Integer = 0 To dgv.Columns.Count - 1
            Dim cbc As New DataGridViewComboBoxCell
            cbc = dgv.Rows(0).Cells(C)
            If Not IsNothing(cbc.Value) Then
                If cbc.Value.ToString.ToLower = LocRM.GetString("myDate").ToLower Then
                    CntDatDatum = C
                    Exit For
                End If
            End If
        Next
        For C As Integer = 0 To dgv.Columns.Count - 1
            Dim cbc As New DataGridViewComboBoxCell
            cbc = dgv.Rows(0).Cells(C)
            If Not IsNothing(cbc.Value) Then
                If cbc.Value.ToString.ToLower = LocRM.GetString("myTime").ToLower Then
                    CntDatTime = C
                    Exit For
                End If
            End If
        Next
        For C As Integer = 0 To dgv.Columns.Count - 1
            Dim cbc As New DataGridViewComboBoxCell
            cbc = dgv.Rows(0).Cells(C)
            If Not IsNothing(cbc.Value) Then
                If cbc.Value.ToString.ToLower = LocRM.GetString("myDateTime").ToLower Then
                    CntDateTime = C
                    Exit For
                End If
            End If
        Next

        Dim MyDatum As List(Of myObjDateTime)
        MyDatum = New List(Of myObjDateTime)

        For ii As Integer = ObjRowIndex To dgv.Rows.Count() - 1
            ' The combined date-time column is used whenever it was found.
            ' Otherwise the separate date and time columns are read.
            If CntDateTime >= 0 Then
                With CDate(dgv.Rows(ii).Cells(CntDateTime).Value)
                    ' The date part is cut to midnight by formatting it as yyyy-MM-dd and parsing
                    ' it back. The time becomes zero-padded text, so a time of 9:05:07 is stored
                    ' as "09:05:07". CDate throws here on Nothing or on text that is not a date.
                    MyDatum.Add(New myObjDateTime(CStr(dgv.Rows(ii).Cells(CntName).Value), CDate(.Date.ToString("yyyy-MM-dd")), String.Format("{0:00}:{1:00}:{2:00}", .TimeOfDay.Hours, .TimeOfDay.Minutes, .TimeOfDay.Seconds)))
                End With
            Else
                ' When the date and time are in separate columns, the time text is kept exactly as
                ' typed, so "9:05:07" and "09:05:07" count as different keys.
                MyDatum.Add(New myObjDateTime(CStr(dgv.Rows(ii).Cells(CntName).Value), CDate(dgv.Rows(ii).Cells(CntDatDatum).Value), CStr(dgv.Rows(ii).Cells(CntDatTime).Value)))
            End If
        Next


        Dim UniqueDatum As List(Of myObjDateTime)
        UniqueDatum = New List(Of myObjDateTime)
        ' Distinct relies on the equality that myObjDateTime defines. The difference in counts
        ' only triggers the slower neighbour scan below.
        UniqueDatum = MyDatum.Distinct.ToList

        ' toto je pre overenie ci meranie nema tu iste datum,cas meranie objektu vo viacerych riadkoch.
        ' ak ce taky objekt, vymaluje ho riadok na Rudo.
        If MyDatum.Count <> UniqueDatum.Count Then
            ' Sorting by object, then date, then time puts equal records next to each other, so
            ' comparing each entry with its predecessor finds every repeat. For example, the
            ' sorted list A/d/10:00, A/d/10:00, B/d/10:00 matches only at index 1.
            MyDatum = MyDatum.OrderBy(Function(x) x.ObjData).ThenBy(Function(x) x.DateData).ThenBy(Function(x) x.TimeData).ToList()
            For i As Integer = 1 To MyDatum.Count - 1

                If MyDatum(i).ObjData = MyDatum(i - 1).ObjData AndAlso MyDatum(i).DateData = MyDatum(i - 1).DateData AndAlso MyDatum(i).TimeData = MyDatum(i - 1).TimeData Then

                    ' For each repeated key, every data row is scanned again and each row that has
                    ' that key is coloured, including the first occurrence, which the neighbour
                    ' comparison alone does not reach.
                    For ii As Integer = ObjRowIndex To dgv.Rows.Count - 1
                        ' If converting or comparing a row's cells throws, that row is skipped
                        ' without any mark.
                        Try
                            If CntDateTime >= 0 Then
                                With CDate(dgv.Rows(ii).Cells(CntDateTime).Value)
                                    If dgv.Rows(ii).Cells(CntName).Value = MyDatum(i).ObjData AndAlso CDate(.Date.ToString("yyyy-MM-dd")) = MyDatum(i).DateData AndAlso String.Format("{0:00}:{1:00}:{2:00}", .TimeOfDay.Hours, .TimeOfDay.Minutes, .TimeOfDay.Seconds) = MyDatum(i).TimeData Then
                                        dgv.Rows(ii).Cells(CntName).Style.BackColor = Color.OrangeRed
                                        dgv.Rows(ii).Cells(CntDateTime).Style.BackColor = Color.OrangeRed
                                        dgv.Rows(ii).Cells(CntName).ToolTipText = LocRM.GetString("sMsg23_fConvergence")
                                        dgv.Rows(ii).Cells(CntDateTime).ToolTipText = LocRM.GetString("sMsg23_fConvergence")
                                        bIsValid = False
                                    End If
                                End With
                            ElseIf dgv.Rows(ii).Cells(CntName).Value = MyDatum(i).ObjData AndAlso dgv.Rows(ii).Cells(CntDatDatum).Value = MyDatum(i).DateData AndAlso dgv.Rows(ii).Cells(CntDatTime).Value = MyDatum(i).TimeData Then
                                dgv.Rows(ii).Cells(CntName).Style.BackColor = Color.OrangeRed
                                dgv.Rows(ii).Cells(CntDatDatum).Style.BackColor = Color.OrangeRed
                                dgv.Rows(ii).Cells(CntDatTime).Style.BackColor = Color.OrangeRed
                                dgv.Rows(ii).Cells(CntName).ToolTipText = LocRM.GetString("sMsg23_fConvergence") ' "Value combination: Object,Date,Time can not be identical for more than one Object"
                                dgv.Rows(ii).Cells(CntDatDatum).ToolTipText = LocRM.GetString("sMsg23_fConvergence")
                                dgv.Rows(ii).Cells(CntDatTime).ToolTipText = LocRM.GetString("sMsg23_fConvergence")
                                bIsValid = False
                            End If
                        Catch ex As Exception

                        End Try
                    Next

                End If

            Next
        End If

        If bIsValid = False Then
            MsgBox(LocRM.GetString("sMsg25_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))   '"Please correct empty or invaid Object, Date or Time  - highlighted in red !!"
        End If
        Return bIsValid
    End Function
    ''' <summary>
    ''' Requires a numeric value in every data cell of each labelled column that is not the name,
    ''' date-time, date, time, description or import-option column. Failing cells turn yellow. The
    ''' first four labels are compared without regard to case, but description and the import-option
    ''' label must match exactly. When sTyp is "import", answering Yes accepts the grid anyway; any
    ''' other sTyp shows an information message and returns False.
    ''' </summary>
    Private Function KontrolaHodnot(sTyp As String, dgv As DataGridView) As Boolean
        ' iba pre nenumeric values
        Dim bIsValid As Boolean = True
        Dim ObjRowIndex As Integer = 2
        For C As Integer = 0 To dgv.Columns.Count - 1
            Dim cbc As New DataGridViewComboBoxCell
            cbc = dgv.Rows(0).Cells(C)

            If Not IsNothing(cbc.Value) Then
                If Not cbc.Value.ToString.ToLower = LocRM.GetString("myName").ToLower AndAlso Not cbc.Value.ToString.ToLower = LocRM.GetString("myDateTime").ToLower AndAlso Not cbc.Value.ToString.ToLower = LocRM.GetString("myDate").ToLower AndAlso Not cbc.Value.ToString.ToLower = LocRM.GetString("myTime").ToLower AndAlso Not cbc.Value = LocRM.GetString("Description") Then
                    ' Columns with this label are skipped completely, and their cells are never
                    ' tested.
                    If cbc.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Then
                        Continue For
                    End If
                    For ii As Integer = ObjRowIndex To dgv.Rows.Count - 1
                        ' IsNumeric is False for Nothing, so empty value cells are flagged as
                        ' well.
                        If Not IsNumeric(dgv.Rows(ii).Cells(C).Value) Then
                            dgv.Rows(ii).Cells(C).Style.BackColor = Color.Yellow
                            dgv.Rows(ii).Cells(C).ToolTipText = LocRM.GetString("sMsg24_fConvergence") ' "The value is not numeric, please correct first !!" 
                            bIsValid = False
                        End If
                    Next
                End If
            End If
        Next
        If bIsValid = False Then
            If sTyp = "import" Then
                If MsgBox(LocRM.GetString("sMsg26_fConvergence"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fSurveyEdit")) = MsgBoxResult.Yes Then
                    bIsValid = True
                End If
            Else
                MsgBox(LocRM.GetString("sMsg27_fConvergence"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fSurveyEdit")) ' "Add of value is not possible because value is not numeric, please correct first !!", vbOKOnly, "Survey Data")
            End If
        End If
        Return bIsValid

    End Function
    ''' <summary>
    ''' Walks the data rows in order and gives each run of consecutive equal object names one random
    ''' background colour. A name that comes back after a different name gets a new colour. It
    ''' colours the first column whose label contains the name label, or column 0 if no label does.
    ''' </summary>
    Private Sub myColorObjects(dgv As DataGridView)

        'https://stackoverflow.com/questions/26910351/ways-to-pick-a-random-but-good-color-in-net
        ' aby boli hodnoty objektov trocha odlisne
        Dim CntObj As Integer = 0
        Dim objectRowIndex As Integer = 2
        For C As Integer = 0 To dgv.Columns.Count - 1
            Dim cbc As New DataGridViewComboBoxCell
            cbc = dgv.Rows(0).Cells(C)
            If Not IsNothing(cbc.Value) Then
                If cbc.Value.ToString.ToLower.Contains(LocRM.GetString("myName").ToLower) Then
                    CntObj = C
                    Exit For
                End If
            End If
        Next

        Dim cNewColor, cNew2Color As Color
        Dim names As New List(Of String)
        ' Reflection over the Color type collects the names of its Color-typed properties, leaving
        ' out Transparent, so that Color.FromName can rebuild a random one.
        Dim colors = GetType(Color)
        Dim properties = colors.GetProperties()
        For Each [property] As Reflection.PropertyInfo In properties
            If [property].PropertyType.Name = "Color" And [property].Name <> "Transparent" Then
                names.Add([property].Name)
            End If
        Next
        ' Row 2 is read before the loop, so the grid needs at least three rows.
        Dim myPreviousObjName As String = dgv.Rows(objectRowIndex).Cells(CntObj).Value
        Dim rand As Random = New Random()
        cNewColor = Color.FromName(names(rand.[Next](0, names.Count)))
        If cNewColor.GetBrightness() < 0.75 Then
            ' Colours with brightness below 0.75 are lightened, with each channel set to min((c +
            ' 50) * 1.25, 255). A channel of 100 gives 187.5, which CInt rounds to 188. A channel
            ' of 0 gives 62.5, which CInt rounds to 62 because it rounds halves to even.
            cNew2Color = Color.FromArgb(cNewColor.A, CInt(Math.Min((cNewColor.R + 50) * 1.25, 255)), CInt(Math.Min((cNewColor.G + 50) * 1.25, 255)), CInt(Math.Min((cNewColor.B + 50) * 1.25, 255)))
        Else
            cNew2Color = cNewColor
        End If
        For i As Integer = objectRowIndex To dgv.Rows.Count - 1
            If myPreviousObjName = dgv.Rows(i).Cells(CntObj).Value Then
                dgv.Rows(i).Cells(CntObj).Style.BackColor = cNew2Color
            Else
                ' The grid is repainted before and after each colour change, so the new run is
                ' drawn straight away.
                dgv.Refresh()
                cNewColor = Color.FromName(names(rand.[Next](0, names.Count)))
                If cNewColor.GetBrightness() < 0.75 Then
                    cNew2Color = Color.FromArgb(cNewColor.A, CInt(Math.Min((cNewColor.R + 50) * 1.25, 255)), CInt(Math.Min((cNewColor.G + 50) * 1.25, 255)), CInt(Math.Min((cNewColor.B + 50) * 1.25, 255)))
                Else
                    cNew2Color = cNewColor
                End If
                myPreviousObjName = dgv.Rows(i).Cells(CntObj).Value
                dgv.Rows(i).Cells(CntObj).Style.BackColor = cNew2Color
                dgv.Refresh()
            End If
        Next
    End Sub


End Class

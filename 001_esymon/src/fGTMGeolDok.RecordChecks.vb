Partial Public Class fGTMGeolDok
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the whole geological record before it is saved and returns False at the first
    ''' problem. Before returning False it shows a message, usually switches to the tab that holds
    ''' the field, and puts the sMsg95 text in the status strip. An iOID of 0 means a new record. A
    ''' positive iOID is the OID of the record being edited, and that record is left out of the
    ''' duplicate-file lookup. The checks run in a fixed order: image rows, general fields,
    ''' discontinuities, optional numbers, survey, blasting, outflow, and then the rating tabs R1,
    ''' R2, R3, the R4 tabs, R5 and R6. Some side effects stay even when the result is False. Text
    ''' boxes that already passed are trimmed and reformatted, column 0 of dgvImages is rewritten,
    ''' column 3 of dtR5 may be rewritten, and a notice may already have been sent for a technology
    ''' class.
    ''' </summary>
    Private Function Kontrola_Rest(Optional iOID As Integer = 0) As Boolean
        ' Every split further down uses these two characters, so a comma and a semicolon are
        ' interchangeable: "J1,J2" and "J1;J2" each give the two parts J1 and J2. The array is
        ' shared by the discontinuities duplicate check and by the separator and duplicate checks
        ' of all the rating tables. Changing it changes all of those checks at once.
        Dim sSeparators As Char() = {",", ";"}
        ' lFiles receives one name per grid row, in row order. The list created here for
        ' lPureFiles is replaced by the Distinct result a few lines down, and that distinct list
        ' is what the edit branch later walks when it queries the database.
        Dim lFiles As New List(Of String), lPureFiles As New List(Of String)
        ' With an empty image grid this loop adds nothing and the duplicate test passes. The first
        ' stop then comes from the PhoA count below, which stays at 0.
        For i = 0 To dgvImages.Rows.Count - 1
            ' Column 1 holds the file name, which is the key for both duplicate checks below.
            lFiles.Add(dgvImages.Rows(i).Cells(1).Value)
        Next
        ' Distinct on strings compares exactly, case included. Two rows naming the same file
        ' therefore fail here, before any database or FTP lookup.
        lPureFiles = lFiles.Distinct.ToList

        ' Comparing the two counts shows that some name repeats, but not which one, so the message
        ' cannot name the file. Example: rows a.jpg, b.jpg and a.jpg give 3 names but only 2
        ' distinct ones, and 2 < 3 stops with sMsg9 before any image kind is examined.
        If lPureFiles.Count < lFiles.Count Then
            ' MsgBox is modal, so the status text below appears only after the user closes the
            ' message. Most failure paths further down follow the same order: the message, a tab
            ' switch where there is one, the sMsg95 status text, the repaint, and the return.
            MsgBox(LocRM.GetString("sMsg9_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            ' Refresh repaints the status strip at once, so the sMsg95 text is visible while the
            ' form is still inside this handler, not only at the form's next paint.
            StatusStrip1.Refresh()
            ' Nothing on the form has been changed yet at this point, so this early return leaves
            ' the grid and every box exactly as the user left them.
            Return vbFalse
        End If

        ' Only these four codes have rules further down. An image whose kind resolves to any other
        ' code from the query is looked up like the rest but raises no counter, so such images are
        ' neither required nor limited in number.
        Dim PhoA As Integer = 0, PhoB As Integer = 0, PhoD As Integer = 0, PhoG As Integer = 0
        ' Returns one row per code starting with "Pho". The row holds the English text in column
        ' EN and the text in the user's language in a column named after LangName. The alias is
        ' written into the SQL from LangName, and the filter below addresses the same column by
        ' LangName, so the two must stay in step. @Lang is the parameter only in the WHERE and IF
        ' parts.
        Dim FoldT As String = "SELECT Kod," & vbNewLine &
            "GROUP_CONCAT(DISTINCT IF(ParamTranslat.Lang = 'EN', ParamTranslat.Parameter, NULL)) AS 'EN'," & vbNewLine &
            "GROUP_CONCAT(DISTINCT IF(ParamTranslat.Lang = @Lang, ParamTranslat.Parameter, NULL)) AS '" + LangName + "'" & vbNewLine &
            "FROM ParamTranslat" & vbNewLine &
            "WHERE (((ParamTranslat.Kod) like 'Pho%') AND (((ParamTranslat.Lang) = 'EN') OR ((ParamTranslat.Lang) = @Lang)))" & vbNewLine &
            "GROUP BY ParamTranslat.Kod" & vbNewLine &
            "ORDER BY ParamTranslat.Kod;"
        ' The adapter runs on the shared conn. DataAdapter.Fill opens a closed connection for the
        ' query and closes it again afterwards, and it leaves an already open connection open, so
        ' this works whatever state conn is in when validation starts.
        Dim adapT As New MySql.Data.MySqlClient.MySqlDataAdapter(FoldT, conn)
        ' One parameter serves both places where @Lang appears in the query. Only the column alias
        ' is spliced into the SQL text; the language comparisons themselves go through this
        ' parameter.
        adapT.SelectCommand.Parameters.AddWithValue("@Lang", LangName)
        ' rows is reused on each pass of the image loop below and holds the result of the latest
        ' Select, so nothing from one image row carries over into the next except the four
        ' counters.
        Dim tableT As New DataTable
        Dim rows As DataRow()

        tableT.Clear()
        ' The translation table is fetched once, before the loop. Each image row is then matched
        ' in memory through DataTable.Select, so the number of image rows does not change the
        ' number of database queries made here.
        adapT.Fill(tableT)

        ' The loop covers the same rows as the duplicate check above. Each row's kind is resolved
        ' on its own, and the four counters are the only state carried from one row to the next.
        For z As Integer = 0 To dgvImages.Rows.Count - 1
            ' Column 3 holds the image kind as shown in the user's language. It is matched back to
            ' its code through the translation table.
            Dim Name As String = dgvImages.Rows(z).Cells(3).Value
            ' Single quotes in the name are doubled so the name stays inside the DataTable filter
            ' string. The first matching row decides the code. rows(0) needs a match, so every
            ' image row must carry a kind text that is present in the translation result.
            rows = tableT.Select(LangName + " = '" + Name.Replace("'", "''") + "'")
            'Spocitani pristroju pro dany objekt
            If rows(0)("Kod") = "PhoA" Then
                ' The four tests compare against four different codes, so one image row raises at
                ' most one counter. Example: rows whose kinds resolve to PhoA, PhoB and PhoA leave
                ' PhoA at 2 and PhoB at 1. That passes both missing-image tests and then stops at
                ' the PhoA surplus test with sMsg10.
                PhoA = PhoA + 1
            End If
            If rows(0)("Kod") = "PhoB" Then
                PhoB = PhoB + 1
            End If
            If rows(0)("Kod") = "PhoD" Then
                PhoD = PhoD + 1
            End If
            If rows(0)("Kod") = "PhoG" Then
                PhoG = PhoG + 1
            End If
        Next
        ' Exactly one image of kind PhoA and exactly one of kind PhoB are required. PhoD and PhoG
        ' are optional but allowed at most once. A missing PhoA or PhoB is reported before any
        ' surplus image.
        If PhoA = 0 Then
            ' A missing PhoA is reported first even when PhoB is missing too. The user sees sMsg77
            ' only after adding a PhoA image and validating again. Example: images of kinds PhoB
            ' and PhoD alone give PhoA = 0 and stop here with sMsg76.
            MsgBox(LocRM.GetString("sMsg76_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Return vbFalse
        End If
        If PhoB = 0 Then
            ' This is reached only when at least one PhoA image exists. Example: one PhoA image
            ' and one PhoG image give PhoB = 0 and stop here with sMsg77.
            MsgBox(LocRM.GetString("sMsg77_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Return vbFalse
        End If

        If PhoA > 1 Then
            ' Both required kinds are present by now. Example: two PhoA images and two PhoB images
            ' stop here with sMsg10 only. The PhoB surplus is reported on a later run, once the
            ' extra PhoA image has been removed.
            MsgBox(LocRM.GetString("sMsg10_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Return vbFalse
        End If

        If PhoB > 1 Then
            ' This is reached with exactly one PhoA image. Example: one PhoA image and three PhoB
            ' images stop here with sMsg75.
            MsgBox(LocRM.GetString("sMsg75_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Return vbFalse
        End If

        If PhoD > 1 Then
            ' PhoD may be absent, and only a second PhoD image stops the check. Example: images of
            ' kinds PhoA, PhoB, PhoD and PhoD give PhoD = 2 and end with sMsg83.
            MsgBox(LocRM.GetString("sMsg83_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Return vbFalse
        End If

        If PhoG > 1 Then
            ' PhoG follows the same at-most-once rule as PhoD, with its own message sMsg89. Once
            ' this test passes, the image kinds are settled and the file-name lookups follow.
            MsgBox(LocRM.GetString("sMsg89_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Return vbFalse
        End If
        'kdyz je iOID vetsi jak 0 tak je to ze vyvolala uprava, ktera novy soubor neprinasi, takze se kontrola provadi pouze pomoci jmen vsech hodnot GeolDok
        Dim sFtp = GetActualFTPFolderName("Geol_dok")
        ' When editing, each distinct file name is looked up by its full stored path in the user's
        ' vSampleGeolDok view, leaving out the record with this OID, so the record's own files
        ' never count as duplicates. No FTP check is made in this branch.
        If iOID > 0 Then
            'pokud se hned prvni podobny nazev souboru najde, tak dal nepokracuje
            For Each item In lPureFiles
                ' Strc, the adapter and the table are built anew for each distinct name. Each file
                ' therefore costs one query, and the loop ends at the first name that is already
                ' taken.
                Dim Strc As String
                ' The view name is built from UserName, so each user's lookup goes to a separate
                ' view. iOID is an Integer and goes into the text as plain digits.
                Strc = "SELECT * FROM vSampleGeolDok_" + UserName + " WHERE Value = @Value AND NOT OID = " & iOID & ";"
                Dim adap As New MySql.Data.MySqlClient.MySqlDataAdapter(Strc, conn)
                ' The stored Value is the full path: sFTPLinq (FTP) or "/" (SFTP), the folder from
                ' GetActualFTPFolderName, "/" and the name. The lookup only finds a record when
                ' the path is built in exactly the same way.
                adap.SelectCommand.Parameters.AddWithValue("@Value", If(sFTPType.ToLower = "ftp", sFTPLinq, "/") + sFtp + "/" + item)
                Dim table As New DataTable

                table.Clear()
                ' Fill runs the query against the user's view. Only whether any row comes back
                ' matters below, not how many rows or which ones.
                adap.Fill(table)
                ' A row here means some other record already stores this exact path. Example:
                ' while the record with OID 12 is being edited, a record with OID 15 holding the
                ' same path for img1.jpg stops the check with img1.jpg in the message. A row
                ' belonging to OID 12 itself is kept out by the query.
                If table.Rows.Count > 0 Then
                    ' The message shows the bare file name as it stands in the grid, not the full
                    ' stored path that the lookup used.
                    MsgBox(LocRM.GetString("sMsg3_fGTMGeolDok") + " '" + item + "' " + LocRM.GetString("sMsg42_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                    StatusStrip1.Refresh()
                    Return vbFalse
                End If
            Next
        Else
            ' For a new record, only the files CheckIfFtpFileExists reports as already present in
            ' the FTP folder are looked up. A file already held by a record stops the check, and
            ' the message names the file. A file not on FTP has column 0 cleared. After this loop,
            ' column 0 is True only for rows whose file is on FTP, has no record, and was either
            ' already checked or confirmed by the user.
            For q = 0 To dgvImages.Rows.Count - 1
                ' The full path is built twice in this branch, once here for CheckIfFtpFileExists
                ' and once for the parameter below, and the two must stay identical. ToLower lets
                ' "FTP" and "Ftp" take the same sFTPLinq prefix as "ftp". Any other type value
                ' takes "/".
                If CheckIfFtpFileExists(If(sFTPType.ToLower = "ftp", sFTPLinq, "/") + sFtp + "/" & dgvImages.Rows(q).Cells(1).Value) Then
                    ' The new-record query has no OID filter, because a record that is being
                    ' created has no OID yet. Any existing record that holds the path therefore
                    ' counts as a duplicate.
                    Dim Str As String = "SELECT * FROM vSampleGeolDok_" + UserName + " WHERE Value = @Value;"
                    Dim adap As New MySql.Data.MySqlClient.MySqlDataAdapter(Str, conn)
                    adap.SelectCommand.Parameters.AddWithValue("@Value", If(sFTPType.ToLower = "ftp", sFTPLinq, "/") + sFtp + "/" & dgvImages.Rows(q).Cells(1).Value)
                    Dim table As New DataTable

                    table.Clear()
                    adap.Fill(table)
                    ' Example: a file that is on FTP and already stored by some record stops at
                    ' once. A file on FTP with no record falls through to the confirmation below.
                    ' A file not on FTP never reaches the database at all.
                    If table.Rows.Count > 0 Then
                        ' The message is joined with & because the cell value is an Object. The
                        ' name shown is the text in column 1, without the FTP prefix and folder.
                        MsgBox(LocRM.GetString("sMsg3_fGTMGeolDok") + " '" & dgvImages.Rows(q).Cells(1).Value & "' " & LocRM.GetString("sMsg42_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        'Zjisteni, zda je fotka pripadne soucasti zprasky
                        If dgvImages.Rows(q).Cells(0).Value = False Then
                            ' The prompt joins the myFile label, the file name and sMsg37 from the
                            ' fConvergence resources, under the sLbl1 title of that form. No stops
                            ' the check without switching tabs. Yes marks the row and moves on to
                            ' the next image.
                            If MsgBox(LocRM.GetString("myFile") + ": " & dgvImages.Rows(q).Cells(1).Value & " " & LocRM.GetString("sMsg37_fConvergence"), vbYesNo, LocRM.GetString("sLbl1_fConvergence")) = vbNo Then
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            Else
                                ' This write into the grid happens during validation and is not
                                ' undone if a later check returns False.
                                dgvImages.Rows(q).Cells(0).Value = True
                            End If
                        End If
                    End If
                Else
                    'Neni vybrano, vse je fajn
                    dgvImages.Rows(q).Cells(0).Value = False
                End If
            Next
        End If


        'Kontrola na vyplneni pozadovanych poli
        If bBTXNumber Then
            ' tbMPFace is required only when bBTXNumber is set. tbStrokeLen and the later fields
            ' are checked either way.
            If tbMPFace.Text = "" Then
                ' For tbMPFace only a truly empty box gives sMsg16. A box holding spaces passes
                ' this test, is trimmed to "" below, and then fails IsNumeric with sMsg17.
                MsgBox(LocRM.GetString("sMsg16_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                ' Only the tab is switched here, and focus stays where it was. The non-numeric
                ' branch below also selects the box.
                TabControl1.SelectedTab = tpGeneral
                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                StatusStrip1.Refresh()
                Return vbFalse
            Else
                ' The trimmed text is written back before IsNumeric, so surrounding spaces neither
                ' fail the test nor stay in the box.
                tbMPFace.Text = tbMPFace.Text.Trim
                ' IsNumeric is the Visual Basic test, so forms such as "1e3" pass it.
                ' Double.TryParse reads that text as 1000, whose default text has length 4, so
                ' "G4" rewrites the box as "1000".
                If IsNumeric(tbMPFace.Text) = False Then
                    MsgBox(LocRM.GetString("sMsg17_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                    ' SelectAll highlights the whole text and Select makes the box active, so the
                    ' next keystroke replaces the bad value. The tab switch that follows brings
                    ' the box into view.
                    tbMPFace.SelectAll()
                    tbMPFace.Select()
                    TabControl1.SelectedTab = tpGeneral
                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                    StatusStrip1.Refresh()
                    Return vbFalse
                Else
                    Dim pMF As Double = 0.0
                    ' IsNumeric has already passed, so the TryParse result is not tested. If
                    ' TryParse rejects text that IsNumeric accepted, pMF stays 0 and the box is
                    ' rewritten from 0.
                    Double.TryParse(tbMPFace.Text, pMF)
                    ' The precision given to "G" is the length of the value's default text minus
                    ' one. For a value with a decimal separator and no sign, that keeps every
                    ' digit. Example: 12.5 is "12.5", length 4, so "G3" gives "12.5". Every
                    ' numeric box below is rewritten with the same pattern, and the rewritten text
                    ' is what stays in the box.
                    tbMPFace.Text = Format(pMF, "G" + (pMF.ToString.Length).ToString)
                End If
            End If
        End If

        ' Only emptiness and IsNumeric are tested, with no range. A stroke length of "0", or a
        ' negative one, passes and is reformatted.
        If tbStrokeLen.Text = "" Then
            MsgBox(LocRM.GetString("sMsg18_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            TabControl1.SelectedTab = tpGeneral
            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            StatusStrip1.Refresh()
            Return vbFalse
        Else
            ' The same trim-before-test rule as for tbMPFace applies here, so a box of spaces ends
            ' at sMsg19 rather than sMsg18.
            tbStrokeLen.Text = tbStrokeLen.Text.Trim
            If IsNumeric(tbStrokeLen.Text) = False Then
                MsgBox(LocRM.GetString("sMsg19_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                tbStrokeLen.SelectAll()
                tbStrokeLen.Select()
                TabControl1.SelectedTab = tpGeneral
                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                StatusStrip1.Refresh()
                Return vbFalse
            Else
                Dim pSL As Double = 0.0
                Double.TryParse(tbStrokeLen.Text, pSL)
                ' Example, with a dot as decimal separator: "3.50" parses to 3.5, whose default
                ' text "3.5" has length 3. "G3" then gives "3.5", so the trailing zero is dropped
                ' from the box.
                tbStrokeLen.Text = Format(pSL, "G" + (pSL.ToString.Length).ToString)

                ' Everything from here to the end runs only after tbStrokeLen has passed, and
                ' tbMPFace too when bBTXNumber is set.
                If tbTechCl.Text = "" Then
                    ' tbTechCl is neither trimmed nor tested as a number. Any text that is not
                    ' empty, spaces alone included, goes on to the Warning lookup.
                    MsgBox(LocRM.GetString("sMsg20_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                    TabControl1.SelectedTab = tpGeneral
                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                    StatusStrip1.Refresh()
                    Return vbFalse
                Else

                    ' Commas are replaced with dots before the Warning lookup, so "3,1" and "3.1"
                    ' are looked up, and left in the box, as the same text.
                    tbTechCl.Text = tbTechCl.Text.Replace(",", ".")

                    'Upozorneni na novou technologickou tridu
                    Dim WarningStr As String = "SELECT * FROM Warning WHERE myValue = @myValue AND Area = @Area;"
                    ' Both the class text and the area are passed as parameters, so neither needs
                    ' escaping in the query text.
                    Dim adapWarning As New MySql.Data.MySqlClient.MySqlDataAdapter(WarningStr, conn)
                    ' The value sent is the text after the comma replacement, so "3,1" typed in
                    ' the box is looked up as "3.1".
                    adapWarning.SelectCommand.Parameters.AddWithValue("@myValue", tbTechCl.Text)
                    ' An unselected area is sent as an empty string rather than Nothing, so the
                    ' parameter always has a value.
                    adapWarning.SelectCommand.Parameters.AddWithValue("@Area", If(CStr(cbArea.SelectedItem), ""))
                    Dim tableWarning As New DataTable

                    tableWarning.Clear()
                    ' The filled table is only counted below, and none of its columns is read.
                    adapWarning.Fill(tableWarning)

                    ' A technology class with no Warning row for the selected area does not stop
                    ' the save. Instead, a notice naming the class, the face number from tbFaceNum
                    ' and the area is sent, and the checks continue. Nothing here adds a Warning
                    ' row, so the notice goes out on every validation of such a class, including
                    ' runs that fail later.
                    If tableWarning.Rows.Count = 0 Then
                        ' The body text is fixed here rather than taken from LocRM. The area is
                        ' joined with &, so an unselected area adds nothing to the text instead of
                        ' failing.
                        Dim sBody As String = "Zavedena nová technologická třída: " + tbTechCl.Text +
                            " pro objekt: " + tbFaceNum.Text + ", oblast: " & cbArea.SelectedItem
                        ' The fErrorMessage form is never shown. btSend_Click is called directly
                        ' with Nothing arguments, and the form is disposed when Using ends.
                        Using f = New fErrorMessage("No exception", "No exception", sBody)
                            ' The notice goes out before the remaining required fields are
                            ' checked. The Using block disposes the form whether btSend_Click
                            ' returns normally or throws.
                            f.btSend_Click(Nothing, Nothing)
                        End Using

                    End If

                    ' The sheet number is required, but like the technology class it is neither
                    ' trimmed nor tested as a number, so spaces alone pass.
                    If tbSheetNum.Text = "" Then
                        MsgBox(LocRM.GetString("sMsg21_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpGeneral
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    End If

                    ' Only a selected list item counts here. Any text typed into the combo box is
                    ' not consulted.
                    If IsNothing(cbAuthor.SelectedItem) Then
                        MsgBox(LocRM.GetString("sMsg84_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpGeneral
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    End If

                    ' The description is read as plain text from the rich text box, so its
                    ' formatting plays no part. A description of spaces alone passes.
                    If rtbGeolDesc.Text = "" Then
                        MsgBox(LocRM.GetString("sMsg27_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpGeneral
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    End If

                    If rtbComments.Text = "" Then
                        ' Empty comments only trigger a question: Yes continues, and No stops on
                        ' the general tab.
                        If MsgBox(LocRM.GetString("sMsg28_fGTMGeolDok"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fGTMGeolDok")) = vbNo Then
                            ' No returns the user to the general tab so the comments can be filled
                            ' in. Yes leaves them empty, and the check moves on to the
                            ' discontinuities grid.
                            TabControl1.SelectedTab = tpGeneral
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        End If
                    End If

                    'Kontrola prazdnych poli
                    For i = 0 To dgvDiskont.Rows.Count - 2
                        ' Every cell of every row except the last grid row must hold a value. A
                        ' null, DBNull or empty cell stops the check with sMsg74 on the
                        ' discontinuities tab.
                        For j = 0 To dgvDiskont.ColumnCount - 1
                            ' OrElse skips the comparison with "" once the cell is known to be
                            ' null.
                            If (Not IsDBNull(dgvDiskont.Rows(i).Cells(j).Value) And Not IsNothing(dgvDiskont.Rows(i).Cells(j).Value)) = False OrElse dgvDiskont.Rows(i).Cells(j).Value = "" Then
                                ' Example: in a grid of three rows, rows 0 and 1 are checked, so
                                ' an empty cell anywhere in row 1 stops the check here, while a
                                ' half-typed row 2 is never examined. With one row or none, the
                                ' outer bound is negative and no cell is checked at all.
                                MsgBox(LocRM.GetString("sMsg74_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpDiscont
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If
                        Next
                    Next

                    'Kontrola duplicity zapisu
                    Dim myValue = ""
                    ' This loop stops one row short, like the emptiness check, and adds a comma
                    ' after each value. Cells "J1" and "J2" therefore build "J1,J2," before the
                    ' trailing comma is cut.
                    For r = 0 To dgvDiskont.Rows.Count - 2
                        ' Takes column 0 of each row, leaving out the last grid row, as the
                        ' emptiness check above does.
                        myValue = myValue & RemoveSpecialCharacters(dgvDiskont.Rows(r).Cells(0).Value) & ","
                    Next
                    ' The guard matters because Left throws on a negative length. An empty
                    ' myValue, from a grid of one row or none, is left as it is, and splitting ""
                    ' then gives a single empty part.
                    If myValue <> "" Then myValue = Microsoft.VisualBasic.Left(myValue, Len(myValue) - 1)
                    ' The cells are joined with commas and then split on both comma and semicolon,
                    ' so a cell that lists several names counts each one. Example: cells "J1;J2"
                    ' and "J2" give the parts J1, J2, J2, and J2 stops the check with sMsg55.
                    Dim MySplitedText = myValue.Split(sSeparators)

                    ' Parts are tested in the order they appear. The first part for which
                    ' CountItemsInList returns more than 1 ends the check, and the message names
                    ' that part.
                    For Each item In MySplitedText
                        If CountItemsInList(MySplitedText.ToList, item) > 1 Then
                            ' The message is built from the Discont label, the repeated part in
                            ' quotes and sMsg55. The duplicate checks of the rating tables further
                            ' down build their messages from the same pieces.
                            MsgBox(LocRM.GetString("Discont") + " '" + item + "' " + LocRM.GetString("sMsg55_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            TabControl1.SelectedTab = tpDiscont
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        End If
                    Next


                    ' A missing stability, Schmidt, overbreak, hanging wall or free length value
                    ' is only reported as information, and the function carries on. Each of the
                    ' four text values below is checked only when it was entered.
                    If IsNothing(cbStability.SelectedItem) Or tbSchmidt.Text = "" Or tbOverbreak.Text = "" Or tbThickHangWall.Text = "" Or tbFreeLen.Text = "" Then
                        ' The message is only informational: the user dismisses it and the checks
                        ' continue. A single message covers all five fields, however many of them
                        ' are missing.
                        MsgBox(LocRM.GetString("sMsg78_fGTMGeolDok"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fGTMGeolDok"))
                    End If


                    ' The emptiness test runs before the trim. A box holding only spaces is
                    ' therefore trimmed to "", which IsNumeric rejects, and the check stops with
                    ' sMsg81.
                    If tbSchmidt.Text <> "" Then
                        tbSchmidt.Text = tbSchmidt.Text.Trim
                        If IsNumeric(tbSchmidt.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg81_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbSchmidt.SelectAll()
                            tbSchmidt.Select()
                            TabControl1.SelectedTab = tpDiscont
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pSHFR As Double = 0.0
                            Double.TryParse(tbSchmidt.Text, pSHFR)
                            ' Example: "45.0" parses to 45, whose default text "45" has length 2,
                            ' so "G2" writes "45" back into the box.
                            tbSchmidt.Text = Format(pSHFR, "G" + (pSHFR.ToString.Length).ToString)
                        End If
                    End If

                    ' The four optional values on this tab share sMsg81 for a non-numeric entry.
                    ' Only the selected, highlighted box shows which one failed.
                    If tbOverbreak.Text <> "" Then
                        tbOverbreak.Text = tbOverbreak.Text.Trim
                        If IsNumeric(tbOverbreak.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg81_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbOverbreak.SelectAll()
                            tbOverbreak.Select()
                            TabControl1.SelectedTab = tpDiscont
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pUBFR As Double = 0.0
                            Double.TryParse(tbOverbreak.Text, pUBFR)
                            ' There is no range test, so a negative overbreak passes. Example:
                            ' "-0.5" has the default text "-0.5" of length 4, and "G4" keeps
                            ' "-0.5" unchanged.
                            tbOverbreak.Text = Format(pUBFR, "G" + (pUBFR.ToString.Length).ToString)
                        End If
                    End If

                    ' This field follows the same optional pattern: an empty box is skipped
                    ' entirely and stays empty in the record.
                    If tbThickHangWall.Text <> "" Then
                        tbThickHangWall.Text = tbThickHangWall.Text.Trim
                        If IsNumeric(tbThickHangWall.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg81_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbThickHangWall.SelectAll()
                            tbThickHangWall.Select()
                            TabControl1.SelectedTab = tpDiscont
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pTHFR As Double = 0.0
                            Double.TryParse(tbThickHangWall.Text, pTHFR)
                            ' Example: "1.20" parses to 1.2, whose default text has length 3, and
                            ' "G3" writes "1.2" back.
                            tbThickHangWall.Text = Format(pTHFR, "G" + (pTHFR.ToString.Length).ToString)
                        End If
                    End If

                    ' This is the last of the four optional values. After it come the survey
                    ' fields, every one of which is required.
                    If tbFreeLen.Text <> "" Then
                        tbFreeLen.Text = tbFreeLen.Text.Trim
                        If IsNumeric(tbFreeLen.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg81_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbFreeLen.SelectAll()
                            tbFreeLen.Select()
                            TabControl1.SelectedTab = tpDiscont
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pFLFR As Double = 0.0
                            Double.TryParse(tbFreeLen.Text, pFLFR)
                            ' Example: "7" parses to 7, whose default text has length 1, so "G1"
                            ' writes "7" back.
                            tbFreeLen.Text = Format(pFLFR, "G" + (pFLFR.ToString.Length).ToString)
                        End If
                    End If

                    ' X, Y, Z, tunnel meter, average distance and azimuth are all required and
                    ' must be numeric.
                    If tbX.Text = "" Then
                        MsgBox(LocRM.GetString("sMsg29_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpSurvey
                        Return vbFalse
                    Else
                        tbX.Text = tbX.Text.Trim
                        ' The survey coordinates have no range test. Any text IsNumeric accepts
                        ' passes, and after the trim above a box of spaces fails here with sMsg30.
                        If IsNumeric(tbX.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg30_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbX.SelectAll()
                            tbX.Select()
                            TabControl1.SelectedTab = tpSurvey
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pX As Double = 0.0
                            Double.TryParse(tbX.Text, pX)
                            ' Example: "-745123.450" parses to -745123.45, whose default text has
                            ' length 10. "G10" writes "-745123.45", so long coordinates keep all
                            ' their digits.
                            tbX.Text = Format(pX, "G" + (pX.ToString.Length).ToString)
                        End If
                    End If

                    ' Y follows the X pattern, with sMsg31 for an empty box and sMsg32 for a
                    ' non-numeric one, both on the survey tab.
                    If tbY.Text = "" Then
                        MsgBox(LocRM.GetString("sMsg31_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpSurvey
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        tbY.Text = tbY.Text.Trim
                        If IsNumeric(tbY.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg32_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbY.SelectAll()
                            tbY.Select()
                            TabControl1.SelectedTab = tpSurvey
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pY As Double = 0.0
                            Double.TryParse(tbY.Text, pY)
                            ' Example: "1043210.5" has a default text of length 9, and "G9" writes
                            ' it back unchanged, since it holds only eight significant digits.
                            tbY.Text = Format(pY, "G" + (pY.ToString.Length).ToString)
                        End If
                    End If

                    ' Z uses sMsg33 and sMsg34. Like X and Y, it is trimmed before the numeric
                    ' test and rewritten after it.
                    If tbZ.Text = "" Then
                        MsgBox(LocRM.GetString("sMsg33_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpSurvey
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        tbZ.Text = tbZ.Text.Trim
                        If IsNumeric(tbZ.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg34_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbZ.SelectAll()
                            tbZ.Select()
                            TabControl1.SelectedTab = tpSurvey
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pZ As Double = 0.0
                            Double.TryParse(tbZ.Text, pZ)
                            ' Example: "350.00" parses to 350, whose default text "350" has length
                            ' 3, so "G3" writes "350" back.
                            tbZ.Text = Format(pZ, "G" + (pZ.ToString.Length).ToString)
                        End If
                    End If

                    ' The tunnel meter is required and numeric, with sMsg67 for an empty box and
                    ' sMsg68 for a non-numeric one.
                    If tbTunnelmeter.Text = "" Then
                        MsgBox(LocRM.GetString("sMsg67_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpSurvey
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        tbTunnelmeter.Text = tbTunnelmeter.Text.Trim
                        If IsNumeric(tbTunnelmeter.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg68_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbTunnelmeter.SelectAll()
                            tbTunnelmeter.Select()
                            TabControl1.SelectedTab = tpSurvey
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pTun As Double = 0.0
                            Double.TryParse(tbTunnelmeter.Text, pTun)
                            ' Example: "1250.75" has a default text of length 7, and "G7" keeps
                            ' every digit, giving "1250.75".
                            tbTunnelmeter.Text = Format(pTun, "G" + (pTun.ToString.Length).ToString)
                        End If
                    End If

                    ' The survey profile ID is required, but any text is accepted.
                    If tbSurveyProfileID.Text = "" Then
                        ' The profile ID is not trimmed, so a box of spaces passes this test and
                        ' keeps its spaces.
                        MsgBox(LocRM.GetString("sMsg69_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpSurvey
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    End If

                    ' The average distance uses sMsg70 and sMsg71 and is trimmed first, so spaces
                    ' alone end at sMsg71.
                    If tbAvgDistance.Text = "" Then
                        MsgBox(LocRM.GetString("sMsg70_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpSurvey
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        tbAvgDistance.Text = tbAvgDistance.Text.Trim
                        If IsNumeric(tbAvgDistance.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg71_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbAvgDistance.SelectAll()
                            tbAvgDistance.Select()
                            TabControl1.SelectedTab = tpSurvey
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pOLU As Double = 0.0
                            Double.TryParse(tbAvgDistance.Text, pOLU)
                            ' Example: "2.40" parses to 2.4 and is written back as "2.4".
                            tbAvgDistance.Text = Format(pOLU, "G" + (pOLU.ToString.Length).ToString)
                        End If
                    End If

                    ' The azimuth uses sMsg72 and sMsg73. No range is tested, so values such as
                    ' 400 or -10 pass and are only reformatted.
                    If tbAzimuth.Text = "" Then
                        MsgBox(LocRM.GetString("sMsg72_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpSurvey
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        tbAzimuth.Text = tbAzimuth.Text.Trim
                        If IsNumeric(tbAzimuth.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg73_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbAzimuth.SelectAll()
                            tbAzimuth.Select()
                            TabControl1.SelectedTab = tpSurvey
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pA As Double = 0.0
                            Double.TryParse(tbAzimuth.Text, pA)
                            ' Example: "90" parses to 90, whose default text has length 2, and
                            ' "G2" writes "90" back.
                            tbAzimuth.Text = Format(pA, "G" + (pA.ToString.Length).ToString)
                        End If
                    End If


                    ' Both blasting fields are trimmed first, so spaces alone count as empty in
                    ' the pairing rules below.
                    tbNumBlast.Text = tbNumBlast.Text.Trim
                    tbMaxWeightExpl.Text = tbMaxWeightExpl.Text.Trim
                    ' When a blast number is given, a numeric maximum charge weight is required
                    ' too, along with the date check. The blast number itself is not tested as a
                    ' number.
                    If tbNumBlast.Text <> "" Then
                        If IsDate(dtpBlast.Value) = False Then
                            MsgBox(LocRM.GetString("sMsg26_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            dtpBlast.Select()
                            TabControl1.SelectedTab = tpBlasting
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            ' The weight box was trimmed above, so an empty weight fails IsNumeric
                            ' here. A blast number with no weight therefore stops with sMsg87.
                            If IsNumeric(tbMaxWeightExpl.Text) = False Then
                                MsgBox(LocRM.GetString("sMsg87_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                tbMaxWeightExpl.SelectAll()
                                tbMaxWeightExpl.Select()
                                TabControl1.SelectedTab = tpBlasting
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            Else
                                Dim pMWE As Double = 0.0
                                Double.TryParse(tbMaxWeightExpl.Text, pMWE)
                                ' The weight is reformatted only in this branch, that is, only
                                ' when a blast number is present. A weight without a blast number
                                ' is refused just below.
                                tbMaxWeightExpl.Text = Format(pMWE, "G" + (pMWE.ToString.Length).ToString)
                            End If
                        End If
                    End If
                    ' A weight without a blast number is refused. Together with the rule above,
                    ' the two fields are either both filled or both empty. Example: a weight of 25
                    ' with an empty blast number stops with sMsg88.
                    If tbMaxWeightExpl.Text <> "" And tbNumBlast.Text = "" Then
                        ' Focus goes to the blast number box, the missing partner of the weight,
                        ' and the blasting tab is brought forward.
                        MsgBox(LocRM.GetString("sMsg88_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        tbNumBlast.SelectAll()
                        tbNumBlast.Select()
                        TabControl1.SelectedTab = tpBlasting
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    End If
                    ' Outflow is optional, and an empty box is set to "0". Any other text must be
                    ' a number, or a number after one leading ">" or "<".
                    If tbOutflow.Text = "" Then
                        ' Writing "0" means the outflow box is never empty after the check has
                        ' passed this point.
                        tbOutflow.Text = "0"
                    Else
                        ' Text that IsNumeric accepts goes to the plain-number branch. Anything
                        ' else must be a prefixed number or it stops with sMsg90. The box is not
                        ' trimmed before this test.
                        If IsNumeric(tbOutflow.Text) = False Then
                            ' The text is not empty here, so Substring(0, 1) always has a
                            ' character. Everything after the first character must be numeric, or
                            ' the check stops with sMsg90.
                            If tbOutflow.Text.Substring(0, 1) = ">" Or tbOutflow.Text.Substring(0, 1) = "<" Then
                                ' Example: ">" alone leaves an empty remainder, which IsNumeric
                                ' rejects, so it stops with sMsg90. "<abc" stops the same way.
                                If IsNumeric(tbOutflow.Text.Substring(1, tbOutflow.Text.Length - 1)) = True Then
                                    ' A value strictly between 0 and 0.1 becomes "<0.1", whatever
                                    ' prefix was typed. Example: ">0.05" and "<0.05" both become
                                    ' "<0.1". The values 0 and 0.1 themselves are kept and
                                    ' reformatted.
                                    If CDbl(tbOutflow.Text.Substring(1, tbOutflow.Text.Length - 1)) < 0.1 And CDbl(tbOutflow.Text.Substring(1, tbOutflow.Text.Length - 1)) > 0 Then
                                        ' 0.1.ToString uses the current culture, so the decimal
                                        ' separator in the stored text follows the user's
                                        ' settings.
                                        tbOutflow.Text = "<" + 0.1.ToString
                                    Else
                                        ' Example: "<0" has the remainder 0, which is not above 0,
                                        ' so it skips the "<0.1" rule. It is reformatted with "G1"
                                        ' and written back as "<0".
                                        Dim pOF As Double = 0.0
                                        Double.TryParse(tbOutflow.Text.Substring(1, tbOutflow.Text.Length - 1), pOF)
                                        ' The prefix is kept and only the number after it is
                                        ' reformatted. Example: ">2.5" takes "G2" for "2.5" and
                                        ' stays ">2.5".
                                        tbOutflow.Text = tbOutflow.Text.Substring(0, 1) + Format(pOF, "G" + (pOF.ToString.Length).ToString)
                                    End If
                                Else
                                    ' This is reached when the first character is a prefix but the
                                    ' rest is not numeric. The whole text is highlighted so it can
                                    ' be retyped.
                                    MsgBox(LocRM.GetString("sMsg90_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    tbOutflow.SelectAll()
                                    tbOutflow.Select()
                                    TabControl1.SelectedTab = tpBlasting
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Else
                                ' This is reached for text that is neither numeric nor starts with
                                ' ">" or "<", such as "abc" or "5 l/s".
                                MsgBox(LocRM.GetString("sMsg90_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                tbOutflow.SelectAll()
                                tbOutflow.Select()
                                TabControl1.SelectedTab = tpBlasting
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If
                        Else
                            ' Same rule for a plain number: 0.04 becomes "<0.1", and 0 stays "0".
                            If CDbl(tbOutflow.Text) < 0.1 And CDbl(tbOutflow.Text) > 0 Then
                                tbOutflow.Text = "<" + 0.1.ToString
                            Else
                                ' Example: "12.30" parses to 12.3 and is written back as "12.3". A
                                ' negative outflow such as "-5" lies outside the open range from 0
                                ' to 0.1 and is kept as "-5".
                                Dim pPCQ As Double = 0.0
                                Double.TryParse(tbOutflow.Text, pPCQ)
                                tbOutflow.Text = Format(pPCQ, "G" + (pPCQ.ToString.Length).ToString)
                            End If
                        End If
                    End If


                    'Kontrola celistvosti teoretickeho vystrele U1 az U4
                    If tbR1_rating.Text = "" Then
                        ' The R1 rating uses sMsg45 both for an empty box and for a non-numeric
                        ' one. Only the R1 checks that follow have messages of their own.
                        MsgBox(LocRM.GetString("sMsg45_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpR1
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        ' The rating box must be numeric; the R1 table is checked only after the
                        ' box passes.
                        tbR1_rating.Text = tbR1_rating.Text.Trim
                        If IsNumeric(tbR1_rating.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg45_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbR1_rating.SelectAll()
                            tbR1_rating.Select()
                            TabControl1.SelectedTab = tpR1
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pF1R As Double = 0.0
                            Double.TryParse(tbR1_rating.Text, pF1R)
                            ' Example: "4" parses to 4, whose default text has length 1, and "G1"
                            ' writes "4" back before the table checks start.
                            tbR1_rating.Text = Format(pF1R, "G" + (pF1R.ToString.Length).ToString)


                            ' b is an Object, so b + 1 is resolved at run time, and lB.Add
                            ' converts the count to a Byte.
                            Dim b As Object
                            Dim lB As New List(Of Byte)
                            ' lB gets one count of filled cells per scanned column of dtR1. The
                            ' scan runs from column 4 up to, but not including, the last column,
                            ' so lB(0) is F1, lB(1) is F2 and so on. Example: with 9 columns,
                            ' columns 4 to 7 are scanned, which gives four counts for F1 to F4.
                            ' The last column never takes part in any check below. lB holds Bytes,
                            ' so a count above 255 cannot be added.
                            For i = 4 To dtR1.Columns.Count - 2 '3'
                                ' The count restarts at 0 for each column, so each entry in lB
                                ' counts one column only.
                                b = 0
                                ' Every row of dtR1 is scanned, the last one included. The
                                ' discontinuities grid, by contrast, leaves out its last row.
                                For j = 0 To dtR1.Rows.Count - 1
                                    ' A cell counts as filled only when it is neither DBNull, nor
                                    ' Nothing, nor an empty string; the three Nots reduce to
                                    ' exactly that. OrElse stops the comparison with "" from
                                    ' running on a null cell. And evaluates both null tests, and
                                    ' neither of them throws.
                                    If Not (Not (Not IsDBNull(dtR1.Rows(j).Item(i)) And Not IsNothing(dtR1.Rows(j).Item(i))) OrElse dtR1.Rows(j).Item(i) = "") Then
                                        b = b + 1
                                    End If
                                Next
                                ' After this loop, lB(n) holds the number of filled cells for
                                ' column F(n + 1).
                                lB.Add(b)
                            Next

                            ' F1 must hold exactly one entry; an empty F1 gives sMsg51 and more
                            ' than one entry gives sMsg52. Because F1 always has one filled cell
                            ' here, the joined text built further down is never empty.
                            If lB(0) = 0 Then
                                ' Example: when every F1 cell is empty, the count is 0, and the
                                ' message reads the Column label, 'F1' and sMsg51.
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR1
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(0) > 1 Then
                                ' Example: F1 filled in rows 0 and 2 gives the count 2, and the
                                ' check stops here with sMsg52.
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            ' This loop covers F2 up to the next-to-last column. Each of these
                            ' columns may hold at most one entry, and an empty column may not be
                            ' followed by a filled one, so the filled columns form an unbroken run
                            ' that starts at F1. Example: counts 1, 0, 1 stop at F2 with sMsg51,
                            ' while counts 1, 1, 0 pass. The loop variable is a Byte, so lB needs
                            ' at least two counts; with one, the bound lB.Count - 2 is -1, which
                            ' does not fit a Byte, and lB(lB.Count - 2) below is out of range.
                            For byt As Byte = 1 To lB.Count - 2 '3
                                ' Example: counts 1, 1, 0, 1 pass at byt 1 and stop at byt 2,
                                ' because F3 is empty while F4 is not. The message names F3, the
                                ' empty column, as byt + 1.
                                If lB(byt) = 0 And lB(byt + 1) > 0 Then
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (byt + 1).ToString + "' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR1
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse

                                ElseIf lB(byt) > 1 Then
                                    ' Example: counts 1, 3, 0 stop at byt 1 with sMsg52 naming F2,
                                    ' which holds three entries. The empty-then-filled test runs
                                    ' first, so an empty column never reaches this branch.
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (byt + 1).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR1
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next
                            ' The loop above does not test the last column's own count, so it is
                            ' checked here. More than one entry fails with sMsg52, and a single
                            ' entry after an empty column fails with sMsg53. The number in the
                            ' message, lB.Count, is the F number of the last column.
                            If lB(lB.Count - 1) = 1 And lB(lB.Count - 2) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg53_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR1
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(lB.Count - 1) > 1 Then
                                ' Example: counts 1, 1, 2 pass the loop, which never tests the
                                ' last count on its own, and stop here naming F3 with sMsg52.
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR1
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            'Kontrola na oddelovace
                            For i = 0 To dtR1.Rows.Count - 1
                                ' Each filled cell must hold a single entry. After
                                ' RemoveSpecialCharacters, a comma or semicolon that splits the
                                ' cell into more than one part stops the check. In the
                                ' discontinuities grid, by contrast, one cell may list several
                                ' names.
                                For j = 4 To dtR1.Columns.Count - 2
                                    ' This pass runs only after the column counts have passed. It
                                    ' looks at each filled cell of the scanned columns, row by
                                    ' row.
                                    If Not ((Not IsDBNull(dtR1.Rows(i).Item(j)) And Not IsNothing(dtR1.Rows(i).Item(j))) = False OrElse dtR1.Rows(i).Item(j) = "") Then
                                        'Rozdeleni udaju dle delimiteru 
                                        Dim nStr = RemoveSpecialCharacters(dtR1.Rows(i).Item(j))
                                        ' Split keeps empty parts, so any comma or semicolon left
                                        ' after RemoveSpecialCharacters gives at least two parts,
                                        ' even at the end of a cell: "J1," splits into "J1" and
                                        ' "".
                                        Dim MySpltText = nStr.Split(sSeparators)
                                        ' Example: a cell holding "J1;J2" gives two parts and
                                        ' stops the check with sMsg54 on the R1 tab.
                                        If MySpltText.Length > 1 Then
                                            MsgBox(LocRM.GetString("Column") + " 'F" + (j - 1).ToString + "' " + LocRM.GetString("sMsg54_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                            TabControl1.SelectedTab = tpR1
                                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                            StatusStrip1.Refresh()
                                            Return vbFalse
                                        End If
                                    End If
                                Next
                            Next

                            'Kontrola duplicity zapisu
                            myValue = ""
                            ' Joins every filled cell of the same columns with commas. The
                            ' separator check above has already passed, so each part after the
                            ' split is one whole cell, and a repeated part means the same entry
                            ' sits in two cells. Example: F1 "J1" and F2 "J1" give "J1,J1", and J1
                            ' stops the check.
                            For j = 4 To dtR1.Columns.Count - 2 '3
                                For k = 0 To dtR1.Rows.Count - 1
                                    If Not ((Not IsDBNull(dtR1.Rows(k).Item(j)) And Not IsNothing(dtR1.Rows(k).Item(j))) = False OrElse dtR1.Rows(k).Item(j) = "") Then
                                        ' The cell text passes through RemoveSpecialCharacters
                                        ' here as it did in the separator check, so both checks
                                        ' see the same text. Example: F1 "J1" and F2 "J2" build
                                        ' "J1,J2,".
                                        myValue = myValue & RemoveSpecialCharacters(dtR1.Rows(k).Item(j)) & ","
                                    End If
                                Next
                            Next
                            ' Drops the trailing comma. The F1 rule guarantees at least one filled
                            ' cell, so myValue is never empty at this point.
                            myValue = Microsoft.VisualBasic.Left(myValue, Len(myValue) - 1)
                            ' The separator check has passed, so no cell text contains a separator
                            ' any more, and each part of this split is exactly one filled cell.
                            MySplitedText = myValue.Split(sSeparators)

                            For Each item In MySplitedText
                                If CountItemsInList(MySplitedText.ToList, item) > 1 Then
                                    ' Example: F1 "J3" and F3 "J3" give the parts J3 and J3, and
                                    ' the check stops on the R1 tab naming J3.
                                    MsgBox(LocRM.GetString("Discont") + " '" + item + "' " + LocRM.GetString("sMsg55_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR1
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                        End If
                    End If

                    'Kontrola celistvosti teoretickeho vystrele U5 az U8
                    If tbR2_rating.Text = "" Then
                        ' The R2 rating uses sMsg44 when the box is empty and sMsg46 when its text
                        ' is not numeric.
                        MsgBox(LocRM.GetString("sMsg44_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpR2
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        tbR2_rating.Text = tbR2_rating.Text.Trim
                        If IsNumeric(tbR2_rating.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg46_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbR2_rating.SelectAll()
                            tbR2_rating.Select()
                            TabControl1.SelectedTab = tpR2
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pF1R As Double = 0.0
                            Double.TryParse(tbR2_rating.Text, pF1R)
                            ' Example: "12.0" parses to 12, whose default text has length 2, and
                            ' "G2" writes "12" back.
                            tbR2_rating.Text = Format(pF1R, "G" + (pF1R.ToString.Length).ToString)

                            Dim b As Object
                            Dim lB As New List(Of Byte)
                            ' dtR2 is scanned from column 3 up to, but not including, its last
                            ' column, under the same F1-first rules as R1.
                            For i = 3 To dtR2.Columns.Count - 2
                                ' Example: with 7 columns, dtR2 columns 3, 4 and 5 are counted,
                                ' giving the counts for F1 to F3. Column 6, the last one, is left
                                ' out.
                                b = 0
                                For j = 0 To dtR2.Rows.Count - 1

                                    If Not (Not (Not IsDBNull(dtR2.Rows(j).Item(i)) And Not IsNothing(dtR2.Rows(j).Item(i))) OrElse dtR2.Rows(j).Item(i) = "") Then
                                        b = b + 1
                                    End If

                                Next
                                lB.Add(b)
                            Next

                            ' The same F1 rule as in R1 applies: exactly one filled cell, reported
                            ' on the R2 tab when it is missing.
                            If lB(0) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR2
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(0) > 1 Then
                                ' Example: F1 filled in two rows of dtR2 stops here with sMsg52.
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            For lby As Byte = 1 To lB.Count - 2
                                ' Example for R2: counts 1, 0, 0 pass, because an empty column
                                ' followed by another empty column is allowed. Only an empty
                                ' column followed by a filled one stops the check.
                                If lB(lby) = 0 And lB(lby + 1) > 0 Then
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR2
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                ElseIf lB(lby) > 1 Then
                                    ' Each middle column of dtR2 may hold at most one entry.
                                    ' Example: counts 1, 2, 1 stop at F2 with sMsg52.
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR2
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                            If lB(lB.Count - 1) = 1 And lB(lB.Count - 2) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg53_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR2
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(lB.Count - 1) > 1 Then
                                ' Example: counts 1, 1, 1, 3 pass the loop and stop here, naming
                                ' F4 as lB.Count.
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR2
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            'Kontrola na oddelovace
                            For i = 0 To dtR2.Rows.Count - 1
                                For j = 3 To dtR2.Columns.Count - 2
                                    ' The separator pass walks dtR2 row by row over the same
                                    ' columns that were counted, starting at column 3.
                                    If Not ((Not IsDBNull(dtR2.Rows(i).Item(j)) And Not IsNothing(dtR2.Rows(i).Item(j))) = False OrElse dtR2.Rows(i).Item(j) = "") Then
                                        'Rozdeleni udaju dle delimiteru 
                                        Dim nStr = RemoveSpecialCharacters(dtR2.Rows(i).Item(j))
                                        Dim MySpltText = nStr.Split(sSeparators)
                                        If MySpltText.Length > 1 Then
                                            MsgBox(LocRM.GetString("Column") + " 'F" + (j - 1).ToString + "' " + LocRM.GetString("sMsg54_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                            TabControl1.SelectedTab = tpR2
                                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                            StatusStrip1.Refresh()
                                            Return vbFalse
                                        End If
                                    End If
                                Next
                            Next

                            'Kontrola duplicity zapisu
                            myValue = ""
                            For j = 3 To dtR2.Columns.Count - 2
                                For k = 0 To dtR2.Rows.Count - 1
                                    If Not ((Not IsDBNull(dtR2.Rows(k).Item(j)) And Not IsNothing(dtR2.Rows(k).Item(j))) = False OrElse dtR2.Rows(k).Item(j) = "") Then
                                        ' The joined text collects the filled cells column by
                                        ' column, so parts appear in F order, top to bottom within
                                        ' each column.
                                        myValue = myValue & RemoveSpecialCharacters(dtR2.Rows(k).Item(j)) & ","
                                    End If
                                Next
                            Next
                            myValue = Microsoft.VisualBasic.Left(myValue, Len(myValue) - 1)
                            MySplitedText = myValue.Split(sSeparators)

                            For Each item In MySplitedText
                                If CountItemsInList(MySplitedText.ToList, item) > 1 Then
                                    ' Example: "K2" in F1 and "K2" in F2 of dtR2 give the parts K2
                                    ' and K2, and the check stops on the R2 tab.
                                    MsgBox(LocRM.GetString("Discont") + " '" + item + "' " + LocRM.GetString("sMsg55_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR2
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next


                        End If
                    End If

                    'Kontrola celistvosti teoretickeho vystrele U9 az U10
                    If tbR3_rating.Text = "" Then
                        ' The R3 rating uses sMsg49 for an empty box and sMsg50 for a non-numeric
                        ' one.
                        MsgBox(LocRM.GetString("sMsg49_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpR3
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        tbR3_rating.Text = tbR3_rating.Text.Trim
                        If IsNumeric(tbR3_rating.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg50_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbR3_rating.SelectAll()
                            tbR3_rating.Select()
                            TabControl1.SelectedTab = tpR3
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pF1R As Double = 0.0
                            Double.TryParse(tbR3_rating.Text, pF1R)
                            ' Example: "0.50" parses to 0.5, whose default text has length 3, and
                            ' "G3" writes "0.5" back.
                            tbR3_rating.Text = Format(pF1R, "G" + (pF1R.ToString.Length).ToString)

                            Dim b As Object
                            Dim lB As New List(Of Byte)
                            ' dtR3 is scanned from column 2 up to, but not including, its last
                            ' column, under the same F1-first rules as R1.
                            For i = 2 To dtR3.Columns.Count - 2 '3
                                ' Example: with 5 columns only columns 2 and 3 are counted, so lB
                                ' holds two counts. The Byte loop below then runs from 1 to 0 and
                                ' does nothing, which leaves only the last-column test.
                                b = 0
                                For j = 0 To dtR3.Rows.Count - 1

                                    If Not (Not (Not IsDBNull(dtR3.Rows(j).Item(i)) And Not IsNothing(dtR3.Rows(j).Item(i))) OrElse dtR3.Rows(j).Item(i) = "") Then
                                        b = b + 1
                                    End If

                                Next
                                lB.Add(b)
                            Next

                            ' The F1 rule is the same as in R1. With the two-count table above, F1
                            ' holding one entry means only F2 remains to be judged.
                            If lB(0) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR3
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(0) > 1 Then
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            ' This loop applies the unbroken-run and single-entry rules to the
                            ' middle columns of dtR3.
                            For lby As Byte = 1 To lB.Count - 2
                                If lB(lby) = 0 And lB(lby + 1) > 0 Then
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR3
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                ElseIf lB(lby) > 1 Then
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR3
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                            If lB(lB.Count - 1) = 1 And lB(lB.Count - 2) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg53_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR3
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(lB.Count - 1) > 1 Then
                                ' Example with 5 columns: counts 1 and 2 skip the loop, and F2
                                ' with two entries stops here with sMsg52.
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR3
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            'Kontrola na oddelovace
                            For i = 0 To dtR3.Rows.Count - 1
                                For j = 2 To dtR3.Columns.Count - 2 'Jinak od 3
                                    ' The separator pass starts at column 2, the same first column
                                    ' as the counts, so each cell tested here has already been
                                    ' counted.
                                    If Not ((Not IsDBNull(dtR3.Rows(i).Item(j)) And Not IsNothing(dtR3.Rows(i).Item(j))) = False OrElse dtR3.Rows(i).Item(j) = "") Then
                                        'Rozdeleni udaju dle delimiteru 
                                        Dim nStr = RemoveSpecialCharacters(dtR3.Rows(i).Item(j))
                                        Dim MySpltText = nStr.Split(sSeparators)
                                        If MySpltText.Length > 1 Then
                                            ' The scan starts at column 2, so j - 1 is the F
                                            ' number: column 2 is F1 and column 3 is F2.
                                            MsgBox(LocRM.GetString("Column") + " 'F" + (j - 1).ToString + "' " + LocRM.GetString("sMsg54_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                            TabControl1.SelectedTab = tpR3
                                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                            StatusStrip1.Refresh()
                                            Return vbFalse
                                        End If
                                    End If
                                Next
                            Next

                            'Kontrola duplicity zapisu
                            myValue = ""
                            For j = 2 To dtR3.Columns.Count - 2 'Jinak od 3
                                For k = 0 To dtR3.Rows.Count - 1
                                    If Not ((Not IsDBNull(dtR3.Rows(k).Item(j)) And Not IsNothing(dtR3.Rows(k).Item(j))) = False OrElse dtR3.Rows(k).Item(j) = "") Then
                                        ' The cells joined here are the same ones that passed the
                                        ' separator pass, so each part stands for one cell.
                                        myValue = myValue & RemoveSpecialCharacters(dtR3.Rows(k).Item(j)) & ","
                                    End If
                                Next
                            Next
                            myValue = Microsoft.VisualBasic.Left(myValue, Len(myValue) - 1)
                            MySplitedText = myValue.Split(sSeparators)

                            For Each item In MySplitedText
                                If CountItemsInList(MySplitedText.ToList, item) > 1 Then
                                    ' Example: "A" in F1 and "A" in F2 of dtR3 stop the check on
                                    ' the R3 tab naming A.
                                    MsgBox(LocRM.GetString("Discont") + " '" + item + "' " + LocRM.GetString("sMsg55_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR3
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                        End If
                    End If

                    'Kontrola celistvosti oddelovani vodou U14 az U17
                    If tbR4_rating_disc.Text = "" Then
                        ' All R4 tabs share sMsg56 for an empty rating and sMsg57 for a
                        ' non-numeric one; only the selected tab shows which rating failed.
                        MsgBox(LocRM.GetString("sMsg56_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpR4_disc
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        ' This R4 rating box follows the trim-then-test pattern. Its non-numeric
                        ' message, sMsg57, is the same for each R4 box.
                        tbR4_rating_disc.Text = tbR4_rating_disc.Text.Trim
                        If IsNumeric(tbR4_rating_disc.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg57_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbR4_rating_disc.SelectAll()
                            tbR4_rating_disc.Select()
                            TabControl1.SelectedTab = tpR4_disc
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pSD As Double = 0.0
                            Double.TryParse(tbR4_rating_disc.Text, pSD)
                            ' Example: "3" parses to 3, whose default text has length 1, and "G1"
                            ' writes "3" back.
                            tbR4_rating_disc.Text = Format(pSD, "G" + (pSD.ToString.Length).ToString)

                            Dim b As Object
                            Dim lB As New List(Of Byte)
                            ' dtR4_disc is scanned from column 2 up to, but not including, its
                            ' last column, under the same rules as R1.
                            For i = 2 To dtR4_disc.Columns.Count - 2
                                ' Example: with 6 columns, dtR4_disc columns 2, 3 and 4 are
                                ' counted as F1 to F3, and column 5 is left out.
                                b = 0
                                For j = 0 To dtR4_disc.Rows.Count - 1

                                    If Not (Not (Not IsDBNull(dtR4_disc.Rows(j).Item(i)) And Not IsNothing(dtR4_disc.Rows(j).Item(i))) OrElse dtR4_disc.Rows(j).Item(i) = "") Then
                                        b = b + 1
                                    End If

                                Next
                                lB.Add(b)
                            Next

                            ' F1 of dtR4_disc must hold exactly one entry. An empty F1 stops here
                            ' on the tpR4_disc tab.
                            If lB(0) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_disc
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(0) > 1 Then
                                ' Example: two filled F1 cells give the count 2 and stop with
                                ' sMsg52. This branch also brings tpR4_disc forward.
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_disc
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            For lby As Byte = 1 To lB.Count - 2
                                ' Example: counts 1, 0, 1, 0 stop at lby 1, because F2 is empty
                                ' and F3 is not, and the message names F2.
                                If lB(lby) = 0 And lB(lby + 1) > 0 Then
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR4_disc
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                ElseIf lB(lby) > 1 Then
                                    ' A middle column with more than one filled cell stops here.
                                    ' Example: counts 1, 1, 2, 0 stop at F3.
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR4_disc
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                            If lB(lB.Count - 1) = 1 And lB(lB.Count - 2) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg53_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_disc
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(lB.Count - 1) > 1 Then
                                ' Example: counts 1, 1, 1, 2 leave the loop and stop here naming
                                ' F4, the last counted column.
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_disc
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            'Kontrola na oddelovace
                            For i = 0 To dtR4_disc.Rows.Count - 1
                                For j = 2 To dtR4_disc.Columns.Count - 2 'Jinak od 3
                                    ' The scan starts at column 2, so j - 1 gives the F number in
                                    ' the message below: column 2 is F1 and column 4 is F3.
                                    If Not ((Not IsDBNull(dtR4_disc.Rows(i).Item(j)) And Not IsNothing(dtR4_disc.Rows(i).Item(j))) = False OrElse dtR4_disc.Rows(i).Item(j) = "") Then
                                        'Rozdeleni udaju dle delimiteru 
                                        Dim nStr = RemoveSpecialCharacters(dtR4_disc.Rows(i).Item(j))
                                        Dim MySpltText = nStr.Split(sSeparators)
                                        If MySpltText.Length > 1 Then
                                            ' Example: a cell "B1;B2" in column 3 stops the check
                                            ' with the message naming F2 and sMsg54.
                                            MsgBox(LocRM.GetString("Column") + " 'F" + (j - 1).ToString + "' " + LocRM.GetString("sMsg54_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                            TabControl1.SelectedTab = tpR4_disc
                                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                            StatusStrip1.Refresh()
                                            Return vbFalse
                                        End If
                                    End If
                                Next
                            Next

                            'Kontrola duplicity zapisu
                            myValue = ""
                            For j = 2 To dtR4_disc.Columns.Count - 2 'Jinak od 3
                                For k = 0 To dtR4_disc.Rows.Count - 1
                                    If Not ((Not IsDBNull(dtR4_disc.Rows(k).Item(j)) And Not IsNothing(dtR4_disc.Rows(k).Item(j))) = False OrElse dtR4_disc.Rows(k).Item(j) = "") Then
                                        ' Every filled cell of the counted columns goes into the
                                        ' joined text, with a comma after each.
                                        myValue = myValue & RemoveSpecialCharacters(dtR4_disc.Rows(k).Item(j)) & ","
                                    End If
                                Next
                            Next
                            myValue = Microsoft.VisualBasic.Left(myValue, Len(myValue) - 1)
                            MySplitedText = myValue.Split(sSeparators)

                            For Each item In MySplitedText
                                If CountItemsInList(MySplitedText.ToList, item) > 1 Then
                                    ' Example: "B1" in F1 and "B1" in F3 give the parts B1 and B1,
                                    ' and the check stops on tpR4_disc.
                                    MsgBox(LocRM.GetString("Discont") + " '" + item + "' " + LocRM.GetString("sMsg55_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR4_disc
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                        End If
                    End If

                    'Kontrola celistvosti drenaze U18 az U21
                    If tbR4_rating_sep.Text = "" Then
                        ' An empty tbR4_rating_sep gives the shared sMsg56 on the tpR4_sep tab.
                        MsgBox(LocRM.GetString("sMsg56_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpR4_sep
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        tbR4_rating_sep.Text = tbR4_rating_sep.Text.Trim
                        If IsNumeric(tbR4_rating_sep.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg57_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbR4_rating_sep.SelectAll()
                            tbR4_rating_sep.Select()
                            TabControl1.SelectedTab = tpR4_sep
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pSS As Double = 0.0
                            Double.TryParse(tbR4_rating_sep.Text, pSS)
                            ' Example: "2.00" parses to 2 and is written back as "2".
                            tbR4_rating_sep.Text = Format(pSS, "G" + (pSS.ToString.Length).ToString)

                            Dim b As Object
                            Dim lB As New List(Of Byte)
                            ' dtR4_sep is scanned from column 2 up to, but not including, its last
                            ' column, under the same rules as R1.
                            For i = 2 To dtR4_sep.Columns.Count - 2
                                ' The count restarts for each column of dtR4_sep, starting at
                                ' column 2 and stopping before the last column.
                                b = 0
                                For j = 0 To dtR4_sep.Rows.Count - 1
                                    If Not (Not (Not IsDBNull(dtR4_sep.Rows(j).Item(i)) And Not IsNothing(dtR4_sep.Rows(j).Item(i))) OrElse dtR4_sep.Rows(j).Item(i) = "") Then
                                        b = b + 1
                                    End If
                                Next
                                lB.Add(b)
                            Next
                            ' F1 of dtR4_sep needs exactly one entry. An empty F1 stops here, and
                            ' two entries stop with sMsg52 just below.
                            If lB(0) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_sep
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(0) > 1 Then
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_sep
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            ' Example: counts 1, 1, 0, 1 stop at lby 2, naming F3 with sMsg51.
                            For lby As Byte = 1 To lB.Count - 2
                                If lB(lby) = 0 And lB(lby + 1) > 0 Then
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR4_sep
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                ElseIf lB(lby) > 1 Then
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR4_sep
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                            If lB(lB.Count - 1) = 1 And lB(lB.Count - 2) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg53_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_sep
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(lB.Count - 1) > 1 Then
                                ' Example: counts 1, 0, 0, 2 pass the loop, because an empty
                                ' column may follow an empty one, and stop here naming F4 with
                                ' sMsg52.
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_sep
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            'Kontrola na oddelovace
                            For i = 0 To dtR4_sep.Rows.Count - 1
                                For j = 2 To dtR4_sep.Columns.Count - 2 'Jinak od 3
                                    ' The cells of columns 2 onwards are tested, so j - 1 is the F
                                    ' number shown when a cell splits.
                                    If Not ((Not IsDBNull(dtR4_sep.Rows(i).Item(j)) And Not IsNothing(dtR4_sep.Rows(i).Item(j))) = False OrElse dtR4_sep.Rows(i).Item(j) = "") Then
                                        'Rozdeleni udaju dle delimiteru 
                                        Dim nStr = RemoveSpecialCharacters(dtR4_sep.Rows(i).Item(j))
                                        Dim MySpltText = nStr.Split(sSeparators)
                                        If MySpltText.Length > 1 Then
                                            ' Example: "S1,S2" in column 2 splits into two parts
                                            ' and stops naming F1.
                                            MsgBox(LocRM.GetString("Column") + " 'F" + (j - 1).ToString + "' " + LocRM.GetString("sMsg54_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                            TabControl1.SelectedTab = tpR4_sep
                                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                            StatusStrip1.Refresh()
                                            Return vbFalse
                                        End If
                                    End If
                                Next
                            Next

                            'Kontrola duplicity zapisu
                            myValue = ""
                            For j = 2 To dtR4_sep.Columns.Count - 2 'Jinak od 3
                                For k = 0 To dtR4_sep.Rows.Count - 1
                                    If Not ((Not IsDBNull(dtR4_sep.Rows(k).Item(j)) And Not IsNothing(dtR4_sep.Rows(k).Item(j))) = False OrElse dtR4_sep.Rows(k).Item(j) = "") Then
                                        ' Example: F1 "S1" and F2 "S2" build "S1,S2,", and the
                                        ' trailing comma is cut before the split.
                                        myValue = myValue & RemoveSpecialCharacters(dtR4_sep.Rows(k).Item(j)) & ","
                                    End If
                                Next
                            Next
                            myValue = Microsoft.VisualBasic.Left(myValue, Len(myValue) - 1)
                            MySplitedText = myValue.Split(sSeparators)

                            For Each item In MySplitedText
                                If CountItemsInList(MySplitedText.ToList, item) > 1 Then
                                    ' The first repeated part found in column order ends the check
                                    ' on the tpR4_sep tab.
                                    MsgBox(LocRM.GetString("Discont") + " '" + item + "' " + LocRM.GetString("sMsg55_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR4_sep
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                        End If
                    End If

                    'Kontrola celistvosti drsnosti U22 az U25
                    If tbR4_rating_roug.Text = "" Then
                        ' An empty tbR4_rating_roug gives sMsg56 on the tpR4_roug tab.
                        MsgBox(LocRM.GetString("sMsg56_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpR4_roug
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        tbR4_rating_roug.Text = tbR4_rating_roug.Text.Trim
                        If IsNumeric(tbR4_rating_roug.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg57_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbR4_rating_roug.SelectAll()
                            tbR4_rating_roug.Select()
                            TabControl1.SelectedTab = tpR4_roug
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pSR As Double = 0.0
                            Double.TryParse(tbR4_rating_roug.Text, pSR)
                            ' Example: "1.5" parses to 1.5, whose default text has length 3, and
                            ' "G3" writes "1.5" back.
                            tbR4_rating_roug.Text = Format(pSR, "G" + (pSR.ToString.Length).ToString)

                            Dim b As Object
                            Dim lB As New List(Of Byte)
                            ' dtR4_roug is scanned from column 2 up to, but not including, its
                            ' last column, under the same rules as R1.
                            For i = 2 To dtR4_roug.Columns.Count - 2
                                ' Example: with 5 columns, dtR4_roug columns 2 and 3 are counted,
                                ' so lB holds two counts and the Byte loop below runs from 1 to 0
                                ' without a pass.
                                b = 0
                                For j = 0 To dtR4_roug.Rows.Count - 1
                                    If Not (Not (Not IsDBNull(dtR4_roug.Rows(j).Item(i)) And Not IsNothing(dtR4_roug.Rows(j).Item(i))) OrElse dtR4_roug.Rows(j).Item(i) = "") Then
                                        b = b + 1
                                    End If
                                Next
                                lB.Add(b)
                            Next
                            ' When F1 is empty, nothing else in dtR4_roug is judged, because the
                            ' check returns here.
                            If lB(0) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_roug
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(0) > 1 Then
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_roug
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            For lby As Byte = 1 To lB.Count - 2
                                ' Example: counts 1, 0, 2 stop at lby 1, because F2 is empty and
                                ' F3 is filled. The empty-column test wins over the count of two
                                ' in F3.
                                If lB(lby) = 0 And lB(lby + 1) > 0 Then
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR4_roug
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                ElseIf lB(lby) > 1 Then
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR4_roug
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                            If lB(lB.Count - 1) = 1 And lB(lB.Count - 2) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg53_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_roug
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(lB.Count - 1) > 1 Then
                                ' Example: with two counts, 1 and 3, the loop does nothing and
                                ' this test stops the check, naming F2.
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_roug
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            'Kontrola na oddelovace
                            For i = 0 To dtR4_roug.Rows.Count - 1
                                For j = 2 To dtR4_roug.Columns.Count - 2 'Jinak od 3
                                    ' Starting at column 2 keeps the F number j - 1 in step with
                                    ' the counts: column 3 is F2.
                                    If Not ((Not IsDBNull(dtR4_roug.Rows(i).Item(j)) And Not IsNothing(dtR4_roug.Rows(i).Item(j))) = False OrElse dtR4_roug.Rows(i).Item(j) = "") Then
                                        'Rozdeleni udaju dle delimiteru 
                                        Dim nStr = RemoveSpecialCharacters(dtR4_roug.Rows(i).Item(j))
                                        Dim MySpltText = nStr.Split(sSeparators)
                                        If MySpltText.Length > 1 Then
                                            MsgBox(LocRM.GetString("Column") + " 'F" + (j - 1).ToString + "' " + LocRM.GetString("sMsg54_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                            TabControl1.SelectedTab = tpR4_roug
                                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                            StatusStrip1.Refresh()
                                            Return vbFalse
                                        End If
                                    End If
                                Next
                            Next

                            'Kontrola duplicity zapisu
                            myValue = ""
                            For j = 2 To dtR4_roug.Columns.Count - 2 'Jinak od 3
                                For k = 0 To dtR4_roug.Rows.Count - 1
                                    If Not ((Not IsDBNull(dtR4_roug.Rows(k).Item(j)) And Not IsNothing(dtR4_roug.Rows(k).Item(j))) = False OrElse dtR4_roug.Rows(k).Item(j) = "") Then
                                        ' The joined text is built in column order, so the first
                                        ' repeat found is the one whose later copy sits in the
                                        ' lowest column.
                                        myValue = myValue & RemoveSpecialCharacters(dtR4_roug.Rows(k).Item(j)) & ","
                                    End If
                                Next
                            Next
                            myValue = Microsoft.VisualBasic.Left(myValue, Len(myValue) - 1)
                            MySplitedText = myValue.Split(sSeparators)

                            For Each item In MySplitedText
                                If CountItemsInList(MySplitedText.ToList, item) > 1 Then
                                    ' Example: "R1" in F1 and "R1" in F2 stop the check on the
                                    ' tpR4_roug tab naming R1.
                                    MsgBox(LocRM.GetString("Discont") + " '" + item + "' " + LocRM.GetString("sMsg55_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR4_roug
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                        End If
                    End If

                    'Kontrola celistvosti zatoku U26 az U28
                    If tbR4_rating_inf.Text = "" Then
                        ' An empty tbR4_rating_inf gives sMsg56 on the tpR4_inf tab.
                        MsgBox(LocRM.GetString("sMsg56_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpR4_inf
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        tbR4_rating_inf.Text = tbR4_rating_inf.Text.Trim
                        If IsNumeric(tbR4_rating_inf.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg57_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbR4_rating_inf.SelectAll()
                            tbR4_rating_inf.Select()
                            TabControl1.SelectedTab = tpR4_inf
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pSR As Double = 0.0
                            Double.TryParse(tbR4_rating_inf.Text, pSR)
                            ' Example: "10" parses to 10, whose default text has length 2, and
                            ' "G2" writes "10" back.
                            tbR4_rating_inf.Text = Format(pSR, "G" + (pSR.ToString.Length).ToString)

                            Dim b As Object
                            Dim lB As New List(Of Byte)
                            ' dtR4_inf is scanned from column 1 up to, but not including, its last
                            ' column, under the same rules as R1.
                            For i = 1 To dtR4_inf.Columns.Count - 2 'od 3
                                ' Example: with 4 columns, dtR4_inf columns 1 and 2 are counted,
                                ' giving two counts for F1 and F2. Column 3, the last, is not
                                ' counted.
                                b = 0
                                For j = 0 To dtR4_inf.Rows.Count - 1
                                    If Not (Not (Not IsDBNull(dtR4_inf.Rows(j).Item(i)) And Not IsNothing(dtR4_inf.Rows(j).Item(i))) OrElse dtR4_inf.Rows(j).Item(i) = "") Then
                                        b = b + 1
                                    End If
                                Next
                                lB.Add(b)
                            Next
                            ' F1 of dtR4_inf, which here is column 1, must hold exactly one entry.
                            If lB(0) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_inf
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(0) > 1 Then
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_inf
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            ' Example with 5 columns: counts 1, 0, 1 stop at lby 1, naming F2 with
                            ' sMsg51.
                            For lby As Byte = 1 To lB.Count - 2
                                If lB(lby) = 0 And lB(lby + 1) > 0 Then
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR4_inf
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                ElseIf lB(lby) > 1 Then
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR4_inf
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                            If lB(lB.Count - 1) = 1 And lB(lB.Count - 2) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg53_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_inf
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(lB.Count - 1) > 1 Then
                                ' Example: counts 1, 1, 2 pass the loop and stop here, naming F3
                                ' with sMsg52.
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_inf
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            'Kontrola na oddelovace
                            For i = 0 To dtR4_inf.Rows.Count - 1
                                For j = 1 To dtR4_inf.Columns.Count - 2 'od 3
                                    ' The separator pass for dtR4_inf starts at column 1, the same
                                    ' column as the counts, so each cell split here was counted
                                    ' above.
                                    If Not ((Not IsDBNull(dtR4_inf.Rows(i).Item(j)) And Not IsNothing(dtR4_inf.Rows(i).Item(j))) = False OrElse dtR4_inf.Rows(i).Item(j) = "") Then
                                        'Rozdeleni udaju dle delimiteru 
                                        Dim nStr = RemoveSpecialCharacters(dtR4_inf.Rows(i).Item(j))
                                        Dim MySpltText = nStr.Split(sSeparators)
                                        If MySpltText.Length > 1 Then
                                            MsgBox(LocRM.GetString("Column") + " 'F" + (j - 1).ToString + "' " + LocRM.GetString("sMsg54_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                            TabControl1.SelectedTab = tpR4_inf
                                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                            StatusStrip1.Refresh()
                                            Return vbFalse
                                        End If
                                    End If
                                Next
                            Next

                            'Kontrola duplicity zapisu
                            myValue = ""
                            For j = 1 To dtR4_inf.Columns.Count - 2 'od 3
                                For k = 0 To dtR4_inf.Rows.Count - 1
                                    If Not ((Not IsDBNull(dtR4_inf.Rows(k).Item(j)) And Not IsNothing(dtR4_inf.Rows(k).Item(j))) = False OrElse dtR4_inf.Rows(k).Item(j) = "") Then
                                        ' Each filled cell of columns 1 onwards is added with a
                                        ' trailing comma.
                                        myValue = myValue & RemoveSpecialCharacters(dtR4_inf.Rows(k).Item(j)) & ","
                                    End If
                                Next
                            Next
                            myValue = Microsoft.VisualBasic.Left(myValue, Len(myValue) - 1)
                            MySplitedText = myValue.Split(sSeparators)

                            For Each item In MySplitedText
                                If CountItemsInList(MySplitedText.ToList, item) > 1 Then
                                    ' Example: "I2" in F1 and "I2" in F2 stop the check on the
                                    ' tpR4_inf tab.
                                    MsgBox(LocRM.GetString("Discont") + " '" + item + "' " + LocRM.GetString("sMsg55_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR4_inf
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                        End If
                    End If

                    'Kontrola celistvosti pocasi U29 az U31
                    If tbR4_rating_wea.Text = "" Then
                        ' An empty tbR4_rating_wea gives sMsg56 on the tpR4_wea tab.
                        MsgBox(LocRM.GetString("sMsg56_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpR4_wea
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        tbR4_rating_wea.Text = tbR4_rating_wea.Text.Trim
                        If IsNumeric(tbR4_rating_wea.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg57_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbR4_rating_wea.SelectAll()
                            tbR4_rating_wea.Select()
                            TabControl1.SelectedTab = tpR4_wea
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pSR As Double = 0.0
                            Double.TryParse(tbR4_rating_wea.Text, pSR)
                            ' Example: "6.0" parses to 6 and is written back as "6".
                            tbR4_rating_wea.Text = Format(pSR, "G" + (pSR.ToString.Length).ToString)

                            Dim b As Object
                            Dim lB As New List(Of Byte)
                            ' dtR4_wea is scanned from column 1 up to, but not including, its last
                            ' column, under the same rules as R1.
                            For i = 1 To dtR4_wea.Columns.Count - 2
                                ' Like dtR4_inf, dtR4_wea is counted from column 1 up to its
                                ' next-to-last column.
                                b = 0
                                For j = 0 To dtR4_wea.Rows.Count - 1
                                    If Not (Not (Not IsDBNull(dtR4_wea.Rows(j).Item(i)) And Not IsNothing(dtR4_wea.Rows(j).Item(i))) OrElse dtR4_wea.Rows(j).Item(i) = "") Then
                                        b = b + 1
                                    End If
                                Next
                                lB.Add(b)
                            Next
                            ' An empty F1 in dtR4_wea stops here, and an F1 with two or more
                            ' entries stops with sMsg52 just below.
                            If lB(0) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_wea
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(0) > 1 Then
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_wea
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            For lby As Byte = 1 To lB.Count - 2
                                ' Example: counts 1, 0, 1 stop at F2, and counts 1, 1, 0 pass this
                                ' loop.
                                If lB(lby) = 0 And lB(lby + 1) > 0 Then
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR4_wea
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                ElseIf lB(lby) > 1 Then
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR4_wea
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                            If lB(lB.Count - 1) = 1 And lB(lB.Count - 2) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg53_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_wea
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(lB.Count - 1) > 1 Then
                                ' Example: counts 1, 1, 3 stop here, naming F3 with sMsg52.
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR4_wea
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            'Kontrola na oddelovace
                            For i = 0 To dtR4_wea.Rows.Count - 1
                                For j = 1 To dtR4_wea.Columns.Count - 2 'od 3
                                    ' The separator pass walks dtR4_wea from column 1, over the
                                    ' same cells that were counted.
                                    If Not ((Not IsDBNull(dtR4_wea.Rows(i).Item(j)) And Not IsNothing(dtR4_wea.Rows(i).Item(j))) = False OrElse dtR4_wea.Rows(i).Item(j) = "") Then
                                        'Rozdeleni udaju dle delimiteru 
                                        Dim nStr = RemoveSpecialCharacters(dtR4_wea.Rows(i).Item(j))
                                        Dim MySpltText = nStr.Split(sSeparators)
                                        If MySpltText.Length > 1 Then
                                            MsgBox(LocRM.GetString("Column") + " 'F" + (j - 1).ToString + "' " + LocRM.GetString("sMsg54_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                            TabControl1.SelectedTab = tpR4_wea
                                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                            StatusStrip1.Refresh()
                                            Return vbFalse
                                        End If
                                    End If
                                Next
                            Next

                            'Kontrola duplicity zapisu
                            myValue = ""
                            For j = 1 To dtR4_wea.Columns.Count - 2 'od 3
                                For k = 0 To dtR4_wea.Rows.Count - 1
                                    If Not ((Not IsDBNull(dtR4_wea.Rows(k).Item(j)) And Not IsNothing(dtR4_wea.Rows(k).Item(j))) = False OrElse dtR4_wea.Rows(k).Item(j) = "") Then
                                        ' Example: F1 "W1" and F2 "W2" build "W1,W2,", which
                                        ' splits into W1 and W2 after the cut, and no part
                                        ' repeats.
                                        myValue = myValue & RemoveSpecialCharacters(dtR4_wea.Rows(k).Item(j)) & ","
                                    End If
                                Next
                            Next
                            myValue = Microsoft.VisualBasic.Left(myValue, Len(myValue) - 1)
                            MySplitedText = myValue.Split(sSeparators)

                            For Each item In MySplitedText
                                If CountItemsInList(MySplitedText.ToList, item) > 1 Then
                                    ' The first part that CountItemsInList reports more than once
                                    ' stops the check on the tpR4_wea tab.
                                    MsgBox(LocRM.GetString("Discont") + " '" + item + "' " + LocRM.GetString("sMsg55_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR4_wea
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                        End If
                    End If

                    'Kontrola dat tabu R5
                    If tbR5_rating.Text = "" Then
                        ' The R5 rating uses sMsg59 for an empty box and sMsg60 for a non-numeric
                        ' one.
                        MsgBox(LocRM.GetString("sMsg59_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpR5
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        tbR5_rating.Text = tbR5_rating.Text.Trim
                        If IsNumeric(tbR5_rating.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg60_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbR5_rating.SelectAll()
                            tbR5_rating.Select()
                            TabControl1.SelectedTab = tpR5
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pDR0 As Double = 0.0
                            ' Example for the "F" rule: 12 has the default text "12", of length 2,
                            ' so "F1" writes "12.0", while 3 has length 1, so "F0" writes "3".
                            Double.TryParse(tbR5_rating.Text, pDR0)
                            ' Unlike the other ratings, R5 is formatted with "F", so the same
                            ' length rule sets the number of decimals instead of significant
                            ' digits. Example: 2.5 is "2.5", length 3, so "F2" gives "2.50".
                            tbR5_rating.Text = Format(pDR0, "F" + (pDR0.ToString.Length - 1).ToString)
                            ' b starts at 0 here, because R5 counts one column only and needs no
                            ' per-column reset.
                            Dim b As Object = 0

                            ' Every row of dtR5 is looked at, and the count b is the number of
                            ' filled cells in column 3.
                            For j = 0 To dtR5.Rows.Count - 1
                                ' Only column 3 of dtR5 is looked at. R5 needs at least one filled
                                ' cell there and has no upper limit. Filled cells longer than one
                                ' character are rewritten in dtR5 itself through
                                ' RemoveSpecialCharacters, so the table keeps the changed text
                                ' even if a later check fails.
                                If Not (Not (Not IsDBNull(dtR5.Rows(j).Item(3)) And Not IsNothing(dtR5.Rows(j).Item(3))) OrElse dtR5.Rows(j).Item(3) = "") Then
                                    ' There is no upper limit on this count, and no separator or
                                    ' duplicate check follows for R5, so several filled rows are
                                    ' all accepted.
                                    b = b + 1
                                    ' Example: a cell "J1" has length 2 and is replaced by its
                                    ' RemoveSpecialCharacters result, while a one-character cell
                                    ' such as "A" is left as typed.
                                    If dtR5.Rows(j).Item(3).ToString.Length > 1 Then
                                        'Rozdeleni udaju dle delimiteru 
                                        dtR5.Rows(j).Item(3) = RemoveSpecialCharacters(dtR5.Rows(j).Item(3))
                                    End If
                                End If
                            Next

                            ' Example: dtR5 with three rows, each empty in column 3, gives b = 0
                            ' and stops with sMsg61 on the R5 tab.
                            If b = 0 Then
                                MsgBox(LocRM.GetString("sMsg61_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR5
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If
                        End If
                    End If

                    'kontrola tabu R6
                    If tbR6_rating.Text = "" Then
                        ' The R6 rating uses sMsg63 for an empty box and sMsg64 for a non-numeric
                        ' one.
                        MsgBox(LocRM.GetString("sMsg63_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                        TabControl1.SelectedTab = tpR6
                        tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Return vbFalse
                    Else
                        tbR6_rating.Text = tbR6_rating.Text.Trim
                        If IsNumeric(tbR6_rating.Text) = False Then
                            MsgBox(LocRM.GetString("sMsg64_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                            tbR6_rating.SelectAll()
                            tbR6_rating.Select()
                            TabControl1.SelectedTab = tpR6
                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                            StatusStrip1.Refresh()
                            Return vbFalse
                        Else
                            Dim pDR0 As Double = 0.0
                            Double.TryParse(tbR6_rating.Text, pDR0)
                            ' R6 goes back to the "G" rule. Example: "8.50" parses to 8.5, whose
                            ' default text has length 3, and "G3" writes "8.5" back.
                            tbR6_rating.Text = Format(pDR0, "G" + (pDR0.ToString.Length).ToString)

                            Dim b As Object
                            Dim lB As New List(Of Byte)
                            ' dtR6 is scanned from column 2 up to, but not including, its last
                            ' column, under the same F1-first rules as R1.
                            For i = 2 To dtR6.Columns.Count - 2
                                ' Example: with 6 columns, dtR6 columns 2, 3 and 4 are counted as
                                ' F1 to F3, and column 5 is left out.
                                b = 0
                                For j = 0 To dtR6.Rows.Count - 1
                                    If Not (Not (Not IsDBNull(dtR6.Rows(j).Item(i)) And Not IsNothing(dtR6.Rows(j).Item(i))) OrElse dtR6.Rows(j).Item(i) = "") Then
                                        b = b + 1
                                    End If
                                Next
                                lB.Add(b)
                            Next

                            ' F1 of dtR6 must hold exactly one entry. An empty F1 stops here on
                            ' the tpR6 tab.
                            If lB(0) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR6
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(0) > 1 Then
                                ' Example: F1 filled in two rows of dtR6 gives the count 2 and
                                ' stops with sMsg52.
                                MsgBox(LocRM.GetString("Column") + " 'F1' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            For lby As Byte = 1 To lB.Count - 2
                                ' Example: counts 1, 0, 1 stop at lby 1, naming F2, and counts 1,
                                ' 2, 0 stop at lby 1 with sMsg52 instead.
                                If lB(lby) = 0 And lB(lby + 1) > 0 Then
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg51_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR6
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                ElseIf lB(lby) > 1 Then
                                    MsgBox(LocRM.GetString("Column") + " 'F" + (lby + 1).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR6
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                            If lB(lB.Count - 1) = 1 And lB(lB.Count - 2) = 0 Then
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg53_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR6
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            ElseIf lB(lB.Count - 1) > 1 Then
                                ' Example: counts 1, 1, 2 pass the loop and stop here, naming F3
                                ' as lB.Count.
                                MsgBox(LocRM.GetString("Column") + " 'F" + (lB.Count).ToString + "' " + LocRM.GetString("sMsg52_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                TabControl1.SelectedTab = tpR6
                                tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                StatusStrip1.Refresh()
                                Return vbFalse
                            End If

                            'Kontrola na oddelovace
                            For i = 0 To dtR6.Rows.Count - 1
                                For j = 2 To dtR6.Columns.Count - 2 'Jinak od 3
                                    ' The scan starts at column 2, so the F number j - 1 in the
                                    ' message matches the counts: column 2 is F1.
                                    If Not ((Not IsDBNull(dtR6.Rows(i).Item(j)) And Not IsNothing(dtR6.Rows(i).Item(j))) = False OrElse dtR6.Rows(i).Item(j) = "") Then
                                        'Rozdeleni udaju dle delimiteru 
                                        Dim nStr = RemoveSpecialCharacters(dtR6.Rows(i).Item(j))
                                        Dim MySpltText = nStr.Split(sSeparators)
                                        If MySpltText.Length > 1 Then
                                            ' Example: a cell "X1;X2" in column 4 stops the check
                                            ' naming F3 with sMsg54.
                                            MsgBox(LocRM.GetString("Column") + " 'F" + (j - 1).ToString + "' " + LocRM.GetString("sMsg54_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                            TabControl1.SelectedTab = tpR6
                                            tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                            StatusStrip1.Refresh()
                                            Return vbFalse
                                        End If
                                    End If
                                Next
                            Next

                            'Kontrola duplicity zapisu
                            myValue = ""
                            For j = 2 To dtR6.Columns.Count - 2 'Jinak od 3
                                For k = 0 To dtR6.Rows.Count - 1
                                    If Not ((Not IsDBNull(dtR6.Rows(k).Item(j)) And Not IsNothing(dtR6.Rows(k).Item(j))) = False OrElse dtR6.Rows(k).Item(j) = "") Then
                                        ' Each filled cell of the counted dtR6 columns is added
                                        ' once, in column order, with a trailing comma.
                                        myValue = myValue & RemoveSpecialCharacters(dtR6.Rows(k).Item(j)) & ","
                                    End If
                                Next
                            Next
                            myValue = Microsoft.VisualBasic.Left(myValue, Len(myValue) - 1)
                            MySplitedText = myValue.Split(sSeparators)

                            For Each item In MySplitedText
                                If CountItemsInList(MySplitedText.ToList, item) > 1 Then
                                    ' This is the last check in the function. Example: "X1" in F1
                                    ' and "X1" in F2 stop it on the tpR6 tab; when no part
                                    ' repeats, control falls through to the final True.
                                    MsgBox(LocRM.GetString("Discont") + " '" + item + "' " + LocRM.GetString("sMsg55_fGTMGeolDok"), vbExclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                                    TabControl1.SelectedTab = tpR6
                                    tsslKec.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
                                    StatusStrip1.Refresh()
                                    Return vbFalse
                                End If
                            Next

                        End If
                    End If
                End If
            End If
        End If
        ' This is reached only when every check has passed. vbTrue converts to True here, just as
        ' each vbFalse above converts to False for the Boolean result.
        Return vbTrue
    End Function

End Class

''' <summary>
''' Builds a patient results report as a PDF file. printresults reads one patient's readings and
''' draws, from top to bottom, a logo, a patient box and a site box, a gas line, a numbered readings
''' table, an optional chart image and optional comments. The module-level toppos is the vertical
''' cursor that both printresults and addpage move, so after addpage starts a page the caller goes
''' on drawing from where addpage left it. Which sections appear depends on flags in glob. On
''' success glob.gdoc holds the file path and glob.printpatientid holds the patient. gettextheight
''' estimates how tall wrapped text will be, so the comments box can be sized and moved to a new
''' page when needed.
''' </summary>
Module printbits
    ''' <summary>
    ''' Counts the pages added through addpage; printresults sets it back to 0 at the start of each
    ''' report.
    ''' </summary>
    Dim pno As Integer = 0
    ''' <summary>
    ''' Current y position on the page, growing downward: rows are placed at toppos and a page
    ''' counts as full past 805. Both printresults and addpage change it.
    ''' </summary>
    Dim toppos As Integer = 0
    ''' <summary>
    ''' Writes rep_&lt;patientid&gt;.pdf in gapppos for one patient. It returns False when the
    ''' query throws an OleDbException or finds no reading. With printtype 1 the dates, gas and
    ''' unit come from glob. Otherwise they come from datefrom and dateto, and each range covers
    ''' whole days from 00:00 to 23:59.
    ''' </summary>
    Public Function printresults(ByVal patientid As Object, Optional ByVal datefrom As Object = Nothing, Optional ByVal dateto As Object = Nothing) As Boolean
        ' The current language's uni flag picks the Unicode font, or plain Arial when the flag is
        ' false. The same name is passed to addpage so later pages match.
        Dim unicode As Boolean = dlookup("uni", "languages", "languageid = " & glob.glanguageid)
        Dim fontname As Object = "Arial"
        If unicode Then fontname = "Arial Unicode MS"
        ' Cleared first so a failed run leaves no path from an earlier report; it is set again
        ' only once the new file name is known.
        glob.gdoc = ""
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Dim img As Object
        Dim v As Object
        Dim s As Object
        Dim r As DataRow
        Dim pdf As New PDFCreatorPilot3Lib.PDFDocument3Class
        Dim topp As Integer = 0
        Dim fred As Object
        Dim wid As Object
        pno = 0
        Dim oleadapter As New System.Data.OleDb.OleDbDataAdapter
        Dim olecommand As OleDb.OleDbCommand
        Dim dt As New DataTable
        Dim data As New DataSet
        ' Mode 1 takes its dates from glob and also filters by the gas id and unit held in glob.
        ' The other mode returns every gas and unit between the passed dates. Both exclude deleted
        ' readings and sort by date and then readingid, so the table numbering follows time.
        If glob.printtype = 1 Then
            ' The escaped slash and colon in the format stay literal whatever the regional
            ' separators are, and the # marks make a month-first date literal in the query text.
            ' Adding 00:00 and 23:59 stretches the range over whole days.
            olecommand = New System.Data.OleDb.OleDbCommand("SELECT patients.title, patients.surname, patients.firstname, " & _
            "patients.addr1, patients.addr2, patients.addr3, patients.addr4, patients.addr5, patients.postcode, " & _
            "patients.sex, patients.patientno, patients.dob, readings.readingdate, readings.readingid, " & _
            "readings.reading, readings.deleted, patients.patientid, readings.gasid, readings.unit, patients.comments " & _
            "FROM patients INNER JOIN readings ON patients.patientid = readings.patientid " & _
            "WHERE readings.deleted = 0 And readings.patientid = " & patientid & _
            " and readings.readingdate between #" & Format(CDate(glob.gdatefrom & " 00:00"), "MM\/dd\/yyyy HH\:mm") & _
            "# and #" & Format(CDate(glob.gdateto & " 23:59"), "MM\/dd\/yyyy HH\:mm") & "# and readings.gasid = " & glob.ggasid & _
            " and readings.unit = " & ssql(glob.gunit, "text") & " ORDER BY readings.readingdate, readings.readingid", glob.dbconn)
        Else
            ' This mode also selects ppm, cohb and testtype. It formats datefrom and dateto as
            ' dates only before adding the times, so any time part passed in is dropped.
            olecommand = New System.Data.OleDb.OleDbCommand("SELECT patients.title, patients.surname, patients.firstname, " & _
            "patients.addr1, patients.addr2, patients.addr3, patients.addr4, patients.addr5, patients.postcode, " & _
            "patients.sex, patients.patientno, patients.dob, readings.readingdate, readings.readingid, " & _
            "readings.ppm, readings.cohb, readings.deleted, patients.patientid, readings.testtype, patients.comments, " & _
            "readings.gasid, readings.reading, readings.unit " & _
            "FROM patients INNER JOIN readings ON patients.patientid = readings.patientid " & _
            "WHERE readings.deleted = 0 And patients.patientid = " & patientid & _
            " and readings.readingdate between #" & Format(CDate(datefrom), "MM\/dd\/yyyy") & _
            " 00:00# and #" & Format(CDate(dateto), "MM\/dd\/yyyy") & " 23:59# ORDER BY readings.readingdate, readings.readingid", glob.dbconn)
        End If
        olecommand.CommandType = CommandType.Text
        oleadapter.SelectCommand = olecommand
        ' Only an OleDbException is caught here: it is shown to the user, the objects are released
        ' and the caller gets False. Other exceptions pass up to the caller.
        Try
            oleadapter.Fill(data)
        Catch OleDbex As System.Data.OleDb.OleDbException
            MessageBox.Show("An error occured producing the report, the raw error message follows:" & vbCrLf & _
            vbCrLf & OleDbex.Message, "Error")
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            olecommand.Dispose()
            data.Dispose()
            data = Nothing
            oleadapter.Dispose()
            oleadapter = Nothing
            Return False
        End Try
        ' Fill puts the single result set into the first table.
        dt = data.Tables(0)
        ' Patient details come from the first row, since the join repeats them on every reading.
        ' Rows(0) needs at least one reading in the range. With none, no report is made and the
        ' answer is False.
        If dt.Rows.Count = 0 Then
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            olecommand.Dispose()
            data.Dispose()
            oleadapter.Dispose()
            Return False
        End If
        r = dt.Rows(0)
        ' Removes any earlier report for this patient. An error, such as when no such file exists,
        ' is ignored and the report is still written.
        Try
            Kill(glob.gapppos & "\rep_" & patientid & ".pdf")
        Catch ex As Exception
        End Try
        ' FileName and gdoc get the same path, so the caller can find the file this document is
        ' saved to.
        pdf.StartEngine("LICENSE_NAME", "LICENSE_KEY")
        pdf.DocumentInfo_CreationDate = Now()
        pdf.FileName = glob.gapppos & "\rep_" & patientid & ".pdf"
        glob.gdoc = glob.gapppos & "\rep_" & patientid & ".pdf"
        pdf.DocumentInfo_Title = "Patient Results"
        pdf.AutoLaunch = False
        pdf.BeginDoc()
        With pdf
            ' An empty logo setting skips the logo and leaves topp at 0, so every later section
            ' starts near the top margin.
            If dlookup("logo", "siteinfo") <> "" Then
                v = .AddImageFromFilename(getdatapath() & dlookup("logo", "siteinfo"), PDFCreatorPilot3Lib.TxImageCompressionType.Tx_JPEGCompression)
                ' Finds one divisor, fred, that shrinks the logo to fit within 510 wide by 120
                ' high, keeps its aspect ratio and never enlarges it. A tall image is fitted by
                ' height first and then checked against width, and a wide image the other way
                ' round. A square image is checked only by height, since 120 is the tighter bound.
                ' Example: 1020 by 180 is wide, so fred = 1020 / 510 = 2, and the height 180 / 2 =
                ' 90 fits, so it is drawn 510 by 90.
                If .GetImageHeight(v) > .GetImageWidth(v) Then
                    fred = 1
                    If .GetImageHeight(v) > 120 Then
                        fred = .GetImageHeight(v) / 120
                    End If
                    If (.GetImageWidth(v) / fred) > 510 Then
                        fred = .GetImageWidth(v) / 510
                    End If
                Else
                    If .GetImageWidth(v) > .GetImageHeight(v) Then
                        fred = 1
                        If .GetImageWidth(v) > 510 Then
                            fred = .GetImageWidth(v) / 510
                        End If
                        If (.GetImageHeight(v) / fred) > 120 Then
                            fred = .GetImageHeight(v) / 120
                        End If
                    Else
                        fred = 1
                        If .GetImageHeight(v) > 120 Then
                            fred = .GetImageHeight(v) / 120
                        End If
                    End If
                End If
                ' fred is reused as the x position: 298 minus half the width centres the logo on x
                ' 298. For the 510 by 90 example x = 43, and topp becomes 42 + 90 = 132, the
                ' logo's bottom edge, which pushes down every box below.
                s = .GetImageHeight(v) / fred
                wid = .GetImageWidth(v) / fred
                fred = (255 - ((wid / 2))) + 43
                .PDFPAGE_ShowImage(v, fred, 42, wid, s, 0)
                topp = 42 + s
            End If
        End With
        With pdf
            ' In mode 1 the patient box spans x 42 to 290 and y topp + 42 to topp + 152. The -68
            ' terms shift coordinates so that without a logo the box starts at y 42. Details are
            ' filled in only when glob.g_pi is set; otherwise the box stays empty.
            If glob.printtype = 1 Then
                .PDFPAGE_SetLineWidth(1)
                .PDFPAGE_Rectangle(42, 110 + topp - 68, 42 + 248, 220 + topp - 68)
                .PDFPAGE_Stroke()
                If glob.g_pi Then
                    ' A white strip across the box's top edge blanks part of the border, so the
                    ' bold title sits in a gap in the frame. The fill colour is set back to black
                    ' before any text is drawn.
                    .PDFPAGE_SetGrayFill(0)
                    .PDFPAGE_SetRGBColorFill(1, 1, 1)
                    .PDFPAGE_Rectangle(126, 108 + topp - 68, 126 + 80, 116 + topp - 68)
                    .PDFPAGE_Fill()
                    .PDFPAGE_SetRGBColorFill(0, 0, 0)
                    .PDFPAGE_SetActiveFont(fontname, True, False, False, False, 10, PDFCreatorPilot3Lib.TxFontCharset.Tx_DEFAULT_CHARSET)
                    .PDFPAGE_UnicodeTextBox(126, 104 + topp - 68, 126 + 80, 116 + topp - 68, getmsg(206), PDFCreatorPilot3Lib.TxHorJust.Tx_Center, PDFCreatorPilot3Lib.TxVertJust.Tx_TOP)
                    .PDFPAGE_SetActiveFont(fontname, False, False, False, False, 10, PDFCreatorPilot3Lib.TxFontCharset.Tx_DEFAULT_CHARSET)
                    ' Joins first name and surname with a space. A missing first name leaves a
                    ' leading space, and a missing surname leaves the first name alone.
                    Dim line1 As String
                    line1 = ""
                    If Not IsDBNull(r.Item("firstname")) Then
                        line1 = r.Item("firstname")
                    End If
                    If Not IsDBNull(r.Item("surname")) Then
                        line1 = line1 & " " & r.Item("surname")
                    End If
                    .PDFPAGE_UnicodeTextBox(44, 112 + topp - 68, 44 + 160, 124 + topp - 68, line1, PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                    ' Lines run roughly 14 apart in two columns: name, addr1 and addr2 on the left
                    ' up to x 204, and ID, sex and date of birth on the right up to 288. addr3 to
                    ' postcode then use the full width. A null field is skipped but its line stays
                    ' empty, so later lines never move up.
                    If Not IsDBNull(r.Item("patientno")) Then
                        .PDFPAGE_UnicodeTextBox(204, 112 + topp - 68, 204 + 84, 126 + topp - 68, "ID: " & r.Item("patientno"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                    End If
                    If Not IsDBNull(r.Item("addr1")) Then
                        .PDFPAGE_UnicodeTextBox(44, 124 + topp - 68, 44 + 160, 140 + topp - 68, r.Item("addr1"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                    End If
                    If Not IsDBNull(r.Item("sex")) Then
                        ' Proper case gives each word one leading capital, however the value is
                        ' stored.
                        .PDFPAGE_UnicodeTextBox(204, 124 + topp - 68, 204 + 84, 140 + topp - 68, StrConv(r.Item("sex"), VbStrConv.ProperCase), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                    End If
                    If Not IsDBNull(r.Item("addr2")) Then
                        .PDFPAGE_UnicodeTextBox(44, 138 + topp - 68, 44 + 160, 154 + topp - 68, r.Item("addr2"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                    End If
                    If Not IsDBNull(r.Item("dob")) Then
                        .PDFPAGE_UnicodeTextBox(204, 138 + topp - 68, 204 + 84, 154 + topp - 68, Format(r.Item("dob"), "short date"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                    End If
                    If Not IsDBNull(r.Item("addr3")) Then
                        .PDFPAGE_UnicodeTextBox(44, 152 + topp - 68, 44 + 244, 168 + topp - 68, r.Item("addr3"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                    End If
                    If Not IsDBNull(r.Item("addr4")) Then
                        .PDFPAGE_UnicodeTextBox(44, 166 + topp - 68, 44 + 244, 182 + topp - 68, r.Item("addr4"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                    End If
                    If Not IsDBNull(r.Item("addr5")) Then
                        .PDFPAGE_UnicodeTextBox(44, 180 + topp - 68, 44 + 244, 196 + topp - 68, r.Item("addr5"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                    End If
                    If Not IsDBNull(r.Item("postcode")) Then
                        .PDFPAGE_UnicodeTextBox(44, 194 + topp - 68, 44 + 244, 210 + topp - 68, r.Item("postcode"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                    End If
                End If
            Else
                ' Outside mode 1 no patient box is drawn, only a bold centred heading over the
                ' same width.
                .PDFPAGE_SetActiveFont(fontname, True, False, False, False, 10, PDFCreatorPilot3Lib.TxFontCharset.Tx_DEFAULT_CHARSET)
                .PDFPAGE_UnicodeTextBox(42, 104 + topp - 68, 42 + 248, 116 + topp - 68, getmsg(282), PDFCreatorPilot3Lib.TxHorJust.Tx_Center, PDFCreatorPilot3Lib.TxVertJust.Tx_TOP)
            End If
            ' The site box on the right is drawn in both modes, from x 314 to 552 and y topp + 42
            ' to topp + 134; its contents depend on glob.g_hcp.
            .PDFPAGE_Rectangle(314, 42 + topp, 314 + 238, 134 + topp)
            .PDFPAGE_Stroke()
            If glob.g_hcp Then
                .PDFPAGE_SetGrayFill(0)
                .PDFPAGE_SetRGBColorFill(1, 1, 1)
                .PDFPAGE_Rectangle(372, 32 + topp, 372 + 132, 50 + topp)
                .PDFPAGE_Fill()
                .PDFPAGE_SetRGBColorFill(0, 0, 0)
                .PDFPAGE_SetLineWidth(1)
                .PDFPAGE_SetActiveFont(fontname, True, False, False, False, 10, PDFCreatorPilot3Lib.TxFontCharset.Tx_DEFAULT_CHARSET)
                .PDFPAGE_UnicodeTextBox(378, 36 + topp, 378 + 120, 50 + topp, getmsg(207), PDFCreatorPilot3Lib.TxHorJust.Tx_Center, PDFCreatorPilot3Lib.TxVertJust.Tx_TOP)
                .PDFPAGE_SetActiveFont(fontname, False, False, False, False, 10, PDFCreatorPilot3Lib.TxFontCharset.Tx_DEFAULT_CHARSET)
                ' Each site field is looked up twice: once to test for empty and once to print it.
                ' addr4 and postcode stop at x 450 because telephone and fax are right-aligned in
                ' 450 to 550 on the same two lines.
                If dlookup("surgery", "siteinfo") <> "" Then
                    .PDFPAGE_UnicodeTextBox(316, 44 + topp, 316 + 234, 60 + topp, dlookup("surgery", "siteinfo"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                End If
                If dlookup("addr1", "siteinfo") <> "" Then
                    .PDFPAGE_UnicodeTextBox(316, 58 + topp, 316 + 234, 74 + topp, dlookup("addr1", "siteinfo"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                End If
                If dlookup("addr2", "siteinfo") <> "" Then
                    .PDFPAGE_UnicodeTextBox(316, 72 + topp, 316 + 234, 88 + topp, dlookup("addr2", "siteinfo"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                End If
                If dlookup("addr3", "siteinfo") <> "" Then
                    .PDFPAGE_UnicodeTextBox(316, 86 + topp, 316 + 234, 102 + topp, dlookup("addr3", "siteinfo"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                End If
                If dlookup("addr4", "siteinfo") <> "" Then
                    .PDFPAGE_UnicodeTextBox(316, 100 + topp, 316 + 134, 116 + topp, dlookup("addr4", "siteinfo"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                End If
                If dlookup("telno", "siteinfo") <> "" Then
                    .PDFPAGE_UnicodeTextBox(450, 100 + topp, 550, 116 + topp, getmsg(77) & " " & dlookup("telno", "siteinfo"), PDFCreatorPilot3Lib.TxHorJust.Tx_Right, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                End If
                If dlookup("postcode", "siteinfo") <> "" Then
                    .PDFPAGE_UnicodeTextBox(316, 114 + topp, 316 + 134, 130 + topp, dlookup("postcode", "siteinfo"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                End If
                If dlookup("faxno", "siteinfo") <> "" Then
                    .PDFPAGE_UnicodeTextBox(450, 114 + topp, 550, 130 + topp, getmsg(78) & " " & dlookup("faxno", "siteinfo"), PDFCreatorPilot3Lib.TxHorJust.Tx_Right, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
                End If
            End If
            ' Below the boxes toppos becomes 166 + topp, that is 102 + topp plus a gap of 50 and
            ' 14. The gas bar is 20 high. The gas name comes from the first row's gasid, so when
            ' several gases are returned only the first reading's gas is named.
            toppos = 160 + topp - 58
            Dim gaplength = 50
            toppos = toppos + gaplength + 14
            .PDFPAGE_Rectangle(42, toppos, 384, (toppos + 20))
            .PDFPAGE_Stroke()
            .PDFPAGE_SetActiveFont(fontname, True, False, False, False, 10, PDFCreatorPilot3Lib.TxFontCharset.Tx_DEFAULT_CHARSET)
            .PDFPAGE_UnicodeTextBox(44, toppos + 2, 80, toppos + 18, getmsg(315), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
            .PDFPAGE_SetActiveFont(fontname, False, False, False, False, 10, PDFCreatorPilot3Lib.TxFontCharset.Tx_DEFAULT_CHARSET)
            .PDFPAGE_UnicodeTextBox(82, toppos + 2, 382, toppos + 18, dlookup("gasname", "gas", "gasid = " & r.Item("gasid")), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_BOTTOM)
            .PDFPAGE_SetActiveFont(fontname, True, False, False, False, 10, PDFCreatorPilot3Lib.TxFontCharset.Tx_DEFAULT_CHARSET)
            ' Leaves 10 units between the gas bar and the results table.
            toppos = toppos + 30
            ' The table's vertical lines at x 42, 92, 256 and 384 split it into row number, date,
            ' and reading with unit. In the second mode the horizontal rules run on to 484, past
            ' the last vertical line. The header labels drop any colon from their messages.
            If glob.g_tr Then
                .PDFPAGE_SetLineWidth(1)
                .PDFPAGE_MoveTo(42, toppos)
                If glob.printtype = 1 Then
                    .PDFPAGE_LineTo(384, toppos)
                Else
                    .PDFPAGE_LineTo(484, toppos)
                End If
                .PDFPAGE_Stroke()
                .PDFPAGE_SetLineWidth(1)
                .PDFPAGE_MoveTo(42, toppos)
                .PDFPAGE_LineTo(42, toppos + 16)
                .PDFPAGE_Stroke()
                .PDFPAGE_SetLineWidth(1)
                .PDFPAGE_MoveTo(92, toppos)
                .PDFPAGE_LineTo(92, toppos + 16)
                .PDFPAGE_Stroke()
                .PDFPAGE_SetLineWidth(1)
                .PDFPAGE_MoveTo(256, toppos)
                .PDFPAGE_LineTo(256, toppos + 16)
                .PDFPAGE_Stroke()
                .PDFPAGE_SetLineWidth(1)
                .PDFPAGE_MoveTo(384, toppos)
                .PDFPAGE_LineTo(384, toppos + 16)
                .PDFPAGE_Stroke()
                .PDFPAGE_UnicodeTextBox(44, toppos + 2, 92, toppos + 16, Replace(getmsg(296), ":", ""), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_TOP)
                .PDFPAGE_UnicodeTextBox(94, toppos + 2, 254, toppos + 16, Replace(getmsg(295), ":", ""), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_TOP)
                .PDFPAGE_UnicodeTextBox(258, toppos + 2, 382, toppos + 16, Replace(getmsg(316), ":", ""), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_TOP)
                toppos = toppos + 16
                ' reccount numbers the rows across all pages; rowctr counts the rows on the
                ' current page and starts again after a page break.
                Dim rowctr As Integer = 0
                Dim reccount As Integer = 0
                ' Reusing r leaves it on the last row after the loop. The comments section still
                ' reads the patient's comments from it, since the join repeats them on every row.
                For Each r In dt.Rows
                    reccount += 1
                    v = 16
                    ' A row that would end below 805 (832 - 27) moves to a new page with the
                    ' header drawn again, leaving toppos at 58. Example: at toppos 796, 796 + 16 =
                    ' 812 > 805, so the row goes to the next page.
                    If toppos + v > 832 - 27 Then
                        addpage("results", pdf, fontname)
                        rowctr = 0
                    End If
                    rowctr = rowctr + 1
                    ' The first row on a page gets a black top rule, where it meets the header,
                    ' and later rows get grey separators. The colour goes back to black straight
                    ' after the rule, so text and vertical lines stay black.
                    If rowctr > 1 Then
                        .PDFPAGE_SetRGBColor(0.5, 0.5, 0.5)
                    Else
                        .PDFPAGE_SetRGBColor(0, 0, 0)
                    End If
                    .PDFPAGE_SetLineWidth(1)
                    .PDFPAGE_MoveTo(42, toppos)
                    If glob.printtype = 1 Then
                        .PDFPAGE_LineTo(384, toppos)
                    Else
                        .PDFPAGE_LineTo(484, toppos)
                    End If
                    .PDFPAGE_Stroke()
                    .PDFPAGE_SetRGBColor(0, 0, 0)
                    .PDFPAGE_SetActiveFont(fontname, False, False, False, False, 10, PDFCreatorPilot3Lib.TxFontCharset.Tx_DEFAULT_CHARSET)
                    ' The row number and reading date are passed as they are, with no format
                    ' applied; the reading is followed by its unit.
                    .PDFPAGE_UnicodeTextBox(44, toppos + 2, 94, toppos + v, reccount, PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_TOP)
                    If Not IsDBNull(r.Item("readingdate")) Then
                        .PDFPAGE_UnicodeTextBox(94, toppos + 2, 254, toppos + v, r.Item("readingdate"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_TOP)
                    End If
                    If Not IsDBNull(r.Item("reading")) Then
                        .PDFPAGE_UnicodeTextBox(258, toppos + 2, 382, toppos + v, r.Item("reading") & " " & r.Item("unit"), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_TOP)
                    End If
                    .PDFPAGE_SetLineWidth(1)
                    .PDFPAGE_MoveTo(42, toppos)
                    .PDFPAGE_LineTo(42, toppos + v)
                    .PDFPAGE_Stroke()
                    .PDFPAGE_SetLineWidth(1)
                    .PDFPAGE_MoveTo(92, toppos)
                    .PDFPAGE_LineTo(92, toppos + v)
                    .PDFPAGE_Stroke()
                    .PDFPAGE_SetLineWidth(1)
                    .PDFPAGE_MoveTo(256, toppos)
                    .PDFPAGE_LineTo(256, toppos + v)
                    .PDFPAGE_Stroke()
                    .PDFPAGE_SetLineWidth(1)
                    .PDFPAGE_MoveTo(384, toppos)
                    .PDFPAGE_LineTo(384, toppos + v)
                    .PDFPAGE_Stroke()
                    toppos = toppos + v
                Next
                ' Closes the table with a bottom rule at the final position.
                .PDFPAGE_SetLineWidth(1)
                .PDFPAGE_MoveTo(42, toppos)
                If glob.printtype = 1 Then
                    .PDFPAGE_LineTo(384, toppos)
                Else
                    .PDFPAGE_LineTo(484, toppos)
                End If
                .PDFPAGE_Stroke()
            End If
            ' *************************************************************************
            ' ******* GRAPHS - if requested
            ' *************************************************************************
            If glob.g_gr Then
                ' The chart is read from chart.bmp in gapppos and needs 200 units of height. If it
                ' would pass 805, it goes on a new blank page starting at toppos 42.
                toppos = toppos + 10
                img = .AddImageFromFilename(glob.gapppos & "\chart.bmp", PDFCreatorPilot3Lib.TxImageCompressionType.Tx_JPEGCompression)
                If toppos + 200 > 805 Then
                    addpage(Nothing, pdf, fontname)
                End If
                ' The image is 500 by 200, but the frame is 180 high, from toppos to toppos + 180.
                .PDFPAGE_ShowImage(img, 43, toppos + 1, 500, 200, 0)
                .PDFPAGE_Rectangle(42, toppos, 42 + 510, (toppos + 200 - 20))
                .PDFPAGE_Stroke()
                ' After moving 210 down, the unit label is placed 120 above that point and the
                ' caption box up to 56 above it, both within the chart area. The two subtractions
                ' then take 15 back, so the next section starts 195 below the chart's top, 15
                ' under the frame.
                toppos = toppos + 200 + 10
                .PDFPAGE_SetActiveFont(fontname, True, False, False, False, 10, PDFCreatorPilot3Lib.TxFontCharset.Tx_DEFAULT_CHARSET)
                .PDFPAGE_UnicodeTextOut(70, toppos - 120, 70 + 20, glob.gunit)
                .PDFPAGE_UnicodeTextBox(102, toppos - 56, 102 + 440, toppos, getmsg(301), PDFCreatorPilot3Lib.TxHorJust.Tx_Center, PDFCreatorPilot3Lib.TxVertJust.Tx_TOP)
                toppos = toppos - 5
                toppos = toppos - 10
            End If
            ' *************************************************************************
            ' ******* COMMENTS - if requested
            ' ******* shows the results comments if any
            ' *************************************************************************
            If glob.g_com Then
                ' The box height is gettextheight's result, at least 16, plus 16 for the title
                ' line. If that would pass 805, a blank page is started first. Null comments draw
                ' nothing.
                If Not IsDBNull(r.Item("comments")) Then
                    v = gettextheight(r.Item("comments"), 510)
                    If v < 16 Then v = 16
                    If toppos + v + 16 > 805 Then
                        addpage(Nothing, pdf, fontname)
                    End If
                    .PDFPAGE_Rectangle(42, toppos, 552, toppos + v + 16)
                    .PDFPAGE_Stroke()
                    .PDFPAGE_SetGrayFill(0)
                    .PDFPAGE_SetRGBColorFill(1, 1, 1)
                    ' As with the patient box, a white strip 80 wide breaks the top border under
                    ' the bold title.
                    .PDFPAGE_Rectangle(257, toppos - 1, 257 + 80, toppos + 2)
                    .PDFPAGE_Fill()
                    .PDFPAGE_SetRGBColorFill(0, 0, 0)
                    .PDFPAGE_SetLineWidth(1)
                    .PDFPAGE_SetActiveFont(fontname, True, False, False, False, 10, PDFCreatorPilot3Lib.TxFontCharset.Tx_DEFAULT_CHARSET)
                    .PDFPAGE_UnicodeTextBox(267, toppos - 4, 267 + 60, toppos + 16, getmsg(328), PDFCreatorPilot3Lib.TxHorJust.Tx_Center, PDFCreatorPilot3Lib.TxVertJust.Tx_TOP)
                    .PDFPAGE_SetActiveFont(fontname, False, False, False, False, 10, PDFCreatorPilot3Lib.TxFontCharset.Tx_DEFAULT_CHARSET)
                    ' The text starts 16 below the box top, under the title; the last numeric
                    ' argument works out to v + 16.
                    .PDFPAGE_UnicodeTextOutBox(44, (toppos + 16), 10, 506, (toppos + 16 + v - toppos), r.Item("comments"))
                End If
            End If
            ' printpatientid is set only after EndDoc, so it names a patient whose report reached
            ' this point.
            .EndDoc()
        End With
        glob.printpatientid = patientid
        Return True
    End Function
    ''' <summary>
    ''' Estimates the height of wrapped text at 14 units per line. It measures the whole string on
    ''' one line in the font of Label1 on a new textsize instance, and divides that width by width *
    ''' 1.36 to get the wrapped line count. Adding 1 and truncating rounds that count up, and each
    ''' CRLF adds one more line. Example: a measured width of 1400 at width 510 gives 1400 / 693.6 =
    ''' 2.02 and Int(3.02) = 3; one CRLF then makes (3 + 1) * 14 = 56.
    ''' </summary>
    Public Function gettextheight(ByVal textin, ByVal width) As Integer
        Dim textsize As New textsize
        Dim g As System.Drawing.Graphics
        Dim l As Label
        l = textsize.Label1
        g = l.CreateGraphics()
        Dim z As New System.Drawing.SizeF
        z = g.MeasureString(textin, l.Font)
        ' glob.gscalex multiplies both the measured width and the target width, so it cancels out
        ' for any nonzero value.
        Dim height = z.Width * glob.gscalex
        height = height / ((width * 1.36) * glob.gscalex)              '1.36 factor added for hang indent
        height = Int(height + 1)
        ' Counts the hard line breaks, each of which adds a line to the estimate.
        Dim reg As New System.Text.RegularExpressions.Regex(vbCrLf)
        Dim returnh As Integer
        returnh = ((height + reg.Matches(textin).Count) * 14)
        ' The result is already computed, so nothing is read after the label, graphics and
        ' textsize instance are disposed.
        l.Dispose()
        g.Dispose()
        textsize.Dispose()
        Return returnh
    End Function
    ''' <summary>
    ''' Opens a new page and makes it current. It moves toppos back to 42, the top margin. With
    ''' "results" it draws the results table's header row again, with the first page's columns
    ''' and labels, and leaves toppos at 58. Any other value of whereat gives a blank page.
    ''' </summary>
    Public Sub addpage(ByVal whereat As String, ByVal pdf As PDFCreatorPilot3Lib.PDFDocument3, ByVal fontname As String)
        With pdf
            .NewPage()
            ' The new page is made current by its number, the page count, so later PDFPAGE calls
            ' draw on it.
            .SetCurrentPage(pdf.PageCount)
            pno = pno + 1
            toppos = 42
            ' This header repeats printresults' own header row: the same column lines, the same
            ' three labels and the same mode-dependent rule length. A change to one needs the same
            ' change to the other.
            If whereat = "results" Then
                .PDFPAGE_SetLineWidth(1)
                .PDFPAGE_MoveTo(42, toppos)
                If glob.printtype = 1 Then
                    .PDFPAGE_LineTo(384, toppos)
                Else
                    .PDFPAGE_LineTo(484, toppos)
                End If
                .PDFPAGE_Stroke()
                .PDFPAGE_SetLineWidth(1)
                .PDFPAGE_MoveTo(42, toppos)
                .PDFPAGE_LineTo(42, toppos + 16)
                .PDFPAGE_Stroke()
                .PDFPAGE_SetLineWidth(1)
                .PDFPAGE_MoveTo(92, toppos)
                .PDFPAGE_LineTo(92, toppos + 16)
                .PDFPAGE_Stroke()
                .PDFPAGE_SetLineWidth(1)
                .PDFPAGE_MoveTo(256, toppos)
                .PDFPAGE_LineTo(256, toppos + 16)
                .PDFPAGE_Stroke()
                .PDFPAGE_SetLineWidth(1)
                .PDFPAGE_MoveTo(384, toppos)
                .PDFPAGE_LineTo(384, toppos + 16)
                .PDFPAGE_Stroke()
                .PDFPAGE_SetActiveFont(fontname, True, False, False, False, 10, PDFCreatorPilot3Lib.TxFontCharset.Tx_DEFAULT_CHARSET)
                .PDFPAGE_UnicodeTextBox(44, toppos + 2, 92, toppos + 16, Replace(getmsg(296), ":", ""), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_TOP)
                .PDFPAGE_UnicodeTextBox(94, toppos + 2, 254, toppos + 16, Replace(getmsg(295), ":", ""), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_TOP)
                .PDFPAGE_UnicodeTextBox(258, toppos + 2, 382, toppos + 16, Replace(getmsg(316), ":", ""), PDFCreatorPilot3Lib.TxHorJust.Tx_Left, PDFCreatorPilot3Lib.TxVertJust.Tx_TOP)
                toppos = toppos + 16
            End If
        End With
    End Sub
End Module

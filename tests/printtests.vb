''' <summary>Print Results: the chart, the PDF report and the comment height.</summary>
Public Class printtests
    Inherits freshstart

    ''' <summary>
    ''' Each test gets its own shown front with the same seeded patient.
    ''' </summary>
    Private f As New front

    Public Sub New()
        f.Show()
        ' The comment "Feels well" is seeded so the report and gettextheight have text to measure.
        sql("INSERT INTO patients(firstname,surname,addr1,patientno,comments) VALUES ('Ann','Smith','1 High Street','P1','Feels well')")
        sql("INSERT INTO readings(patientid,readingdate,reading,gasid,unit) VALUES (1,'2026-12-01 09:30:00',12.5,1,'ppm'),(1,'2026-12-02 10:00:00',30,1,'ppm')")
        ' printtype 1 together with ggasid and gunit describes a report of gas 1 in ppm over Dec 1
        ' to Dec 2.
        printtype = 1
        gdatefrom = New Date(2026, 12, 1)
        gdateto = New Date(2026, 12, 2)
        ggasid = 1
        gunit = "ppm"
    End Sub

    Public Overrides Sub Dispose()
        f.Dispose()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' savechart answers 1 once the chart is saved and 2 when no reading falls in the range.
    ''' </summary>
    Private Function savechart() As Integer
        Return run(f, "savechart", 1)
    End Function

    ' What pdftotext or pdfimages -list prints of the report.
    Private Function pdf(ByVal tool As String, ByVal args As String) As String
        ' {0} in args is replaced by the report path. The output is read to the end before
        ' WaitForExit so that a full pipe cannot block the tool.
        Dim p As Process = Process.Start(New ProcessStartInfo(tool, String.Format(args, folder & "/rep_1.pdf")) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        pdf = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
    End Function

    <Fact>
    Public Sub report_holds_the_patient_each_reading_the_gas_and_the_chart()
        ' savechart leaves chart.bmp in the start folder, and the test copies it into folder,
        ' which gapppos points at, before printing.
        Assert.Equal(1, savechart())
        IO.File.Copy(IO.Path.Combine(Application.StartupPath, "chart.bmp"), folder & "/chart.bmp")
        Assert.True(printresults(1))
        ' gdoc is compared literally, backslash included, with the path printresults reports.
        Assert.Equal(folder & "\rep_1.pdf", gdoc)
        Dim text As String = pdf("pdftotext", "{0} -")
        Assert.Contains("Ann Smith", text)
        Assert.Contains("12.5 ppm", text)
        Assert.Contains("30 ppm", text)
        Assert.Contains("Carbon Monoxide (CO)", text)
        Assert.Contains("Feels well", text)
        ' The pdfimages listing contains "image" only on rows for embedded images, so its presence
        ' proves the chart was drawn.
        Assert.Contains("image", pdf("pdfimages", "-list {0}"))
    End Sub

    <Fact>
    Public Sub report_without_the_graph_has_no_image_and_a_table_past_one_page_repeats_its_header()
        ' A recursive CTE adds 60 more in-range readings, with values 1 to 60, enough to push the
        ' table onto a second page.
        sql("WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 60) INSERT INTO readings(patientid,readingdate,reading,gasid,unit) SELECT 1, '2026-12-01 10:00:00', i, 1, 'ppm' FROM n")
        ' g_gr set to False leaves out the graph. Finally restores True so the other tests keep
        ' the graph.
        g_gr = False
        Try
            Assert.True(printresults(1))
        Finally
            g_gr = True
        End Try
        Assert.Contains("Ann Smith", pdf("pdftotext", "{0} -"))
        Assert.DoesNotContain("image", pdf("pdfimages", "-list {0}"))
        ' Options -f 2 -l 2 extract page 2 only. There the repeated header must show Reading, and
        ' %COHb must not appear.
        Dim second As String = pdf("pdftotext", "-f 2 -l 2 {0} -")
        Assert.Contains("Reading", second)
        Assert.DoesNotContain("%COHb", second)
    End Sub

    <Fact>
    Public Sub report_by_dates_holds_its_readings_and_a_range_without_any_answers_false()
        g_gr = False
        Try
            printtype = 2
            ' printtype 2 takes the range from the arguments rather than from gdatefrom and
            ' gdateto.
            Assert.True(printresults(1, New Date(2026, 12, 1), New Date(2026, 12, 2)))
            Assert.Contains("30 ppm", pdf("pdftotext", "{0} -"))
            ' A range with no readings makes printresults answer False.
            Assert.False(printresults(1, New Date(2025, 1, 1), New Date(2025, 1, 2)))
        Finally
            g_gr = True
        End Try
    End Sub

    <Fact>
    Public Sub print_with_no_gas_listed_asks_for_one_and_stays_open()
        ' A fresh printout has no gas listed, so Button1 must refuse with one message and leave
        ' the form visible.
        Dim p As New printout
        p.Show()
        Assert.Equal({"You have not selected a gas"}, answering(DialogResult.OK, Sub() run(p, "Button1_Click", Nothing, EventArgs.Empty)))
        Assert.True(p.Visible)
        p.Dispose()
    End Sub

    <Fact>
    Public Sub savechart_answers_2_when_no_reading_is_in_range()
        gdatefrom = New Date(2025, 1, 1)
        gdateto = New Date(2025, 1, 2)
        Assert.Equal(2, savechart())
    End Sub

    <Fact>
    Public Sub a_comment_that_wraps_makes_the_comments_box_taller()
        ' "Feels well" fits on one 14-high line at width 510. Forty repeats of the sentence must
        ' wrap past two lines, that is, above 28.
        Assert.Equal(14, gettextheight("Feels well", 510))
        Assert.True(gettextheight(Replace(Space(40), " ", "Feels well today. "), 510) > 28)
    End Sub

    <Fact>
    Public Sub picking_the_logo_that_stands_beside_the_data_file_keeps_it()
        Using logo As New Bitmap(4, 4)
            logo.Save(folder & "/logo.jpg", Imaging.ImageFormat.Jpeg)
        End Using
        ' The bytes are kept so the test can check afterwards that the chosen logo was left
        ' unchanged.
        Dim before() As Byte = IO.File.ReadAllBytes(folder & "/logo.jpg")
        Dim p As New printout
        p.Show()
        answering(DialogResult.OK, Sub() run(p, "Button2_Click", Nothing, EventArgs.Empty),
                  Sub(dialog)
                      Dim all As List(Of Control) = controls(dialog)
                      Dim name As ComboBox = all.OfType(Of ComboBox).First(Function(c) c.Text = "")
                      ' Mono's dialog refuses any file while it shows a folder that is gone (its last
                      ' folder), so an empty folder is opened first by typing its name.
                      For Each typed As String In {IO.Directory.CreateDirectory(folder & "/empty").FullName, folder & "/logo.jpg"}
                          ' Typing a path and pressing Open first opens the empty folder, then
                          ' picks the logo.
                          name.Text = typed
                          all.OfType(Of Button).First(Function(c) c.Text = "Open").PerformClick()
                      Next
                  End Sub)
        p.Dispose()
        Assert.Equal(before, IO.File.ReadAllBytes(folder & "/logo.jpg"))
    End Sub

    <Fact>
    Public Sub print_results_for_a_patient_whose_readings_are_all_deleted_says_no_results()
        ' Every reading is soft-deleted, so the patient has rows in readings but none that can be
        ' printed.
        sql("UPDATE readings set deleted = -1")
        sql("UPDATE patients set dob = '1970-05-01'")
        run(f, "Button1_Click", Nothing, EventArgs.Empty)
        ' Button1 fills the list, and a click on row 0 loads Ann Smith.
        run(f, "custlist_CellClick", Nothing, New DataGridViewCellEventArgs(1, 0))
        Dim opened As Boolean = False
        ' Button6 must show only the message. Any other modal form sets opened and is closed so
        ' the test cannot hang.
        Dim shown As List(Of String) = answering(DialogResult.OK, Sub() run(f, "Button6_Click", Nothing, EventArgs.Empty),
                                                 Sub(dialog)
                                                     opened = True
                                                     dialog.Close()
                                                 End Sub)
        Assert.Contains("This patient has no results to be printed", shown)
        Assert.False(opened)
    End Sub
End Class

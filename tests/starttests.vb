''' <summary>Build, test and start: the first start, the data file and the conversions.</summary>
Public Class starttests
    Inherits freshstart

    <Fact>
    Public Sub first_start_writes_config_with_default_data_path_and_language_1()
        ' The first line of config.cfg holds the data file path and the second holds the language
        ' id, separated by CRLF.
        Dim lines() As String = Split(IO.File.ReadAllText(folder & "\config.cfg"), vbCrLf)
        Assert.Equal(folder & "\GasMoData.gmd", lines(0))
        Assert.Equal("1", lines(1))
        Assert.Equal(1, glanguageid)
        Assert.Equal("English", dlookup("language", "languages", "languageid = 1"))
    End Sub

    <Fact>
    Public Sub missing_data_file_is_refused()
        ' connectdata returns False rather than throwing when the file does not exist.
        Assert.False(connectdata(folder & "\missing.gmd"))
    End Sub

    <Fact>
    Public Sub checktab_reads_an_existing_table_and_refuses_a_missing_one()
        Assert.True(checktab("patients"))
        Assert.False(checktab("nosuchtable"))
    End Sub

    <Fact>
    Public Sub checkver_upgrades_a_version_1_file()
        ' Dropping the comments column and setting versionno to 1 makes the file look like an old
        ' one, so checkver has to run its upgrade.
        sql("ALTER TABLE patients DROP COLUMN comments")
        sql("UPDATE dataversion set versionno = 1")
        Dim shown = answering(DialogResult.OK, Sub() Assert.True(checkver()))
        Assert.Contains("A data update is required", shown(0))
        Assert.Equal("2", dlookup("versionno", "dataversion"))
        ' This UPDATE fails unless the upgrade added the comments column back, so it checks the
        ' schema and not just the version number.
        sql("UPDATE patients set comments = 'x'")
    End Sub

    <Fact>
    Public Sub jet_sql_dates_and_concatenation_run_through_dlookup_and_poplist()
        sql("INSERT INTO readings(patientid,readingdate,reading,gasid,unit) VALUES (1,'2026-12-01 09:30:00',12.5,1,'ppm')")
        sql("INSERT INTO readings(patientid,readingdate,reading,gasid,unit) VALUES (1,'2026-12-03 09:30:00',40,1,'ppm')")
        ' Jet date literals are written month first. Only the 1 December row lies between 12/01
        ' 00:00 and 12/02 23:59, so dlookup returns 12.5.
        Assert.Equal("12.5", dlookup("reading", "readings", "readingdate between #12/01/2026 00:00# and #12/02/2026 23:59#"))
        Dim grid As New DataGridView
        Dim f As New Form
        f.Controls.Add(grid)
        ' The & operator is Jet string concatenation. Only the 3 December row is later than 12/02,
        ' giving "40 ppm".
        Assert.True(poplist("SELECT reading & "" "" & [unit] from readings where readingdate > #12/02/2026 00:00#", grid))
        Assert.Equal("40 ppm", CType(grid.DataSource, DataTable).Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub language_menu_lists_each_language_then_add_edit_with_the_current_one_green_and_translates()
        Dim o As New outerwin
        Assert.True(o.poplangout())
        o.greenlang()
        Dim items = o.LanguageToolStripMenuItem.DropDownItems
        ' Only one language row exists, so the menu holds English followed by the Add/Edit item.
        Assert.Equal({"English", "&Add/Edit Language(s)"}, items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
        Assert.Equal(Color.Green, items(0).ForeColor)
        ' Relabelling text t12 shows that showlang sets the Exit menu item's caption from the
        ' translation table.
        sql("UPDATE translation set labeltext = 'Quit' where textfield = 't12'")
        answering(DialogResult.OK, Sub() o.showlang())
        Assert.Equal("Quit", o.ExitToolStripMenuItem.Text)
        o.Dispose()
    End Sub

    <Fact>
    Public Sub a_prepared_freeze_shows_its_snapshot_over_the_main_windows_controls()
        Dim o As outerwin = Global.Elvavik.My.MyProject.Forms.outerwin
        Dim before As List(Of Control) = controls(o)
        Dim freezer As New FormFreezer(o)
        freezer.showpic()
        ' Single fails if the freeze added no control or more than one. Child index 0 puts the
        ' snapshot at the top of the z-order.
        Assert.Equal(0, o.Controls.GetChildIndex(controls(o).Except(before).Single()))
        freezer.Dispose()
        ' Clearing the default instance gives later tests a new main window.
        Global.Elvavik.My.MyProject.Forms.outerwin = Nothing
    End Sub

    <Fact>
    Public Sub file_and_folder_of_a_path_split_on_either_separator()
        Assert.Equal("logo.jpg", getfname("/home/clinic/pictures/logo.jpg"))
        Assert.Equal("logo.jpg", getfname("C:\pictures\logo.jpg"))
        gdatapos = "/home/clinic/GasMoData.gmd"
        ' getdatapath keeps the trailing separator.
        Assert.Equal("/home/clinic/", getdatapath())
    End Sub

    <Fact>
    Public Sub cohb_and_ppm_convert_on_both_sides_of_the_split()
        ' 10 gives 2.2, a ratio of 0.22, while 100 gives 16.4, a ratio of 0.164. Different rules
        ' therefore apply below and above a split between the two inputs.
        Assert.Equal("2.2", getcohb(10))
        Assert.Equal("16.4", getcohb(100))
        ' Converting back gives 9 and 99 rather than 10 and 100, so these assertions fix the
        ' current rounding.
        Assert.Equal(9, getppm(22))
        Assert.Equal(99, getppm(164))
    End Sub
End Class

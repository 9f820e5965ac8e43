''' <summary>Tools menu: languages, health care professional information and available gases.</summary>
Public Class toolstests
    Inherits freshstart

    <Fact>
    Public Sub setlang_switches_language_writes_config_and_getmsg_falls_back_to_english()
        sql("INSERT INTO languages(languageid,[language],uni) VALUES (2,'Test',-1)")
        ' Only t143 gets a Test translation, so message 147 has nothing in Test to find.
        sql("INSERT INTO translation(languageid,textfield,labeltext) VALUES (2,'t143','Fehlende Daten')")
        setlang("Test")
        Assert.Equal(2, glanguageid)
        ' setlang also rewrites the language id on the second line of config.cfg.
        Assert.Equal("2", Split(IO.File.ReadAllText(folder & "\config.cfg"), vbCrLf)(1))
        Assert.Equal("Fehlende Daten", getmsg(143))
        ' With no Test row for 147, getmsg returns the English text.
        Assert.Equal("Are you sure?", getmsg(147))
    End Sub

    <Fact>
    Public Sub translate_saves_a_new_language_with_a_row_for_each_english_text()
        Dim t As New translate
        t.Show()
        t.languageid.SelectedIndex = 0
        t.languagetext.Text = "Test"
        t.translation.Rows(0).Cells(4).Value = "Erste"
        ' run calls the form's handler by name, and the save confirmation is answered Yes.
        answering(DialogResult.Yes, Sub() run(t, "save_Click", Nothing, EventArgs.Empty))
        t.Dispose()
        Dim id As String = dlookup("languageid", "languages", "[language] = 'Test'")
        ' The new language must get exactly as many translation rows as English has.
        Assert.Equal(dcount("textfield", "translation", "languageid = 1"), dcount("textfield", "translation", "languageid = " & id))
        ' Only the edited cell holds 'Erste'. dcount's result is compared as a Double.
        Assert.Equal(1.0, dcount("labeltext", "translation", "languageid = " & id & " and labeltext = 'Erste'"))
    End Sub

    <Fact>
    Public Sub siteinfo_saves_then_loads_the_single_row()
        ' Saving twice checks that the second save replaces the first.
        For Each surgery As String In {"Old Surgery", "New Surgery"}
            Dim s As New siteinfo
            s.Show()
            s.surgery.Text = surgery
            s.telno.Text = "01234 567890"
            run(s, "savebut_Click", Nothing, EventArgs.Empty)
            s.Dispose()
        Next
        Dim again As New siteinfo
        again.Show()
        Assert.Equal("New Surgery", again.surgery.Text)
        Assert.Equal("01234 567890", again.telno.Text)
        again.Dispose()
        ' Only one siteinfo row remains, so the second save updated the row instead of inserting
        ' another.
        Assert.Equal(1.0, dcount("id", "siteinfo", Nothing))
    End Sub

    <Fact>
    Public Sub addgas_is_translated_refuses_a_duplicate_and_its_delete_flags_the_row()
        sql("UPDATE translation set labeltext = 'Gas name:' where textfield = 't33'")
        Dim g As New addgas
        answering(DialogResult.OK, Sub() g.Show())
        Assert.Equal("Gas name:", g.Label1.Text)
        g.gasname.Text = "Hydrogen (H2)"
        run(g, "savebut_Click", Nothing, EventArgs.Empty)
        ' A count of exactly 1 holds whether the name was new or already present, so a duplicate
        ' insert would fail the test.
        Assert.Equal(1.0, dcount("gasid", "gas", "gasname = 'Hydrogen (H2)'"))
        answering(DialogResult.Yes, Sub() g.curgas.SelectedIndex = 1)
        g.Dispose()
        Assert.Equal("-1", dlookup("deleted", "gas", "gasname = 'Hydrogen (H2)'"))
    End Sub
End Class

''' <summary>Manage Tests screen: front's own handlers against the data file.</summary>
Public Class fronttests
    Inherits freshstart

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own form and its own data
    ''' folder.
    ''' </summary>
    Private f As New front

    Public Sub New()
        ' Showing the form raises its Load event before any test touches its controls.
        f.Show()
    End Sub

    ''' <summary>
    ''' The form is disposed before the base class closes the connection and deletes the folder.
    ''' </summary>
    Public Overrides Sub Dispose()
        f.Dispose()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Reads front's private patientid field through reflection. After a save it holds the id of
    ''' the saved row, which the tests below use in their lookups.
    ''' </summary>
    Private Function patientid() As Long
        Return GetType(front).GetField("patientid", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    Private Sub fillpatient(ByVal first As String, ByVal last As String)
        f.firstname.Text = first
        f.surname.Text = last
        f.addr1.Text = "1 High Street"
        ' A birth date in 1970 passes the rule that the birth date must be before today.
        f.dob.Value = New Date(1970, 5, 1)
    End Sub

    ''' <summary>Saves a reading of the first gas, on Other Details, for a new patient Ann Smith.</summary>
    Private Sub addreading(ByVal value As String, ByVal unit As String)
        fillpatient("Ann", "Smith")
        f.TabControl1.SelectedIndex = 1
        ' Selects the first gas. The last entry of this list opens the add-gas dialog instead.
        f.gasid.SelectedIndex = 1
        f.reading.Text = value
        f.unit.Text = unit
        ' Button7 saves the reading. It also saves a patient that is not yet stored, because
        ' patientid is nonzero afterwards.
        run(f, "Button7_Click", Nothing, EventArgs.Empty)
    End Sub

    Private Function listed() As List(Of String)
        Dim names As New List(Of String)
        For Each r As DataGridViewRow In f.custlist.Rows
            ' Column 2 of custlist holds the surname.
            names.Add(r.Cells(2).Value)
        Next
        Return names
    End Function

    <Fact>
    Public Sub filter_by_part_of_surname_and_by_patient_number_never_lists_deleted()
        sql("INSERT INTO patients(firstname,surname,addr1,patientno) VALUES ('Ann','Smithers','a','P1'),('Bob','Jones','b','P2'),('Cat','Smith','c','P3')")
        ' Cat Smith is soft-deleted with -1. A "mith" filter matches both Smithers and Smith, so
        ' only the deleted flag can keep Smith off the list.
        sql("UPDATE patients set deleted = -1 where surname = 'Smith'")
        f.filter_surname.Text = "mith"
        run(f, "Button1_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"Smithers"}, listed())
        f.filter_surname.Text = ""
        ' The surname filter is cleared first so that only the patient number selects Jones.
        f.filter_patientno.Text = "P2"
        run(f, "Button1_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"Jones"}, listed())
    End Sub

    <Fact>
    Public Sub save_inserts_a_new_patient_then_updates_it()
        fillpatient("Ann", "Smith")
        ' The first save inserts the row and sets patientid. The second save, with no argument,
        ' must update that same row, so the count stays at 1.
        Assert.True(f.saveit(1))
        Dim id As Long = patientid()
        Assert.Equal("Smith", dlookup("surname", "patients", "patientid = " & id))
        ' The date is compared through yyyy-MM-dd so the check does not depend on how the date is
        ' stored or on the culture.
        Assert.Equal("1970-05-01", Format(CDate(dlookup("dob", "patients", "patientid = " & id)), "yyyy-MM-dd"))
        f.surname.Text = "Smyth"
        Assert.True(f.saveit())
        ' dcount returns a Double, hence 1.0.
        Assert.Equal(1.0, dcount("patientid", "patients", Nothing))
        Assert.Equal("Smyth", dlookup("surname", "patients", "patientid = " & id))
    End Sub

    <Fact>
    Public Sub save_refuses_no_name_no_address_and_a_birth_date_not_before_today()
        ' Each refusal shows exactly one message box, which is answered OK. The three texts must
        ' arrive in this order and nothing may be saved.
        Dim shown = answering(DialogResult.OK, Sub()
                                                   fillpatient("", "")
                                                   Assert.False(f.saveit())
                                                   fillpatient("Ann", "Smith")
                                                   f.addr1.Text = ""
                                                   Assert.False(f.saveit())
                                                   fillpatient("Ann", "Smith")
                                                   ' Now is today, not before it, so it is refused.
                                                   f.dob.Value = Now
                                                   Assert.False(f.saveit())
                                               End Sub)
        Assert.Equal({"You must enter either a first name or a surname", "You must enter an address", "Date of birth must be before today"}, shown)
        Assert.Equal(0.0, dcount("patientid", "patients", Nothing))
    End Sub

    <Fact>
    Public Sub delete_marks_the_patient_and_drops_it_from_the_list()
        fillpatient("Ann", "Smith")
        f.saveit(1)
        answering(DialogResult.Yes, Sub() run(f, "Button4_Click", Nothing, EventArgs.Empty))
        ' Deletion only sets deleted to -1, so the row is still found.
        Assert.Equal("-1", dlookup("deleted", "patients", Nothing))
        Assert.Empty(listed())
    End Sub

    <Fact>
    Public Sub a_reading_for_a_new_patient_saves_the_patient_the_reading_and_the_new_unit_then_deletes()
        ' mg/L is not yet in units, so saving the reading must also add it there.
        addreading("12.5", "mg/L")
        Assert.NotEqual(0, patientid())
        Assert.Equal("12.5", dlookup("reading", "readings", "patientid = " & patientid() & " and unit = 'mg/L'"))
        Assert.Equal("mg/L", dlookup("unit", "units", "unit = 'mg/L'"))
        f.filter_gas.SelectedIndex = 1
        ' Setting filter_gas loads the readings grid, where column 3 joins the value and unit with
        ' a space.
        Assert.Equal("12.5 mg/L", f.readings.Rows(0).Cells(3).Value)
        ' A click on column 1 of a reading asks for confirmation, and Yes soft-deletes the
        ' reading.
        answering(DialogResult.Yes, Sub() run(f, "readings_CellClick", Nothing, New DataGridViewCellEventArgs(1, 0)))
        Assert.Equal("-1", dlookup("deleted", "readings", Nothing))
    End Sub

    <Fact>
    Public Sub a_gas_added_from_the_list_comes_back_selected()
        ' Picking the last entry opens the addgas dialog. The callback names the gas, saves it and
        ' closes the dialog, after which the new gas must be the selected item.
        answering(DialogResult.OK, Sub() f.gasid.SelectedIndex = f.gasid.Items.Count - 1,
                  Sub(dialog)
                      Dim d As addgas = dialog
                      d.gasname.Text = "Nitric Oxide"
                      run(d, "savebut_Click", Nothing, EventArgs.Empty)
                      d.Close()
                  End Sub)
        Assert.Equal("Nitric Oxide", CType(f.gasid.SelectedItem, ValueDescriptionPair).Description)
        f.gasid.SelectedIndex = 1
        ' Closing the dialog without saving leaves the last entry selected, and its Value is "-1".
        answering(DialogResult.OK, Sub() f.gasid.SelectedIndex = f.gasid.Items.Count - 1, Sub(dialog) dialog.Close())
        Assert.Equal("-1", CType(f.gasid.SelectedItem, ValueDescriptionPair).Value)
    End Sub

    Private Function isdirty() As Boolean
        Return GetType(front).GetField("isdirty", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    <Fact>
    Public Sub editing_a_field_marks_the_patient_unsaved_also_after_a_reading_is_saved()
        f.postcode.Text = "AB1 2CD"
        Assert.True(isdirty())
        addreading("40", "ppm")
        ' Saving a reading saves the patient and clears the unsaved flag. The next edit must set
        ' it again, so the change handlers must still be active after a save.
        Assert.False(isdirty())
        f.addr5.Text = "Town"
        Assert.True(isdirty())
    End Sub

    <Fact>
    Public Sub the_patient_list_follows_the_window_wider_and_narrower_again()
        Dim narrow As Integer = f.Width
        ' Widening and then narrowing again checks that the columns shrink back and do not keep
        ' their wide sizes.
        f.Width = 1200
        f.Width = narrow
        ' The widths are 28% and 38% of the grid. A 500-pixel grid, for example, gives 140 and
        ' 190, with CInt rounding.
        Assert.Equal(CInt(0.28 * f.custlist.Width), f.custlist.Columns(1).Width)
        Assert.Equal(CInt(0.38 * f.custlist.Width), f.custlist.Columns(3).Width)
    End Sub
End Class

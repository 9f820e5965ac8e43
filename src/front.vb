''' <summary>
''' Lets a user find patients, edit their details, record gas readings for them, and print or export
''' their results. Searching fills custlist from the patients table. Clicking a row loads that
''' patient through showpatient, which fills the filter_gas combo; a change there fills the readings
''' grid through poptests2. While code fills fields, ignoreme is 1, so the shared change handler
''' does not set isdirty; a dirty form asks to save before it switches patient or closes. patientid
''' is the current patient, or 0 for a new one, and saving, adding readings, deleting, printing and
''' exporting all read it. Labels and grid headers are translated from the translation table for
''' glanguageid.
''' </summary>
Public Class front

    ''' <summary>
    ''' Set to True only by firstname_TextChanged, when ignoreme is not 1. Cleared by clearit
    ''' (except mode 3) and by a successful saveit. autoclose, Button5_Click and custlist_CellClick
    ''' check it to decide whether to offer a save.
    ''' </summary>
    Dim isdirty As Boolean = False
    ''' <summary>
    ''' A flag, not a counter: any method that sets it to 1 puts it back to 0 on each of its exits.
    ''' So a nested call such as poplang inside front_Load ends the suppression for its caller too.
    ''' </summary>
    Dim ignoreme As Integer = 0
    ''' <summary>
    ''' Key of the patient shown in the edit fields. It is 0 when none is loaded, so saveit inserts
    ''' instead of updating. It is set from hidden column 0 of custlist, from dmax after saveit(1),
    ''' and reset to 0 by clearit(2).
    ''' </summary>
    Dim patientid As Long

    Private Sub front_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The help file is looked up in the folder held in gapppos, and the whole form opens help
        ' keyword 2.
        HelpProvider1.HelpNamespace = gapppos & "\BreathGAS.chm"

        ' set help Index to the form
        HelpProvider1.SetHelpKeyword(Me, 2)

        ' The list, combos and translation below all change controls, and none of that should
        ' count as a user edit.
        ignoreme = 1

        ' The query's four columns become grid columns 0 to 3, which resetlist hides, sizes and
        ' retitles. resetlist only runs when poplist reports success.
        If poplist("SELECT patientid,firstname,surname,addr1 from patients where deleted = 0 order by surname", custlist) Then
            resetlist()
        End If

        ' Button7_Click and gasid_SelectedIndexChanged both test SelectedIndex > 0, so index 0 of
        ' this combo counts as no gas chosen.
        popcombofunc("SELECT gasid, gasname from gas where deleted = 0 order by gasname", gasid, "gas")
        popcombofunc("SELECT [unit] from units order by [unit]", unit, "units")

        ' The reading date and time default to now; readtimer keeps the time current until a
        ' reading is typed.
        readdate.Text = Format(Now(), "short date")
        readtime.Text = Format(Now(), "short time")

        poplang()

        ' This hides the print button only at load; showpatient makes Button6 visible again when a
        ' patient is loaded.
        If gappinuse = 2 Then
            Button6.Visible = False
        End If

        ignoreme = 0

        ' Timer1 acts once: its Tick handler turns the timer off after the first tick.
        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Owner-draws each tab header. A white fill goes over the tab strip area, then the tab gets
    ''' its own grey or white rectangle and a centred caption, rotated when the tabs sit on the left
    ''' or right.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem

        'reset the tab strip for our ownerdraw pieces
        Dim tabStripRect As _
            New Rectangle( _
                TabControl1.ClientRectangle.X, _
                TabControl1.ClientRectangle.Y, _
                TabControl1.ClientRectangle.Width, _
                TabControl1.ClientRectangle.Height)

        ' The path holds the client rectangle plus every tab rectangle. With the path's default
        ' alternate fill mode, areas inside both the client rectangle and a tab rectangle are left
        ' out of the white fill. Each tab is painted by its own FillRectangle below, once per
        ' DrawItem call.
        Dim mainPath As New Drawing2D.GraphicsPath
        mainPath.AddRectangle(tabStripRect)

        'Add the rectangle of every tab to the main path
        For i As Integer = 0 To TabControl1.TabCount - 1
            mainPath.AddRectangle(Me.TabControl1.GetTabRect(i))
        Next

        'Now we can fill the path to make the control nice and flat,
        'eliminating the ugly Win32 misalignments
        e.Graphics.FillPath(Brushes.White, mainPath)

        'This code will create our tab for each tabPage
        Dim currentTabPage As TabPage = TabControl1.TabPages.Item(e.Index)
        ' e.Index picks the one tab this event draws; the other tabs arrive in their own DrawItem
        ' calls.
        Dim tabRect As Rectangle = Me.TabControl1.GetTabRect(e.Index)

        Dim fillbrush As New SolidBrush(Color.LightGray)
        Dim textbrush As New SolidBrush(Color.Black)
        Dim stringF As New StringFormat

        stringF.Alignment = StringAlignment.Center
        stringF.LineAlignment = StringAlignment.Center

        'create the fill for the tabs
        If CBool(e.State And Windows.Forms.DrawItemState.Selected) Then
            fillbrush.Color = Color.White
            textbrush.Color = Color.Black
            tabRect.Inflate(1, 1)
        End If

        'create the tabs
        If TabControl1.Alignment = TabAlignment.Left Or TabControl1.Alignment = TabAlignment.Right Then
            Dim _Angle As Single = 90
            If TabControl1.Alignment = TabAlignment.Left Then _Angle = 270
            Dim pt As New PointF(tabRect.Left + tabRect.Width \ 2, tabRect.Top + tabRect.Height \ 2)
            e.Graphics.TranslateTransform(pt.X, pt.Y)
            e.Graphics.RotateTransform(_Angle)
            tabRect = New Rectangle(-tabRect.Height \ 2, -tabRect.Width \ 2, tabRect.Height, tabRect.Width)
        End If

        e.Graphics.FillRectangle(fillbrush, tabRect)
        e.Graphics.DrawString(currentTabPage.Text, e.Font, textbrush, tabRect, stringF)
        ' Without this reset, the rotation would carry over to later drawing on the same Graphics.
        e.Graphics.ResetTransform()

        ' The brushes, path and format are created on every draw, so they are disposed here each
        ' time.
        fillbrush.Dispose()
        textbrush.Dispose()
        mainPath.Dispose()
        stringF.Dispose()

    End Sub

    ''' <summary>
    ''' Reads every translation row for this form and the current glanguageid and writes labeltext
    ''' into the Text of the named controls. Then it retitles custlist, sets Label10 and moves
    ''' Label17 and readdate to suit the new text widths.
    ''' </summary>
    Public Sub poplang()

        Dim t As DataTable = New DataTable()
        Dim ds As DataSet = New DataSet()
        Dim adapter As New OleDb.OleDbDataAdapter()

        ' Sorting by the parent columns groups the rows by container. glanguageid is joined into
        ' the SQL as a number.
        Dim cmd As New OleDb.OleDbCommand("select [labelname],[labeltext],[parent1],[parent2],[parent3],[parent4] from [translation] where [languageid] = " & glanguageid & " and formname = 'front' order by [parent1],[parent2],[parent3],[labelname]", dbconn)
        Dim thisrow As DataRow

        Dim hold As Object

        ignoreme = 1

        cmd.CommandType = CommandType.Text
        adapter.SelectCommand = cmd

        ' On a database error it shows message 128 with caption 149, or English text with the raw
        ' error if either is empty. It then frees the objects, restores ignoreme and returns with
        ' nothing translated.
        Try
            adapter.Fill(ds)
        Catch exp As OleDb.OleDbException
            If (getmsg(128) <> "" And getmsg(149) <> "") Then
                MsgBox(getmsg(128), MsgBoxStyle.Exclamation, getmsg(149))
            Else
                MsgBox("An error occured translating the form, the raw error message follows:" & vbCrLf & vbCrLf & exp.Message, MsgBoxStyle.Exclamation, "Error")
            End If
            ds.Dispose()
            ds = Nothing
            t.Dispose()
            t = Nothing
            cmd.Dispose()
            cmd = Nothing
            adapter.Dispose()
            adapter = Nothing
            ignoreme = 0
            Exit Sub
        End Try

        t = ds.Tables(0)

        ' parent1 to parent4 name a chain of containers from the form down; labelname is the
        ' control inside the last non-null parent. With parent1 = A, parent2 = B and the rest
        ' null, the target is Me.Controls(A).Controls(B).Controls(labelname). Once a parent is
        ' null, the later parents are ignored.
        For Each thisrow In t.Rows
            ' A name with no matching control makes the string indexer return Nothing, and the
            ' late-bound .text then throws. The empty Catch skips that row, so one bad row does
            ' not stop the others.
            Try
                If Not IsDBNull(thisrow("parent1")) Then
                    With Me.Controls.Item("" & thisrow("parent1") & "")
                        If Not IsDBNull(thisrow("parent2")) Then
                            With .Controls("" & thisrow("parent2") & "")
                                If Not IsDBNull(thisrow("parent3")) Then
                                    With .Controls("" & thisrow("parent3") & "")
                                        If Not IsDBNull(thisrow("parent4")) Then
                                            With .Controls("" & thisrow("parent4") & "")
                                                .Controls("" & thisrow("labelname") & "").text = thisrow("labeltext")
                                            End With
                                        Else
                                            .Controls("" & thisrow("labelname") & "").text = thisrow("labeltext")
                                        End If
                                    End With
                                Else
                                    .Controls("" & thisrow("labelname") & "").text = thisrow("labeltext")
                                End If
                            End With
                        Else
                            .Controls("" & thisrow("labelname") & "").text = thisrow("labeltext")
                        End If
                    End With
                Else
                    Me.Controls.Item("" & thisrow("labelname") & "").text = thisrow("labeltext")
                End If
            Catch ex As Exception

            End Try
        Next

        ds.Dispose()
        ds = Nothing
        t.Dispose()
        t = Nothing
        cmd.Dispose()
        cmd = Nothing
        adapter.Dispose()
        adapter = Nothing

        ' filter_patientno is moved after translation so it stays 6 px right of Label15's right
        ' edge.
        filter_patientno.Left = Label15.Right + 6

        ' Headers 1 to 3 come from the texts of label5, label4 and label6 with colons removed and
        ' trimmed, so "Surname:" becomes "Surname". English headers are used when glanguageid is 0
        ' or the lookup is empty. The check on Columns.Count skips this while the grid has no
        ' bound columns yet.
        If custlist.Columns.Count > 0 Then
            With custlist.Columns(1)
                If glanguageid > 0 Then
                    hold = dlookup("labeltext", "translation", "formname = 'front' and labelname = 'label5' and languageid = " & glanguageid)
                    If Not hold = "" Then
                        .HeaderText = Trim(Replace(hold, ":", ""))
                    Else
                        .HeaderText = "First Name"
                    End If
                Else
                    .HeaderText = "First Name"
                End If
            End With

            With custlist.Columns(2)
                If glanguageid > 0 Then
                    hold = dlookup("labeltext", "translation", "formname = 'front' and labelname = 'label4' and languageid = " & glanguageid)
                    If Not hold = "" Then
                        .HeaderText = Trim(Replace(hold, ":", ""))
                    Else
                        .HeaderText = "Surname"
                    End If
                Else
                    .HeaderText = "Surname"
                End If
            End With

            With custlist.Columns(3)
                If glanguageid > 0 Then
                    hold = dlookup("labeltext", "translation", "formname = 'front' and labelname = 'label6' and languageid = " & glanguageid)
                    If Not hold = "" Then
                        .HeaderText = Trim(Replace(hold, ":", ""))
                    Else
                        .HeaderText = "Address"
                    End If
                Else
                    .HeaderText = "Address"
                End If
            End With
        End If

        ' Message 315 is the same text resettests uses for the Gas column header of the readings
        ' grid.
        Label10.Text = getmsg(315)

        ' A Label17 wider than 67 px would overlap, so readdate moves to unit's left edge and
        ' Label17 sits 6 px before it. Otherwise Label17 goes to x = 5 and readdate lines up with
        ' reading. front_SizeChanged repeats this rule.
        If Label17.Width > 67 Then
            readdate.Left = unit.Left
            Label17.Left = readdate.Left - Label17.Width - 6

        Else
            Label17.Left = 5
            readdate.Left = reading.Left
        End If

        ignoreme = 0

    End Sub

    ''' <summary>
    ''' Clears the row selection, hides the id column and sets column sizes and translated headers.
    ''' It assumes at least four columns, so callers only run it after poplist succeeds or when
    ''' Columns.Count &gt; 0.
    ''' </summary>
    Public Sub resetlist()
        Dim i As Long
        ' The deselect is repeated in front_Paint through updateflag = 10, set at the end of this
        ' method.
        For i = 0 To custlist.Rows.Count - 1
            custlist.Rows(i).Selected = False
        Next
        custlist.AllowUserToAddRows = False
        custlist.Columns(0).Visible = False
        ' Sizing only happens at 663 * gscalex px or wider. With gscalex 1 and a width of 800, the
        ' columns get 224, 224 and 304 px, with minimums of 160, 224 and 160. Below that width,
        ' sizes and headers are left as they were.
        If custlist.Width >= (663 * gscalex) Then
            With custlist.Columns(1)
                .MinimumWidth = 0.2 * custlist.Width
                .Width = 0.28 * custlist.Width
                .ReadOnly = True
                If glanguageid > 0 Then
                    Dim mytext = dlookup("labeltext", "translation", "formname = 'front' and labelname = 'label5' and languageid = " & glanguageid)

                    If Not mytext = "" Then
                        .HeaderText = Trim(Replace(mytext, ":", ""))
                    Else
                        .HeaderText = "First Name"
                    End If
                Else
                    .HeaderText = "First Name"
                End If
            End With

            With custlist.Columns(2)
                .MinimumWidth = 0.28 * custlist.Width
                .Width = 0.28 * custlist.Width
                .ReadOnly = True
                If glanguageid > 0 Then
                    Dim mytext = dlookup("labeltext", "translation", "formname = 'front' and labelname = 'label4' and languageid = " & glanguageid)

                    If Not mytext = "" Then
                        .HeaderText = Trim(Replace(mytext, ":", ""))
                    Else
                        .HeaderText = "Surname"
                    End If
                Else
                    .HeaderText = "Surname"
                End If
            End With

            With custlist.Columns(3)
                .MinimumWidth = 0.2 * custlist.Width
                .Width = 0.38 * custlist.Width
                .ReadOnly = True
                If glanguageid > 0 Then
                    Dim mytext = dlookup("labeltext", "translation", "formname = 'front' and labelname = 'label6' and languageid = " & glanguageid)

                    If Not mytext = "" Then
                        .HeaderText = Trim(Replace(mytext, ":", ""))
                    Else
                        .HeaderText = "Address"
                    End If
                Else
                    .HeaderText = "Address"
                End If
            End With
        End If

        ' Asks the next Paint of the form to clear custlist's selection once more.
        updateflag = 10

    End Sub

    ''' <summary>
    ''' Closes the form through outerwin.hidefront. When there are unsaved edits it asks first: No
    ''' hides without saving, and Yes hides only if saveit succeeds. It returns True when the form
    ''' was hidden and False when saving failed, so the caller can keep the form open.
    ''' </summary>
    Public Function autoclose() As Boolean

        Dim mymsg As Object, mycaption As Object

        If isdirty Then
            mymsg = getmsg(129)
            mycaption = getmsg(171)

            ' The translated texts 129 and 171 are used only when both are non-empty; otherwise
            ' both fall back to English.
            If mymsg = "" Or mycaption = "" Then
                mymsg = "Do you want to save the changes to the current patient?"
                mycaption = "Save Changes?"
            End If
            ' Critical (16) Or Question (32) gives 48, the same value as Exclamation, so that is
            ' the icon the box shows.
            If MsgBox(mymsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, mycaption) = MsgBoxResult.No Then
                outerwin.hidefront()
                Return True
            Else
                If saveit() Then
                    outerwin.hidefront()
                    Return True
                Else
                    Return False
                End If
            End If
        Else
            outerwin.hidefront()
            Return True
        End If

    End Function

    ''' <summary>
    ''' Runs once after load: the call is made and the timer then turns itself off.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Not IsNothing(ff) Then
            ff.Unfreeze(False)
        End If
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Same close logic as autoclose, without a return value. A failed save leaves the form open
    ''' with its edits.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim mymsg As Object, mycaption As Object

        If isdirty Then
            mymsg = getmsg(129)
            mycaption = getmsg(171)

            If mymsg = "" Or mycaption = "" Then
                mymsg = "Do you want to save the changes to the current patient?"
                mycaption = "Save Changes?"
            End If
            If MsgBox(mymsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, mycaption) = MsgBoxResult.No Then
                outerwin.hidefront()
            Else
                If saveit() Then
                    outerwin.hidefront()
                Else
                    Exit Sub
                End If
            End If
        Else
            outerwin.hidefront()
        End If

    End Sub

    ''' <summary>
    ''' Acts on a request left in updateflag: 10 deselects custlist rows and 11 deselects readings
    ''' rows. It then resets the flag to 0, so each request is handled on one paint only.
    ''' </summary>
    Private Sub front_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Dim i As Long

        If updateflag = 10 Then

            For i = 0 To custlist.Rows.Count - 1
                custlist.Rows(i).Selected = False
            Next
        ElseIf updateflag = 11 Then
            For i = 0 To readings.Rows.Count - 1
                readings.Rows(i).Selected = False
            Next
        End If
        updateflag = 0

    End Sub

    ''' <summary>
    ''' Lays the form out again for its new size. Widths follow the form width with scaled 12 px
    ''' margins. Group heights scale by the ratio of the form height to 526 * gscalex.
    ''' </summary>
    Private Sub front_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Dim myfactor As Object

        GroupBox1.Width = Me.Width - (12 * 2 * gscalex)
        ' With gscalex 1 and a form 789 px high, myfactor is 1.5, so GroupBox1 becomes 297 px and
        ' GroupBox2 360 px high.
        myfactor = (Me.Height / (526 * gscalex))
        GroupBox1.Height = (198 * gscalex) * myfactor

        ' These margins (12 and 52 px) are not multiplied by gscalex.
        custlist.Width = GroupBox1.Width - 12
        custlist.Height = GroupBox1.Height - 52

        GroupBox2.Top = GroupBox1.Bottom + (6 * gscalex)
        GroupBox2.Width = Me.Width - (12 * 2 * gscalex)
        GroupBox2.Height = (240 * gscalex) * myfactor

        ' resetlist indexes columns 0 to 3, so it is skipped before the grid has been bound.
        If custlist.Columns.Count > 0 Then
            resetlist()
        End If

        TabControl1.Width = GroupBox2.Width - (12 * gscalex)
        TabControl1.Height = GroupBox2.Height - (50 * gscalex)


        firstname.Width = 218 * gscalex
        surname.Width = 218 * gscalex

        ' Label6 starts 12 * gscalex px before firstname's right edge, and the address boxes start
        ' 6 * gscalex px after Label6. This gives a second column beside the name fields.
        Label6.Left = firstname.Right - (12 * gscalex)
        Label7.Left = Label6.Left

        addr1.Left = Label6.Right + (6 * gscalex)
        addr1.Width = 218 * gscalex

        addr2.Left = addr1.Left
        addr2.Width = 218 * gscalex
        addr3.Left = addr1.Left
        addr3.Width = 218 * gscalex
        addr4.Left = addr1.Left
        addr4.Width = 218 * gscalex
        addr5.Left = addr1.Left
        addr5.Width = 218 * gscalex


        postcode.Width = 104 * gscalex
        postcode.Left = addr5.Left

        Button5.Top = GroupBox2.Bottom + (6 * gscalex)
        ' Centres Button5 across the form, just below GroupBox2.
        Button5.Left = (Me.Width / 2) - (Button5.Width / 2)

        filter_surname.Width = 156 * gscalex
        Label15.Left = filter_surname.Left + filter_surname.Width + 4

        filter_patientno.Left = Label15.Right + 6
        filter_patientno.Width = 85 * gscalex
        Button1.Left = custlist.Right - Button1.Width

        ' The button row inside GroupBox2 is laid out from the right: Button2 sits 6 px from the
        ' edge and Button3 12 px to its left. Button4's offset uses Button6.Width. Buttons 2, 4, 6
        ' and 8 all take Button3's top.
        Button3.Top = GroupBox2.Height - (Button1.Height + (12 * gscalex))
        Button2.Left = GroupBox2.Width - (Button2.Width + (6 * gscalex))
        Button3.Left = Button2.Left - Button3.Width - (12 * gscalex)
        Button4.Left = Button3.Left - Button6.Width - (12 * gscalex)
        Button2.Top = Button3.Top
        Button6.Top = Button3.Top
        Button4.Top = Button3.Top

        Button8.Top = Button6.Top

        ' The tab pages are made 26 px smaller than the control, and the grid and comments box
        ' inside follow them.
        TabPage2.Height = TabControl1.Height - 26
        TabPage3.Height = TabControl1.Height - 26

        TabPage3.Width = TabControl1.Width - 26


        GroupBox3.Height = TabPage2.Height - 12
        readings.Height = GroupBox3.Height - 52
        comments.Height = TabPage3.Height - 14
        comments.Width = TabPage3.Width - 14

        ' Same Label17 and readdate placement rule as at the end of poplang.
        If Label17.Width > 67 Then
            readdate.Left = unit.Left
            Label17.Left = readdate.Left - Label17.Width - 6
        Else
            Label17.Left = 5
            readdate.Left = reading.Left
        End If

    End Sub

    ''' <summary>
    ''' After a successful save the form goes back to a blank new patient and the list reloads. A
    ''' failed save keeps the edits.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If saveit() Then
            clearit(2)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the patient list from the two filter boxes. argcount and mycriteria are cleared
    ''' first, and AddToAny and AddToexact work on them; the conditions they leave in mycriteria
    ''' form the WHERE clause.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        argcount = 0
        mycriteria = ""

        Dim mysql As String = "SELECT patientid,firstname,surname,addr1 from patients where "

        AddToAny(filter_surname.Text, "surname")
        AddToexact(filter_patientno.Text, "patientno")

        ' deleted = 0 is always added. With both filters empty the query is "... where deleted = 0
        ' order by surname".
        If mycriteria = "" Then
            mycriteria = " deleted = 0"
        Else
            mycriteria = mycriteria & " and deleted = 0"
        End If

        mysql = mysql & mycriteria & " order by surname"

        If poplist(mysql, custlist) Then
            resetlist()
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        clearit(2)
    End Sub

    ''' <summary>
    ''' whatdoin 2 resets the whole form, including patientid, the list and the action buttons. 3
    ''' only resets the reading entry fields and returns. Any other value, such as the 1 from
    ''' custlist_CellClick, clears the patient and reading fields but keeps patientid and the list.
    ''' </summary>
    Private Sub clearit(ByVal whatdoin)

        ignoreme = 1

        If whatdoin = 2 Then
            patientid = 0

            filter_surname.Text = ""

            If poplist("SELECT patientid,firstname,surname,addr1 from patients where deleted = 0 order by surname", custlist) Then
                resetlist()
            End If

            Button4.Visible = False
            Button6.Visible = False
            Button8.Visible = False

        ElseIf whatdoin = 3 Then
            reading.Text = ""
            readdate.Text = Format(Now(), "short date")
            readtime.Text = Format(Now(), "short time")
            ignoreme = 0
            Exit Sub
        End If

        gasid.SelectedIndex = -1
        reading.Text = ""
        unit.Text = ""

        ' Refilling the unit list picks up any unit added since the last fill.
        popcombofunc("SELECT [unit] from units order by [unit]", unit, "units")

        readdate.Text = Format(Now(), "short date")
        readtime.Text = Format(Now(), "short time")

        title.Text = ""
        surname.Text = ""
        firstname.Text = ""
        addr1.Text = ""
        addr2.Text = ""
        addr3.Text = ""
        addr4.Text = ""
        addr5.Text = ""
        postcode.Text = ""
        patientno.Text = ""
        comments.Text = ""
        sex.SelectedIndex = -1
        ' A dob of today fails saveit's check, because DateDiff("d", today, Now) is 0, so a new
        ' patient needs a real date of birth.
        dob.Value = Now()

        ' Unbinds the readings grid so the last patient's readings are not shown.
        readings.DataSource = Nothing

        ' ignoreme goes back to 0 before isdirty is cleared, and the clearing above has not marked
        ' the form dirty.
        ignoreme = 0
        isdirty = False

    End Sub

    ''' <summary>
    ''' One handler for all the patient detail controls. The reading, unit and gas inputs are not in
    ''' the list, so typing a reading does not make the patient dirty.
    ''' </summary>
    Private Sub firstname_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles title.TextChanged, firstname.TextChanged, surname.TextChanged, addr1.TextChanged, addr2.TextChanged, addr3.TextChanged, addr4.TextChanged, addr5.TextChanged, postcode.TextChanged, patientno.TextChanged, comments.TextChanged, sex.SelectedIndexChanged, dob.ValueChanged
        If Not ignoreme = 1 Then
            isdirty = True
        End If
    End Sub

    Private Sub custlist_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles custlist.CellClick

        Dim mymsg As Object, mycaption As Object

        ' Header clicks have RowIndex -1 and are ignored.
        If e.RowIndex > -1 Then
            If isdirty Then
                mymsg = getmsg(129)
                mycaption = getmsg(171)

                If mymsg = "" Or mycaption = "" Then
                    mymsg = "Do you want to save the changes to the current patient?"
                    mycaption = "Save Changes?"
                End If

                If MsgBox(mymsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, mycaption) = MsgBoxResult.No Then
                    ' patientid must be set before showpatient, which queries it; clearit(1) keeps
                    ' it and blanks the fields first. That matters because showpatient leaves a
                    ' field alone when the stored value is null.
                    patientid = custlist.Rows(e.RowIndex).Cells(0).Value
                    clearit(1)
                    showpatient()
                Else
                    If saveit() Then
                        patientid = custlist.Rows(e.RowIndex).Cells(0).Value
                        clearit(1)
                        showpatient()
                    Else
                        Exit Sub
                    End If
                End If
            Else
                patientid = custlist.Rows(e.RowIndex).Cells(0).Value
                clearit(1)
                showpatient()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads one patients row by patientid into the edit fields. It shows the delete and print
    ''' buttons, and the export button when checkexcel succeeds. It then refills the gas filter for
    ''' this patient with poptests.
    ''' </summary>
    Public Sub showpatient()

        ignoreme = 1

        Dim t As DataTable = New DataTable()
        Dim ds As DataSet = New DataSet()
        Dim adapter As New OleDb.OleDbDataAdapter()
        Dim thisrow As DataRow

        Dim cmd As New OleDb.OleDbCommand("select * from patients where patientid = " & patientid, dbconn)
        cmd.CommandType = CommandType.Text
        adapter.SelectCommand = cmd

        ' On a query error it shows message 130 with the raw error, frees the objects and returns
        ' without changing the fields.
        Try
            adapter.Fill(ds)
        Catch exp As OleDb.OleDbException
            Dim mymsg As Object, mycaption As Object
            mymsg = getmsg(130)
            mycaption = getmsg(149)
            If mymsg = "" Or mycaption = "" Then
                mymsg = "An error occured populating the form, the raw error message follows:"
                mycaption = "Error"
            End If
            MessageBox.Show(mymsg & vbCrLf & vbCrLf & exp.Message, mycaption)
            ds.Dispose()
            ds = Nothing
            t.Dispose()
            t = Nothing
            cmd.Dispose()
            cmd = Nothing
            adapter.Dispose()
            adapter = Nothing
            ignoreme = 0
            Exit Sub
        End Try

        t = ds.Tables(0)
        thisrow = t.Rows(0)

        ' Each field is copied only when it is not DBNull, so a null leaves whatever clearit(1)
        ' put there.
        If Not IsDBNull(thisrow("title")) Then
            title.Text = thisrow("title")
        End If
        If Not IsDBNull(thisrow("surname")) Then
            surname.Text = thisrow("surname")
        End If
        If Not IsDBNull(thisrow("firstname")) Then
            firstname.Text = thisrow("firstname")
        End If
        If Not IsDBNull(thisrow("surname")) Then
            surname.Text = thisrow("surname")
        End If
        If Not IsDBNull(thisrow("addr1")) Then
            addr1.Text = thisrow("addr1")
        End If
        If Not IsDBNull(thisrow("addr2")) Then
            addr2.Text = thisrow("addr2")
        End If
        If Not IsDBNull(thisrow("addr3")) Then
            addr3.Text = thisrow("addr3")
        End If
        If Not IsDBNull(thisrow("addr4")) Then
            addr4.Text = thisrow("addr4")
        End If
        If Not IsDBNull(thisrow("addr5")) Then
            addr5.Text = thisrow("addr5")
        End If
        If Not IsDBNull(thisrow("postcode")) Then
            postcode.Text = thisrow("postcode")
        End If
        If Not IsDBNull(thisrow("sex")) Then
            ' Setting SelectedItem only shows a value that matches an item in the sex list.
            sex.SelectedItem = thisrow("sex")
        End If
        If Not IsDBNull(thisrow("dob")) Then
            dob.Text = thisrow("dob")
        End If
        If Not IsDBNull(thisrow("patientno")) Then
            patientno.Text = thisrow("patientno")
        End If
        If Not IsDBNull(thisrow("comments")) Then
            comments.Text = thisrow("comments")
        End If

        Button4.Visible = True

        Button6.Visible = True

        ' checkexcel starts and quits a COM automation instance every time a patient is loaded.
        If checkexcel() Then
            Button8.Visible = True
        End If

        ' This runs again after the plain assignment above and rewrites dob in short date format,
        ' without any time part.
        If Not IsDBNull(thisrow("dob")) Then
            dob.Text = Format(thisrow("dob"), "short date")
        End If

        ds.Dispose()
        ds = Nothing
        t.Dispose()
        t = Nothing
        cmd.Dispose()
        cmd = Nothing
        adapter.Dispose()
        adapter = Nothing

        ' Runs while ignoreme is still 1, so the combo refill cannot mark the form dirty.
        poptests()

        ignoreme = 0


    End Sub

    ''' <summary>
    ''' Fills filter_gas with each gas that has at least one reading for patientid not marked
    ''' deleted (-1). gasidin only changes the tag passed as the third argument; Button7_Click
    ''' passes the gas just used.
    ''' </summary>
    Public Sub poptests(Optional ByVal gasidin = 0)
        popcombofunc("SELECT DISTINCT gas.gasid,gas.gasname from gas inner join readings on gas.gasid = readings.gasid where readings.deleted <> -1 and readings.patientid = " & patientid, filter_gas, "filtergas_" & gasidin)
    End Sub

    Public Sub poptests2()

        Dim mysql As String

        ' Index 0 counts as no filter, which unbinds the grid. Otherwise readings of the chosen
        ' gas are listed, newest first.
        If filter_gas.SelectedIndex > 0 Then
            ' Chr(34) puts double quotes around the space in the SQL, so reading, space and unit
            ' join into one display column: 12 and ppm show as "12 ppm". Column 0 is readingid,
            ' which readings_CellClick uses.
            mysql = "SELECT readingid, gas.gasname, readingdate, reading & " & Chr(34) & " " & Chr(34) & " & [unit] from readings inner join gas on readings.gasid = gas.gasid where patientid = " & patientid & " and readings.deleted <> -1 and readings.gasid = " & CType(filter_gas.SelectedItem, ValueDescriptionPair).Value & " order by gasname, readingdate desc"

            If poplist(mysql, readings) Then
                resettests()

                ' Asks the next paint to clear whatever row the grid selected after binding.
                If readings.Rows.Count > 0 Then
                    updateflag = 11
                End If
            End If
        Else
            readings.DataSource = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Hides the readingid column and sizes the other three to 39%, 29% and 23% of the grid width;
    ''' a 500 px grid gets 195, 145 and 115 px. Headers come from messages 315, 317 and 316, colons
    ''' stripped, with English defaults. Nothing is changed when there are no rows.
    ''' </summary>
    Public Sub resettests()

        If readings.Rows.Count > 0 Then
            With readings
                .Columns(0).Visible = False

                Dim c1 As DataGridViewColumn = .Columns(1)
                c1.Width = 0.39 * readings.Width

                Dim hold = getmsg(315)
                If Not hold = "" Then
                    c1.HeaderText = Trim(Replace(hold, ":", ""))
                Else
                    c1.HeaderText = "Gas"
                End If
                c1.MinimumWidth = 0.39 * readings.Width

                Dim c2 As DataGridViewColumn = .Columns(2)
                c2.Width = 0.29 * readings.Width

                hold = getmsg(317)
                If Not hold = "" Then
                    c2.HeaderText = Trim(Replace(hold, ":", ""))
                Else
                    c2.HeaderText = "Date"
                End If
                c2.MinimumWidth = 0.29 * readings.Width

                Dim c3 As DataGridViewColumn = .Columns(3)
                c3.Width = 0.23 * readings.Width

                hold = getmsg(316)
                If Not hold = "" Then
                    c3.HeaderText = Trim(Replace(hold, ":", ""))
                Else
                    c3.HeaderText = "Reading"
                End If
                c3.MinimumWidth = 0.23 * readings.Width
            End With
        End If

    End Sub

    ''' <summary>
    ''' Checks the fields, then writes the patient with an UPDATE when patientid is non-zero or an
    ''' INSERT otherwise. The first failed check shows a message, moves focus there and returns
    ''' False, the Boolean default. whatdoin = 1 also reloads patientid after an insert.
    ''' </summary>
    Public Function saveit(Optional ByVal whatdoin = 0) As Boolean
        Dim mymsg As Object, mycaption As Object
        Dim mysql As String
        Dim cmd As OleDb.OleDbCommand


        ' At least one name is needed: a first name of "Ann" with an empty surname passes.
        If (Trim(surname.Text) = "" Or IsNothing(surname.Text)) And (IsNothing(firstname.Text) Or Trim(firstname.Text) = "") Then
            mymsg = getmsg(131)
            mycaption = getmsg(143)

            If mymsg = "" Or mycaption = "" Then
                mymsg = "You must enter either a first name or a surname"
                mycaption = "Missing Data"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
            surname.Focus()
        ElseIf Trim(addr1.Text) = "" Or IsNothing(addr1.Text) Then
            mymsg = getmsg(132)
            mycaption = getmsg(143)

            If mymsg = "" Or mycaption = "" Then
                mymsg = "You must enter an address"
                mycaption = "Missing Data"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
            addr1.Focus()
        ElseIf DateDiff("d", dob.Text, Now()) <= 0 Then
            mymsg = getmsg(133)
            mycaption = getmsg(181)

            If mymsg = "" Or mycaption = "" Then
                mymsg = "Date of birth must be before today"
                mycaption = "Invalid Value"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
            dob.Focus()
        Else
            mysql = ""
            ' patientid is a Long, so IsNothing is False for it, and the branch rests on patientid
            ' <> 0.
            If Not IsNothing(patientid) And patientid <> 0 Then
                mysql = "UPDATE patients set title = " & ssql(title.Text, "text") & _
                ", surname = " & ssql(surname.Text, "text") & _
                ", firstname = " & ssql(firstname.Text, "text") & _
                ", addr1 = " & ssql(addr1.Text, "text") & _
                ", addr2 = " & ssql(addr2.Text, "text") & _
                ", addr3 = " & ssql(addr3.Text, "text") & _
                ", addr4 = " & ssql(addr4.Text, "text") & _
                ", addr5 = " & ssql(addr5.Text, "text") & _
                ", postcode = " & ssql(postcode.Text, "text") & _
                ", sex = " & ssql(sex.SelectedItem, "text") & _
                ", dob = " & ssql(dob.Text, "date") & _
                ", patientno = " & ssql(patientno.Text, "text") & _
                ", comments = " & ssql(comments.Text, "text") & _
                " where patientid = " & patientid
            Else
                mysql = "INSERT INTO patients(title,surname,firstname,addr1,addr2,addr3,addr4,addr5,postcode,sex,dob,patientno,comments) VALUES (" & _
                ssql(title.Text, "text") & _
                "," & ssql(surname.Text, "text") & _
                "," & ssql(firstname.Text, "text") & _
                "," & ssql(addr1.Text, "text") & _
                "," & ssql(addr2.Text, "text") & _
                "," & ssql(addr3.Text, "text") & _
                "," & ssql(addr4.Text, "text") & _
                "," & ssql(addr5.Text, "text") & _
                "," & ssql(postcode.Text, "text") & _
                "," & ssql(sex.SelectedItem, "text") & _
                "," & ssql(dob.Text, "date") & _
                "," & ssql(patientno.Text, "text") & _
                "," & ssql(comments.Text, "text") & _
                ")"
            End If

            cmd = New OleDb.OleDbCommand(mysql, dbconn)
            ' On a failed write it returns False and leaves isdirty set, so the callers keep the
            ' form open.
            Try
                cmd.ExecuteNonQuery()
            Catch
                mymsg = getmsg(150)
                mycaption = getmsg(149)
                If mymsg = "" Or mycaption = "" Then
                    mymsg = "Error saving data, please restart Breath GAS and try again"
                    mycaption = "Error"
                End If
                MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
                cmd.Dispose()
                saveit = False
                Exit Function
            End Try

            ' Only Button7_Click passes 1. The largest patientid in the table is taken as the row
            ' just inserted, so the new reading can refer to it.
            If whatdoin = 1 Then
                patientid = dmax("patientid", "patients", Nothing)
            End If

            cmd.Dispose()
            isdirty = False
            saveit = True
        End If
    End Function


    ''' <summary>
    ''' Marks the current patient deleted (-1) after a confirmation, using English text. The list
    ''' queries filter on deleted = 0, so the patient drops out. clearit(2) runs whether or not the
    ''' update worked.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim mysql As String
        Dim cmd As OleDb.OleDbCommand
        If MsgBox("Are you sure you want to delete this patient?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Are you sure?") = MsgBoxResult.No Then
            Exit Sub
        End If
        mysql = "UPDATE patients set deleted = -1 where patientid = " & patientid
        cmd = New OleDb.OleDbCommand(mysql, dbconn)
        Try
            cmd.ExecuteNonQuery()
        Catch
            Dim mymsg As Object, mycaption As Object
            mymsg = getmsg(135)
            mycaption = getmsg(149)
            If mymsg = "" Or mycaption = "" Then
                mymsg = "Error communicating with data, please restart the Breath Gas Monitor and try again"
                mycaption = "Error"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
        End Try
        cmd.Dispose()
        clearit(2)
    End Sub

    ''' <summary>
    ''' Prints a results chart. It saves the patient first, and a failed check stops here. The
    ''' printout dialog gets patientid, and Cancel stops. savechart returns 1 when the chart image
    ''' was written, then printresults runs and a non-empty gdoc is shown. It returns 2 when no
    ''' readings matched and 3 on a database error.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        ' In demo mode outerwin.showdemo is called, and the print then goes on.
        If isdemo Then
            outerwin.showdemo()
        End If

        If Not saveit() Then
            Exit Sub
        End If
        ' This count leaves out readings marked deleted. A savechart result of 2 covers the case
        ' where none fall in the chosen range.
        If dcount("readingid", "readings", "patientid = " & patientid & " and deleted <> -1") <= 0 Then
            Dim mymsg As Object, mycaption As Object
            mymsg = getmsg(136)
            mycaption = getmsg(148)
            If mymsg = "" Or mycaption = "" Then
                mymsg = "This patient has no results to be printed"
                mycaption = "No Results"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
            Exit Sub
        End If


        ' savechart takes its date range, gas and unit from gdatefrom, gdateto, ggasid and gunit,
        ' and printtype is set to 1 before the dialog opens.
        Dim pdff As New printout()
        printtype = 1
        pdff.patientid.Text = patientid.ToString
        pdff.ShowDialog()
        If pdff.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
            pdff.Dispose()
            Exit Sub
        End If
        pdff.Dispose()

        If savechart(patientid) = 1 Then

            If printresults(patientid, Nothing, Nothing) Then
                If Not IsNothing(gdoc) And gdoc <> "" Then
                    outerwin.showpdf()
                End If
            End If
        ElseIf savechart(patientid) = 2 Then
            Dim mymsg As Object, mycaption As Object
            mymsg = getmsg(136)
            mycaption = getmsg(148)
            If mymsg = "" Or mycaption = "" Then
                mymsg = "This patient has no results to be printed"
                mycaption = "No Results"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
        Else
            Dim mymsg As Object, mycaption As Object
            mymsg = getmsg(137)
            mycaption = getmsg(149)
            If mymsg = "" Or mycaption = "" Then
                mymsg = "Error saving chart data, please restart the Breath Gas Monitor and try again"
                mycaption = "Error"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
        End If
    End Sub

    ''' <summary>
    ''' Writes chart.bmp in the startup folder from the patient's readings that fall within the
    ''' global date range and match the gas and unit. The old file is deleted first, and an error
    ''' there, such as a missing file, is ignored. Returns 1 when the chart was saved, 2 when no
    ''' rows matched and 3 when the query failed.
    ''' </summary>
    Private Function savechart(ByVal patientid) As Integer

        Try
            Kill(Application.StartupPath & "\chart.bmp")
        Catch
        End Try

        Dim t As DataTable = New DataTable()
        Dim ds As DataSet = New DataSet()
        Dim adapter As New OleDb.OleDbDataAdapter()
        ' The range runs from the start of gdatefrom to 23:59 of gdateto. Dates are written as
        ' MM/dd/yyyy inside # because # date literals in this SQL are read in month/day order
        ' whatever the machine locale. The / and : are escaped so the locale's own separators
        ' are not put in their place.
        Dim cmd As New OleDb.OleDbCommand("SELECT patients.title, patients.surname, patients.firstname, patients.addr1, patients.addr2, patients.addr3, patients.addr4, patients.addr5, patients.postcode, patients.sex, patients.patientno, patients.dob, readings.readingdate, readings.readingid, readings.reading, readings.unit, readings.deleted, patients.patientid, readings.gasid FROM patients INNER JOIN readings ON patients.patientid = readings.patientid WHERE readings.deleted = 0 And patients.patientid = " & patientid & " and readings.readingdate between #" & Format(CDate(gdatefrom & " 00:00"), "MM\/dd\/yyyy HH\:mm") & "# and #" & Format(CDate(gdateto & " 23:59"), "MM\/dd\/yyyy HH\:mm") & "# and readings.gasid = " & ggasid & " and readings.unit = " & ssql(gunit, "text") & " ORDER BY readings.readingdate, readings.readingid", dbconn)
        Dim thisrow As DataRow

        cmd.CommandType = CommandType.Text
        adapter.SelectCommand = cmd

        Try
            adapter.Fill(ds)
        Catch exp As OleDb.OleDbException
            ' The error path puts the cursor back to the default before returning 3.
            Cursor.Current = Cursors.Default
            cmd.Dispose()
            ds.Dispose()
            ds = Nothing
            adapter.Dispose()
            adapter = Nothing
            Return 3
        End Try

        t = ds.Tables(0)

        ' X starts at -1 and ends at the row count minus 1. Y starts as "0" and gets each reading
        ' added after a pipe. Readings 12 and 30 give X = 1 and Y = "0|12|30".
        Dim X As Integer = 0, Y As String

        Dim max, min, hold

        X = -1
        Y = "0"

        For Each thisrow In t.Rows

            X = X + 1

            If Y <> "" Then
                Y = Y & "|" & thisrow("reading")
            Else
                Y = thisrow("reading")
            End If

        Next

        ' The largest reading is fetched with the same conditions as the query above.
        max = dmax("reading", "readings", "readings.deleted = 0 And readings.patientid = " & patientid & " and readings.readingdate between #" & Format(CDate(gdatefrom & " 00:00"), "MM\/dd\/yyyy HH\:mm") & "# and #" & Format(CDate(gdateto & " 23:59"), "MM\/dd\/yyyy HH\:mm") & "# and readings.gasid = " & ggasid & " and readings.unit = " & ssql(gunit, "text"))
        min = (-5)
        hold = 0

        ' A max of 25 or more is rounded up to a multiple of 5: 37 steps min from -5 up to 40, and
        ' 25 stops at 25. A max below 25 gives a scale of 25.
        If Not max < 25 Then
            Do While min < max
                min = min + 5
                hold = min
            Loop
        Else
            hold = 25
        End If


        ' X > -1 means the query returned at least one row.
        If X > -1 Then

            With Me.testgraph
                .LicenseeIdentifier = "YOUR_LICENSEE_ID"
                .AutoRefresh = False
                .Title = ""
                .Height = 200
                .Width = 500
                .Resolution = 300
                .Style = Super2d3dGraphLibrary.STYLE2D3D.GAUGE_QUARTER_INVERTED_WITH_NEEDLE
                .BackStyle = Super2d3dGraphLibrary.STYLEBACKGROUND.NONE
                .BackColor = Color.White
                .ShowDataTable = False
                .ShowLegend = False
                .ShowValues = False
                .YAxisScaleMode = Super2d3dGraphLibrary.SCALEMODE.MANUAL
                .YAxisScaleMinimum = 0.0
                ' The Y axis runs from 0 to hold with 5 dividers, so a scale of 40 gives steps of
                ' 8.
                .YAxisScaleMaximum = CLng(hold)
                .YAxisDividersCount = 5
                .XAxisScaleMode = Super2d3dGraphLibrary.SCALEMODE.MANUAL
                .XAxisScaleMinimum = 1.0
                ' The X axis runs from 1 to X + 1 with X dividers; two readings give 1 to 2 with
                ' one divider.
                .XAxisScaleMaximum = X + 1
                .XAxisDividersCount = X
                .YAxisTitle = "   "
                .XAxisTitle = "   "
                .ShowXAxis = True
                .PointSize = 1
                .SeriesLineStyle = New Pen() {New Pen(Color.Green, 1), New Pen(Color.Orange, 1), New Pen(Color.Red, 1), New Pen(Color.Blue, 2.5)}

                Dim sf As New Super2d3dGraphLibrary.SeriesFactory()
                ' Four series are built, one for each pen above, and each holds every value in Y,
                ' starting at index 0. CLng rounds each value: "12.5" becomes 12 and "13.5"
                ' becomes 14.
                For idx As Integer = 0 To 3
                    sf.NewSerie()
                    Dim values As String() = Y.Split("|"c)
                    For i As Integer = 0 To values.Length - 1 Step 1
                        sf.AddPoint(i, CLng(values(i)))
                    Next
                Next
                sf.ApplyTo(Me.testgraph)
                .RefreshChart()
                ' The image is saved under the same path the method deleted at the start.
                .Image.Save(IO.Path.Combine(Application.StartupPath, "chart.bmp"), System.Drawing.Imaging.ImageFormat.Bmp)
            End With
            savechart = 1
        Else
            savechart = 2
        End If

    End Function

    ''' <summary>
    ''' Looks up column whichone in profiles for the named profile, skipping rows with status 3. An
    ''' empty lookup result gives 0; otherwise the value is converted to Long.
    ''' </summary>
    Public Function getprof(ByVal whichone, ByVal prof) As Long
        Dim myres = dlookup(whichone, "profiles", "profilename = " & ssql(prof, "text") & " and status <> 3")
        If Not myres = "" Then
            Return CLng(myres)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Filters keys in the reading box. Digits pass, code 46 (.) passes only if the text does not
    ''' yet hold mydec, and every other key is blocked. Backspace (8) and Enter (13) are then let
    ''' through anyway.
    ''' </summary>
    Private Sub checkdec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles reading.KeyPress

        ' mydec becomes "." when the checknum value from dataversion contains a dot and ","
        ' otherwise. The lookup runs on every key press.
        Dim mydec = dlookup("checknum", "dataversion", Nothing)

        If InStr(1, mydec, ".") > 0 Then
            mydec = "."
        Else
            mydec = ","
        End If

        If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Then
            e.Handled = False
        ElseIf Asc(e.KeyChar) = 46 Then
            If InStr(1, sender.text, mydec) > 0 Then
                e.Handled = True
            Else
                e.Handled = False
            End If
        Else
            e.Handled = True
        End If

        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        ElseIf Asc(e.KeyChar) = 13 Then
            e.Handled = False
        End If

    End Sub

    ''' <summary>
    ''' Adds one reading for the current patient. It checks in order: a gas (index &gt; 0), a
    ''' reading, a unit that is neither empty nor message 327's text, a date not after now, and a
    ''' time. The first failure shows a message and moves focus there.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        Dim mymsg As String = "", mycaption As String

        mycaption = getmsg(143)
        If mycaption = "" Then
            mycaption = "Missing Data"
        End If

        If gasid.SelectedIndex <= 0 Then
            mymsg = getmsg(320)
            If mymsg = "" Then
                mymsg = "You have not selected a gas"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
            gasid.Focus()
            Exit Sub
        ElseIf IsNothing(reading.Text) Or Trim(reading.Text) = "" Then
            mymsg = getmsg(321)
            If mymsg = "" Then
                mymsg = "You have not selected a reading"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
            reading.Focus()
            Exit Sub
        ElseIf IsNothing(unit.Text) Or Trim(unit.Text) = "" Or Trim(unit.Text) = getmsg(327) Then
            mymsg = getmsg(322)
            If mymsg = "" Then
                mymsg = "You have not selected a unit"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
            unit.Focus()
            Exit Sub
        ElseIf CDate(readdate.Text) > Now() Then
            mycaption = getmsg(181)
            If mycaption = "" Then
                mycaption = "Invalid Value"
            End If

            mymsg = getmsg(323)
            If mymsg = "" Then
                mymsg = "The date cannot be after today"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)

            readdate.Focus()
            Exit Sub
        ElseIf IsNothing(readtime.Text) Or Trim(readtime.Text) = "" Then
            mycaption = getmsg(143)
            If mycaption = "" Then
                mycaption = "Missing Data"
            End If

            mymsg = getmsg(324)
            If mymsg = "" Then
                mymsg = "You have not entered a time"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)

            readtime.Focus()
            Exit Sub
        End If

        ' When no patient has been saved yet, saveit(1) inserts one and sets patientid, so the
        ' reading below has a patient to point to.
        If patientid = 0 Or IsNothing(patientid) Then
            If Not saveit(1) Then Exit Sub
        End If

        ' Val reads the leading number with "." as the decimal mark, and the invariant format
        ' writes it back the same way: "12.5" gives 12.5 and "12,5" gives 12. Date and time are
        ' joined with a space for ssql's datetime form.
        Dim cmd As New OleDb.OleDbCommand("INSERT INTO readings(patientid,readingdate,reading,gasid,unit) VALUES (" & patientid & "," & ssql(readdate.Text & " " & readtime.Text, "datetime") & "," & Val(reading.Text).ToString(Globalization.CultureInfo.InvariantCulture) & "," & CType(gasid.SelectedItem, ValueDescriptionPair).Value & "," & ssql(unit.Text, "text") & ")", dbconn)
        Try
            cmd.ExecuteNonQuery()
        Catch
            mymsg = getmsg(150)
            mycaption = getmsg(149)

            If mymsg = "" Or mycaption = "" Then
                mymsg = "Error saving data, please restart the Breath Gas Monitor and try again"
                mycaption = "Error"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
        End Try

        cmd.Dispose()

        ' A unit typed for the first time is added to units, and the unit combo is refilled so it
        ' lists it next time.
        If dlookup("unit", "units", "unit = " & ssql(unit.Text, "text")) = "" Then
            cmd = New OleDb.OleDbCommand("INSERT INTO units([unit]) VALUES (" & ssql(unit.Text, "text") & ")", dbconn)
            Try
                cmd.ExecuteNonQuery()
            Catch
                mymsg = getmsg(150)
                mycaption = getmsg(149)

                If mymsg = "" Or mycaption = "" Then
                    mymsg = "Error saving data, please restart the Breath Gas Monitor and try again"
                    mycaption = "Error"
                End If
                MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
            End Try
            cmd.Dispose()
            popcombofunc("SELECT [unit] from units order by [unit]", unit, "units2")
        End If

        ' The gas filter is refreshed with the gas just used, then only the reading fields are
        ' reset so the next reading can be entered straight away.
        poptests(CType(gasid.SelectedItem, ValueDescriptionPair).Value)
        clearit(3)
        reading.Focus()

    End Sub

    Private Sub TabPage2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage2.GotFocus
        ' Asks the next form paint to clear the readings grid's selection.
        updateflag = 11
    End Sub

    ''' <summary>
    ''' A click on any data row asks whether to delete that reading; No is the default button. Yes
    ''' marks it deleted (-1) using readingid from hidden column 0. The gas filter is then
    ''' refreshed, which also happens after a header click.
    ''' </summary>
    Private Sub readings_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles readings.CellClick

        Dim mymsg As String

        If e.RowIndex > -1 Then

            mymsg = ""
            Dim mycaption As String = ""
            mycaption = getmsg(147)
            If mycaption = "" Then
                mycaption = "Are you sure?"
            End If
            mymsg = getmsg(325)
            If mymsg = "" Then
                mymsg = "Are you sure you want to delete this reading?"
            End If

            If MsgBox(mymsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, mycaption) = MsgBoxResult.No Then
                Exit Sub
            End If

            Dim cmd As OleDb.OleDbCommand
            cmd = New OleDb.OleDbCommand("UPDATE readings set deleted = -1 where readingid = " & readings.Rows(e.RowIndex).Cells(0).Value, dbconn)
            Try
                cmd.ExecuteNonQuery()
            Catch
                mymsg = getmsg(150)
                mycaption = getmsg(149)

                If mymsg = "" Or mycaption = "" Then
                    mymsg = "Error saving data, please restart the Breath Gas Monitor and try again"
                    mycaption = "Error"
                End If
                MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
            End Try

        End If

        poptests()

    End Sub

    Private Sub gasid_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gasid.SelectedIndexChanged
        If gasid.SelectedIndex > 0 Then
            Dim myaddnewgas As addgas
            ' The entry whose value is the string "-1" opens the addgas dialog. A non-empty
            ' valueback afterwards makes the combo refill, with that value in the tag.
            If CType(gasid.SelectedItem, ValueDescriptionPair).Value = "-1" Then
                myaddnewgas = New addgas()
                myaddnewgas.ShowDialog()
                If Not valueback = "" Then
                    popcombofunc("SELECT gasid, gasname from gas where deleted = 0 order by gasname", gasid, "gas_" & valueback)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Exports the patient's results, in the same order of steps as Button6_Click. excelexport
    ''' returns a path to open, "none" when there were no results, or an empty string, which is
    ''' ignored.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        If isdemo Then
            outerwin.showdemo()
        End If

        If Not saveit() Then
            Exit Sub
        End If

        ' This count includes readings marked deleted; the "none" result below covers a patient
        ' left with no exportable rows.
        If dcount("readingid", "readings", "patientid = " & patientid) <= 0 Then
            Dim mymsg As Object, mycaption As Object
            mymsg = getmsg(136)
            mycaption = getmsg(148)
            If mymsg = "" Or mycaption = "" Then
                mymsg = "This patient has no results to be exported"
                mycaption = "No Results"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
            Exit Sub
        End If

        Dim excell As New excelout()
        printtype = 1

        excell.patientid.Text = patientid.ToString
        excell.ShowDialog()
        If excell.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
            excell.Dispose()
            Exit Sub
        End If
        excell.Dispose()


        Dim myret As Object = excelexport(patientid)

        If Not myret = "" And Not myret = "none" Then
            ' An error while opening the exported file is ignored.
            Try
                Process.Start(myret)
            Catch
            End Try
        ElseIf myret = "none" Then

            Dim mymsg As Object, mycaption As Object
            mymsg = getmsg(136)
            mycaption = getmsg(148)
            If mymsg = "" Or mycaption = "" Then
                mymsg = "This patient has no results to be exported"
                mycaption = "No Results"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
        End If

    End Sub


    ''' <summary>
    ''' Returns True when a COM object can be created from this ProgID, then quits and releases it.
    ''' The result is set before the cleanup, so an exception during Quit or release runs the Catch
    ''' and turns it into False.
    ''' </summary>
    Private Function checkexcel() As Boolean
        Try
            Dim x As Object = CreateObject("Excel.Application")
            checkexcel = True
            ' Two rounds of collection and waiting for finalizers run before Quit is called on the
            ' object.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
            x.Quit()
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(x)
            x = Nothing
        Catch
            checkexcel = False
        End Try
    End Function

    ''' <summary>
    ''' Any change of the gas filter, including refills from poptests, re-queries the readings grid.
    ''' </summary>
    Private Sub filter_gas_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filter_gas.SelectedIndexChanged
        poptests2()
    End Sub

    ''' <summary>
    ''' The time keeps following the clock only while the reading box is empty. Once a value is
    ''' typed, the time stays fixed at the moment entry began.
    ''' </summary>
    Private Sub readtimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles readtimer.Tick
        If IsNothing(reading.Text) Or Trim(reading.Text) = "" Then
            readtime.Text = Format(Now(), "short time")
        End If
    End Sub
End Class

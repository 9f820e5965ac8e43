' Main MDI parent window that owns the menu, side pictures and child forms. On load it shows an
' optional splash, sets the shared layout values gleftpos, gwidth, gheight and gscalex, then
' starts loadtimer so that data loading, the version check and the menu translation run after the
' window appears. The show methods call closeforms (all but showpdf), create a child form, place
' it at gleftpos with size gwidth by gheight, add one to formsopen and store the form in
' openforms. The hide methods undo that count unless autoclose is set, then dispose the form.
' showlogo and curtimer update the logo and the cursor after each change.
Imports System.Windows.Forms.Form
Imports System.Windows.Forms
Imports System.Data
Imports System
Imports System.Windows.Forms.DataGridView
Imports System.ComponentModel
Public Class outerwin
    Inherits System.Windows.Forms.Form
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' Or keeps the base class styles and adds one flag; Windows reads the class style when
            ' the window handle is created.
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            'disable the window close button
            cp.ClassStyle = cp.ClassStyle Or &H200
            Return cp
        End Get
    End Property
    Public Sub showdemo()
        MsgBox("DEMO VERSION" & vbCrLf & vbCrLf & "This message will not appear in the full version", MsgBoxStyle.Information, "Demo Version")
    End Sub
    Private Sub outerwin_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If gscalex = 0 Then gscalex = 1

        'the form does not scale correctly under vista unless additional code is added which
        'adjusts the form size along with additional code to readjust the scale parameters
        gscalex = Me.Width / 800
        glob.gwidth = Me.Width - glob.gleftpos - (20 * glob.gscalex)
        ' A fixed 74 pixels is subtracted here, while Load subtracts 74 times gscalex.
        glob.gheight = Me.Height - 74

        PictureBox1.Height = Me.Height - 66
        PictureBox4.Top = PictureBox1.Bottom
        PictureBox2.Top = PictureBox1.Bottom - 72
        ' Keeps PictureBox3 10 pixels from the right edge and 10 pixels below the menu.
        PictureBox3.Left = Me.ClientSize.Width - 10 - PictureBox3.Width
        PictureBox3.Top = Me.ClientRectangle.Top + MenuStrip1.Height + 10
        ' Centres PictureBox6 in the area right of PictureBox1: client width 1000, PictureBox1 at
        ' 0 and 200 wide, logo 100 wide gives 200 + 400 - 50 = 550, so its centre is at 600,
        ' halfway between 200 and 1000.
        PictureBox6.Left = PictureBox1.Right + ((ClientSize.Width - PictureBox1.Width) / 2) - (PictureBox6.Width / 2)
        PictureBox6.Top = MenuStrip1.Height + ((ClientSize.Height - MenuStrip1.Height) / 2) - (PictureBox6.Height / 2)

        demolab.Top = (ClientSize.Height / 2) - (demolab.Height / 2)


        ' Called after the shared sizes above are recomputed, so it uses the new values.
        resizeforms()

    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' The window stays open when closeforms returns False.
        If closeforms() Then Me.Close()
    End Sub
    Public Sub showfront()
        If closeforms() = True Then
            If isdemo Then showdemo()
            Me.Cursor = Cursors.WaitCursor
            updateflag = 1
            frontfrm = New front 'patient selection form
            frontfrm.MdiParent = Me
            frontfrm.Left = gleftpos
            frontfrm.width = gwidth
            frontfrm.height = gheight
            frontfrm.Show()
            ' The count goes up before the slot is written, so the first form goes into
            ' openforms(0). The hide methods decrement first and then clear that same index.
            formsopen += 1
            showlogo()
            ' The wait cursor set above stays on until the next curtimer tick.
            curtimer.Enabled = True
            openforms(formsopen - 1) = frontfrm
        End If
    End Sub
    Public Sub hidefront()
        ' When autoclose is True, formsopen and openforms are left unchanged and the form is only
        ' disposed.
        If autoclose = False Then
            formsopen -= 1
            openforms(formsopen) = Nothing
        End If
        frontfrm.Dispose()

        ' Once the count is back to zero, showlogo shows the central logo again.
        showlogo()
    End Sub
    Public Sub showpdf()
        ' Unlike showpdfnew, closeforms is not called, so the document opens on top of any open
        ' child forms and takes the next openforms slot.
        If isdemo Then showdemo()
        Me.Cursor = Cursors.WaitCursor
        updateflag = 1
        pdf = New showdoc
        pdf.MdiParent = Me
        pdf.Left = gleftpos
        pdf.width = gwidth
        pdf.height = gheight
        pdf.Show()
        formsopen += 1
        showlogo()
        curtimer.Enabled = True
        openforms(formsopen - 1) = pdf

    End Sub
    Public Sub showpdfnew()
        If closeforms() = True Then
            If isdemo Then showdemo()
            Me.Cursor = Cursors.WaitCursor
            updateflag = 1
            pdf = New showdoc
            pdf.MdiParent = Me
            pdf.Left = gleftpos
            pdf.width = gwidth
            pdf.height = gheight
            pdf.Show()
            formsopen += 1
            showlogo()
            curtimer.Enabled = True
            openforms(formsopen - 1) = pdf
        End If
    End Sub
    Public Sub hidepdf()
        ' The cursor is reset here directly instead of waiting for curtimer.
        Me.Cursor = Cursors.Default
        If autoclose = False Then
            formsopen -= 1
            openforms(formsopen) = Nothing
        End If
        pdf.Dispose()

        showlogo()
    End Sub

    Private Sub AddEditPatientToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddEditPatientToolStripMenuItem.Click
        ff = New FormFreezer(Me, True)
        showfront()
    End Sub

    Private Sub outerwin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim pic As splash
        ' The splash shows only when Splash.png exists. ShowDialog blocks until the splash closes.
        If checkfile(Application.StartupPath & "\Splash.png") Then
            pic = New splash()
            pic.ShowDialog()
            pic.Dispose()
        End If
        MenuStrip1.Enabled = False 'start with menu disabled, when initial setup checks are done then enable
        ' Child forms start at the right edge of PictureBox1.
        glob.gleftpos = PictureBox1.Left + PictureBox1.Width
        gscalex = Me.Width / 800
        glob.gwidth = Me.Width - glob.gleftpos - (20 * glob.gscalex)
        glob.gheight = Me.Height - (74 * gscalex)

        gapppos = Application.StartupPath

        ' Help menu clicks replace this namespace with BreathGAS.chm.
        Me.HelpProvider1.HelpNamespace = gapppos & "\BGSoft.chm"

        If isdemo = True Then
            demolab.Visible = True
        End If
        ' Loading runs on the timer's first tick, so Load returns and the window is painted before
        ' any database work starts.
        loadtimer.Enabled = True

    End Sub

    Private Sub closetimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closetimer.Tick
        ' The timer is switched off first so that Close runs only once.
        closetimer.Enabled = False
        Close()
    End Sub
    Public Sub setapp(ByVal whichone)
        glob.gappinuse = 1
        ' whichone is not read; the title is always built from gverno.
        Me.Text = "Breath GAS v" & gverno
        Me.Refresh()
        saveloc(glob.gdatapos, "1")
        showlogo()
    End Sub

    Private Sub loadtimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loadtimer.Tick
        loadtimer.Enabled = False
        ' Each step runs only if the one before it succeeded. A failure shows a message and starts
        ' closetimer, so the window closes from a timer tick instead of from inside this handler.
        If getdata() Then 'load company data
            If checkver() Then 'check version of data
                ' If poplangout fails, the menu stays disabled but start-up continues.
                If poplangout Then
                    MenuStrip1.Enabled = True
                End If
                If glanguageid > 0 Then
                    greenlang()
                    showlang()
                End If


                ' Zero or negative values are set to 1 before setapp runs.
                If glob.gappinuse <= 0 Then glob.gappinuse = 1
                setapp(glob.gappinuse)
            Else
                MsgBox("Error updating data, please make sure no other users are accessing the Breath Gas Analysis Software and try again", MsgBoxStyle.Exclamation, "Error updating")
                closetimer.Enabled = True
            End If
        Else
            MsgBox("Error loading data, please re-install the Breath Gas Analysis Software or restore your data file from a backup", MsgBoxStyle.Exclamation, "Error loading")
            closetimer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the Language menu with one item for each language, then the Add/Edit item that
    ''' changelang tests for. Returns False when the languages cannot be read.
    ''' </summary>
    Public Function poplangout() As Boolean
        Dim adapter1 As New System.Data.OleDb.OleDbDataAdapter
        Dim tempdt As New DataTable
        ' Sorting by languageid keeps the menu in id order.
        adapter1.SelectCommand = New OleDb.OleDbCommand("select [language] from [languages] order by [languageid]", dbconn)
        Try
            adapter1.Fill(tempdt)
        Catch myerror As OleDb.OleDbException
            ' The method returns before Clear, so the existing menu items stay when the read
            ' fails.
            Return False
        End Try
        LanguageToolStripMenuItem.DropDownItems.Clear()
        For Each dRow As DataRow In tempdt.Rows
            ' Every item, including the Add/Edit entry below, calls changelang, which tells them
            ' apart by their text.
            LanguageToolStripMenuItem.DropDownItems.Add(dRow!language, Nothing, AddressOf changelang)
        Next
        LanguageToolStripMenuItem.DropDownItems.Add("&Add/Edit Language(s)", Nothing, AddressOf changelang)
        adapter1.Dispose()
        tempdt.Dispose()
        Return True
    End Function

    Public Sub greenlang()
        Dim lang
        If glanguageid > 0 Then 'default language
            ' Both sides go through addwherequotes, so the name read from the table and the menu
            ' text are compared in the same form.
            lang = dlookup("language", "languages", "languageid = " & glanguageid)

            For i As Integer = 0 To LanguageToolStripMenuItem.DropDownItems.Count - 1 Step 1
                If addwherequotes(LanguageToolStripMenuItem.DropDownItems(i).Text) = addwherequotes(lang) Then
                    ' Only the first match is coloured. Other items keep their current colour.
                    LanguageToolStripMenuItem.DropDownItems(i).ForeColor = Color.Green
                    Exit For
                End If
            Next
        End If
    End Sub
    Public Sub changelang(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' ToolStripItem.ToString returns the item's Text. The literal match works because items
        ' added by poplangout have no Name, so showlang's name-keyed lookup never renames them.
        If sender.ToString <> "&Add/Edit Language(s)" Then
            setlang(sender.ToString)
            showlang()

            ' The chosen language turns green and every other item, including Add/Edit, turns
            ' black.
            For i As Integer = 0 To LanguageToolStripMenuItem.DropDownItems.Count - 1 Step 1
                If addwherequotes(LanguageToolStripMenuItem.DropDownItems(i).Text) = addwherequotes(sender.ToString) Then
                    LanguageToolStripMenuItem.DropDownItems(i).ForeColor = Color.Green
                Else
                    LanguageToolStripMenuItem.DropDownItems(i).ForeColor = Color.Black
                End If
            Next
        Else
            ff = New FormFreezer(Me, True)
            showtrans()
        End If
    End Sub
    Public Sub showtrans() 'change language
        If closeforms() = True Then
            If isdemo Then showdemo()
            Me.Cursor = Cursors.WaitCursor
            updateflag = 1
            trans = New translate
            trans.MdiParent = Me
            trans.Left = gleftpos
            trans.width = gwidth
            trans.height = gheight
            trans.Show()
            formsopen += 1
            showlogo()
            curtimer.Enabled = True
            openforms(formsopen - 1) = trans
        End If
    End Sub
    Public Sub hidetrans()
        If autoclose = False Then
            formsopen -= 1
            openforms(formsopen) = Nothing
        End If
        trans.Dispose()

        showlogo()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim getit As about
        getit = New about
        getit.ShowDialog()
        getit.Dispose()
    End Sub

    Private Sub SiteInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SiteInformationToolStripMenuItem.Click
        Dim tform As siteinfo
        tform = New siteinfo
        If isdemo Then showdemo()
        tform.ShowDialog()
        tform.Dispose()
    End Sub



    Private Sub HelpIndexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpIndexToolStripMenuItem.Click
        If isdemo Then showdemo()
        Me.HelpProvider1.HelpNamespace = gapppos & "\BreathGAS.chm"
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace)
    End Sub

    Public Sub showlang()
        Dim adapter1 As New System.Data.OleDb.OleDbDataAdapter
        Dim dRow As DataRow
        Dim tempdt As New DataTable
        Dim ds As New DataSet

        ' Only rows for this form and the current language are read. parent2 and parent3 are used
        ' only for sorting, and only one menu level below the top is handled.
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(
         "select [labelname],[labeltext],[parent1],[parent2],[parent3] from [translation] where [languageid] = " & glanguageid & " and formname = 'outerwin' order by [parent1],[parent2],[parent3],[labelname]", dbconn
            )
        cmd.CommandType = CommandType.Text
        adapter1.SelectCommand = cmd

        Try
            adapter1.Fill(ds)
        Catch myerror As OleDb.OleDbException
            ' On failure every object is disposed and the menu keeps its current text.
            MessageBox.Show("An error occured translating the form, the raw error message follows:" & vbCrLf & vbCrLf & myerror.Message, "Error")
            ds.Dispose()
            ds = Nothing
            tempdt.Dispose()
            tempdt = Nothing

            cmd.Dispose()
            cmd = Nothing

            adapter1.Dispose()
            adapter1 = Nothing
            Exit Sub
        End Try
        tempdt = ds.Tables(0)
        For Each dRow In tempdt.Rows
            With MenuStrip1
                If Not IsDBNull(dRow!parent1) Then
                    Try
                        ' The item is looked up by Name, so "" & forces the value to a string key.
                        ' A missing name returns Nothing and the exception is swallowed, so later
                        ' rows are still applied.
                        .Items.Item("" & dRow!parent1 & "").DropDownItems.Item("" & dRow!labelname & "").Text = dRow!labeltext
                    Catch
                    End Try
                Else
                    Try
                        .Items.Item("" & dRow!labelname & "").text = dRow!labeltext
                    Catch
                    End Try
                End If
            End With
        Next

        ds.Dispose()
        ds = Nothing
        tempdt.Dispose()
        tempdt = Nothing

        cmd.Dispose()
        cmd = Nothing

        adapter1.Dispose()
        adapter1 = Nothing
    End Sub
    Public Sub showlogo()
        ' With no child forms only PictureBox6 is shown again. Any open child hides both pictures.
        If (glob.formsopen <= 0) Then
            PictureBox6.Visible = True
        Else
            PictureBox3.Visible = False
            PictureBox6.Visible = False
        End If
    End Sub

    Private Sub curtimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles curtimer.Tick
        Me.Cursor = Cursors.Default
        ' One-shot: the timer turns itself off after restoring the cursor.
        curtimer.Enabled = False
    End Sub

    Private Sub ToxCOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToxCOToolStripMenuItem.Click
        If isdemo Then showdemo()


        ' The manual is looked up by language, for example gasmo_3.pdf for language 3, then falls
        ' back to gasmo_1.pdf. Process.Start opens the file with its associated program, and
        ' launch errors are ignored.
        If checkfile(gapppos & "\gasmo_" & glanguageid & ".pdf") Then
            Try
                System.Diagnostics.Process.Start(gapppos & "\gasmo_" & glanguageid & ".pdf")
            Catch
            End Try
        Else
            If checkfile(gapppos & "\gasmo_" & 1 & ".pdf") Then
                Try
                    System.Diagnostics.Process.Start(gapppos & "\gasmo_" & 1 & ".pdf")
                Catch
                End Try
            Else
                MsgBox("The Breath Gas Analysis Software manual (gasmo_1.pdf) cannot be found, please contact us to obtain this file", MsgBoxStyle.Exclamation, "Error locating file")
            End If
        End If
    End Sub

    Private Sub PrintAmbientReadingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintAmbientReadingsToolStripMenuItem.Click
        ' Child forms are closed first. The modal addgas dialog is not added to formsopen or
        ' openforms.
        If closeforms() = True Then
            If isdemo Then showdemo()
            Dim tform As addgas
            tform = New addgas
            tform.ShowDialog()
            tform.Dispose()
        End If
    End Sub
End Class

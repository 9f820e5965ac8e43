' Print-options dialog. On load it restores the checkbox states from shared globals, lists the
' gases that have non-deleted readings for the patient, shows the stored site logo and sets both
' dates to today. Button1 writes the choices, date range, gas id and unit back into those globals
' and closes with OK, so a caller can read them after an OK result. Button2 and Button3 set or
' clear the logo filename kept in siteinfo, with the image file held in the data folder. Button4
' closes with Cancel.
Imports System.Data.OleDb
Public Class printout

    Private Sub printout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        hcp.Checked = g_hcp
        pi.Checked = g_pi
        tr.Checked = g_tr
        gr.Checked = g_gr
        com.Checked = g_com

        ' The logo is stored as a bare filename relative to the data path; an empty lookup means
        ' no logo is set.
        If dlookup("logo", "siteinfo", Nothing) <> "" Then
            preview.ImageLocation = getdatapath() & dlookup("logo", "siteinfo", Nothing)
        End If
        ' Val turns a blank or non-numeric patient id into 0, so the SQL stays numeric and simply
        ' matches no rows.
        popcombofunc("SELECT distinct readings.gasid, gasname, [unit] from readings inner join gas on readings.gasid = gas.gasid where readings.patientid = " & Val(patientid.Text) & " and readings.deleted <> -1", gas, "gas2")


        hcp.Text = getmsg(280)
        pi.Text = getmsg(206)
        tr.Text = getmsg(254)
        gr.Text = getmsg(281)
        com.Text = getmsg(328)
        Label4.Text = getmsg(315)
        Button4.Text = getmsg(288)
        Button1.Text = getmsg(289)
        Button2.Text = getmsg(290)
        Button3.Text = getmsg(291)
        GroupBox1.Text = getmsg(292)
        Label1.Text = getmsg(293)

        datepanel.Visible = True
        Label2.Text = getmsg(283)
        Label3.Text = getmsg(284)
        ' Both dates default to today, giving a one-day range until the user edits them.
        readingfrom.Text = Format(Now, "short date")
        readingto.Text = Format(Now, "short date")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' With no gas selected, or none listed, the dialog stays open and asks for one.
        If IsNothing(gas.SelectedItem) Then
            Dim mymsg As Object = getmsg(320), mycaption As Object = getmsg(143)
            If mymsg = "" Or mycaption = "" Then
                mymsg = "You have not selected a gas"
                mycaption = "Missing Data"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
            Exit Sub
        End If
        g_hcp = hcp.Checked
        g_pi = pi.Checked
        g_tr = tr.Checked
        g_gr = gr.Checked
        g_com = com.Checked
        gdatefrom = CDate(readingfrom.Text)
        gdateto = CDate(readingto.Text)
        ggasid = CLng(CType(gas.SelectedItem, ValueDescriptionPair).Value)
        ' The unit is the text after " [" with the closing bracket removed; for "Oxygen [ppm]",
        ' InStr gives 7, Mid from 9 yields "ppm]", which becomes "ppm". Without " [", InStr gives
        ' 0 and the text from its second character is kept.
        gunit = Replace(Trim(Mid(CType(gas.SelectedItem, ValueDescriptionPair).Description, InStr(1, CType(gas.SelectedItem, ValueDescriptionPair).Description, " [") + 2)), "]", "")
        DialogResult = Windows.Forms.DialogResult.OK


        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim openfile As New OpenFileDialog

        openfile.Title = "Locate Logo File"
        openfile.InitialDirectory = "c:\"
        openfile.Filter = "JPG Images (*.jpg)|*.jpg|JPEG Images (*.jpeg)|*.jpeg|Bitmap Images (*.bmp)|*.bmp"
        openfile.FilterIndex = 1
        openfile.RestoreDirectory = True

        If openfile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim cmd
            ' The copy and the database write are skipped when the chosen file already stands in
            ' the data file's folder; both paths are compared with "/" as the separator.
            If Replace(openfile.FileName, "\", "/") <> Replace(getdatapath() & getfname(openfile.FileName), "\", "/") Then
                FileCopy(openfile.FileName, getdatapath() & getfname(openfile.FileName))
                ' siteinfo is treated as holding one row: if any rows exist, all of them are
                ' updated; otherwise one row is inserted.
                If dcount("id", "siteinfo", Nothing) > 0 Then
                    cmd = New OleDbCommand("UPDATE siteinfo set logo = " & ssql(getfname(openfile.FileName), "text"), dbconn)
                Else
                    cmd = New OleDbCommand("INSERT INTO siteinfo(logo) VALUES (" & ssql(getfname(openfile.FileName), "text") & ")", dbconn)

                End If
                ' If the write fails, the sub returns before the preview changes, but the copied
                ' file stays in the data folder.
                Try
                    cmd.ExecuteNonQuery()

                Catch
                    Exit Sub
                End Try
                cmd.Dispose()

            End If

            ' The preview shows the copy in the data folder, which is the chosen file itself when
            ' it already lived there.
            preview.ImageLocation = getdatapath() & getfname(openfile.FileName)

        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' With no logo stored there is nothing to remove; otherwise the user must confirm.
        If dlookup("logo", "siteinfo", Nothing) <> "" Then
            If MsgBox("Are you sure you want to remove the current logo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Are you sure?") = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        preview.Image = Nothing
        ' This clears the logo on every siteinfo row but leaves the image file on disk; errors are
        ' ignored.
        Dim cmd As New OleDbCommand("UPDATE siteinfo set logo = null", dbconn)

        Try
            cmd.ExecuteNonQuery()
            cmd.Dispose()
        Catch
        End Try

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Cancel leaves the shared globals unchanged from their values before the dialog opened.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class

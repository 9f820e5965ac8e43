Imports System.Data.OleDb
''' <summary>
''' Dialog that lists the gases that are not deleted, adds new gases by name, and marks a gas
''' deleted when the user picks it from the list and confirms.
''' </summary>
Public Class addgas
    Private Sub addgas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' valueback holds a gas id only when this dialog adds one.
        valueback = ""
        ' The help file is looked for in the folder held in glob.gapppos, and the whole form opens
        ' help keyword 5.
        Me.HelpProvider1.HelpNamespace = glob.gapppos & "\BreathGAS.chm"
        Me.HelpProvider1.SetHelpKeyword(Me, 5)
        ' Deleted gases keep their rows with deleted set to -1, so every list query here filters
        ' them out.
        bits.poplistboxvd("SELECT gasid, gasname from gas where deleted <> -1 order by gasname", Me.curgas)
        poplang()
    End Sub
    ''' <summary>
    ''' Each translation row names a control by labelname, reached through up to three nested
    ''' containers given in parent1, parent2 and parent3, and sets that control's text to labeltext.
    ''' </summary>
    Sub poplang()
        'add translations by default language
        Dim dta As New OleDb.OleDbDataAdapter
        Dim cmd As OleDbCommand
        Dim dtb As DataTable
        Dim dst As DataSet

        dtb = New DataTable
        dst = New DataSet

        cmd = New OleDbCommand("select [labelname],[labeltext],[parent1],[parent2],[parent3] from [translation] where [languageid] = " & glanguageid & " and formname = 'addgas' order by [parent1],[parent2],[parent3],[labelname]", dbconn)
        cmd.CommandType = CommandType.Text
        dta.SelectCommand = cmd
        Try
            dta.Fill(dst) 'this connects to a data source and populates a previously defined set of data tables
        Catch ex As OleDbException
            ' Both translated strings must be non-empty; otherwise the English text and the raw
            ' OleDb error are shown instead.
            If bits.getmsg(128) <> "" And bits.getmsg(149) <> "" Then MsgBox(bits.getmsg(128), MsgBoxStyle.Exclamation, bits.getmsg(149)) Else MsgBox("An error occured translating the form, the raw error message follows:" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Error")
            dst.Dispose()
            dst = Nothing
            dtb.Dispose()
            dtb = Nothing
            cmd.Dispose()
            cmd = Nothing
            dta.Dispose()
            dta = Nothing
            ' Leaving here means the form keeps its design-time text.
            Exit Sub
        End Try

        dtb = dst.Tables(0) 'first data table
        Dim r As DataRow
        For Each r In dtb.Rows

            Try 'if parent is invalid it throws an error we should ignore since it's just in here (probably) as a development aid. 
                If Not IsDBNull(r("parent1")) Then
                    ' Concatenating with "" turns each field into a string for the name lookup; a
                    ' row with parent1 "GroupBox1", no parent2 and labelname "Label1" sets the
                    ' text of GroupBox1.Controls("Label1").
                    With Me.Controls("" & r("parent1") & "")
                        If Not IsDBNull(r("parent2")) Then
                            With .Controls("" & r("parent2") & "")
                                If Not IsDBNull(r("parent3")) Then
                                    With .Controls("" & r("parent3") & "")
                                        .Controls("" & r("labelname") & "").text = r("labeltext")
                                    End With
                                Else
                                    .Controls("" & r("labelname") & "").text = r("labeltext")
                                End If
                            End With
                        Else
                            .Controls("" & r("labelname") & "").text = r("labeltext")
                        End If
                    End With
                Else
                    ' A row with no parent1 names a control placed directly on the form.
                    Me.Controls("" & r("labelname") & "").text = r("labeltext")
                End If
            Catch
            End Try

        Next
        dst.Dispose()
        dst = Nothing
        dtb.Dispose()
        dtb = Nothing
        cmd.Dispose()
        cmd = Nothing
        dta.Dispose()
        dta = Nothing
    End Sub
    Private Sub savebut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles savebut.Click
        Dim res As Object
        Dim mymsg As String = ""
        Dim mycaption As String = ""
        mycaption = bits.getmsg(143)
        If mycaption = "" Then mycaption = "Missing Data"
        ' A name of spaces only is trimmed to "" and counts as missing.
        If IsNothing(Me.gasname.Text) Or Trim(Me.gasname.Text) = "" Then
            mymsg = bits.getmsg(309)
            If mymsg = "" Then mymsg = "You have not entered a gas"
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
            Me.gasname.Focus()
        Else
            ' The name is quoted through bits.ssql, and only gases that are not deleted are
            ' matched, so a deleted gas's name can be added again.
            res = bits.dlookup("gasid", "gas", "gasname = " & bits.ssql(Me.gasname.Text, "text") & " and deleted <> -1")

            ' An empty result means no live gas has this name; a duplicate name skips the insert
            ' without any message.
            If res = "" Then
                Dim cmd As New OleDbCommand("INSERT INTO gas(gasname) VALUES (?)", dbconn)
                cmd.Parameters.AddWithValue("?", Me.gasname.Text)
                Try
                    cmd.ExecuteNonQuery()
                    ' The largest gasid after the insert is taken as the id of the row just added.
                    valueback = bits.dmax("gasid", "gas", Nothing)
                Catch
                    mymsg = bits.getmsg(150)
                    mycaption = bits.getmsg(149)
                    If mymsg = "" Or mycaption = "" Then
                        mymsg = "Error saving data, please restart the Breath Gas Analysis Software and try again"
                        mycaption = "Error"
                    End If
                    MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
                End Try
                cmd.Dispose()
            End If
            ' The box is cleared and the list reloaded whether or not a row was inserted.
            Me.gasname.Text = Nothing
            bits.poplistboxvd("SELECT gasid, gasname from gas where deleted <> -1 order by gasname", Me.curgas)
        End If
    End Sub

    Private Sub closebut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closebut.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Choosing any item in the list starts the delete prompt.
    ''' </summary>
    Private Sub curgas_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles curgas.SelectedIndexChanged
        Dim cmd As OleDbCommand
        Dim mymsg As String = ""
        Dim mycaption As String = ""
        mycaption = bits.getmsg(147)
        If mycaption = "" Then mycaption = "Are you sure?"
        mymsg = bits.getmsg(310)
        If mymsg = "" Then mymsg = "Are you sure you want to delete this gas?"
        ' With no item selected (index -1), the prompt and update are skipped and the list is only
        ' reloaded.
        If Me.curgas.SelectedIndex > -1 Then
            ' Answering No leaves before the reload, so the list and its selection stay as they
            ' were.
            If MsgBox(mymsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, mycaption) = MsgBoxResult.No Then Exit Sub
            cmd = New OleDbCommand("UPDATE gas set deleted = -1 where gasid = ?", dbconn)
            ' The selected item's Value fills the single ? placeholder as the gasid.
            cmd.Parameters.AddWithValue("?", CType(Me.curgas.SelectedItem, ValueDescriptionPair).Value)
            Try
                cmd.ExecuteNonQuery()
            Catch
                mymsg = bits.getmsg(150)
                mycaption = bits.getmsg(149)
                If mymsg = "" Or mycaption = "" Then
                    mymsg = "Error saving data, please restart the Breath Gas Analysis Software and try again"
                    mycaption = "Error"
                End If
                MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
            End Try
            cmd.Dispose()
        End If
        ' After a delete the gas drops out of the reloaded list because its deleted flag is now
        ' -1.
        bits.poplistboxvd("SELECT gasid, gasname from gas where deleted <> -1 order by gasname", Me.curgas)
    End Sub
End Class

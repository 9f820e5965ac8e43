Imports System.Data.OleDb
''' <summary>
''' Views and edits the single siteinfo row that printresults prints in the report header. The logo
''' column belongs to the printout dialog and is not touched here.
''' </summary>
Public Class siteinfo

    Dim fields() As String = {"surgery", "addr1", "addr2", "addr3", "addr4", "postcode", "telno", "faxno"}

    Private Sub siteinfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each f As String In fields
            Me.Controls(f).Text = dlookup(f, "siteinfo")
        Next
    End Sub

    Private Sub savebut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles savebut.Click
        Dim cmd As OleDbCommand
        Dim mymsg As String, mycaption As String
        ' One row only: an update has no WHERE, as the printout dialog's logo update.
        If dcount("id", "siteinfo", Nothing) > 0 Then
            cmd = New OleDbCommand("UPDATE siteinfo set surgery = ?, addr1 = ?, addr2 = ?, addr3 = ?, addr4 = ?, postcode = ?, telno = ?, faxno = ?", dbconn)
        Else
            cmd = New OleDbCommand("INSERT INTO siteinfo(surgery,addr1,addr2,addr3,addr4,postcode,telno,faxno) VALUES (?,?,?,?,?,?,?,?)", dbconn)
        End If
        For Each f As String In fields
            cmd.Parameters.AddWithValue("?", Me.Controls(f).Text)
        Next
        Try
            cmd.ExecuteNonQuery()
        Catch
            mymsg = getmsg(150)
            mycaption = getmsg(149)
            If mymsg = "" Or mycaption = "" Then
                mymsg = "Error saving data, please restart the Breath Gas Analysis Software and try again"
                mycaption = "Error"
            End If
            MsgBox(mymsg, MsgBoxStyle.Exclamation, mycaption)
        End Try
        cmd.Dispose()
    End Sub

    Private Sub closebut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closebut.Click
        Me.Close()
    End Sub
End Class

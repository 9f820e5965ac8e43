''' <summary>
''' Dialog that collects a date range and a set of gases for export. Cancel just closes; OK writes
''' the dates, the units and the gas ids into shared variables as text joined by "|", and the caller
''' is expected to read them after checking DialogResult.
''' </summary>
Public Class excelout

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If gas.SelectedItems.Count <= 0 Then
            MsgBox("You have not selected any gases to export")
            Exit Sub
        End If
        gdatefrom = readingfrom.Text
        gdateto = readingto.Text
        gunits = ""
        ggasids = ""
        Dim r As ValueDescriptionPair
        For Each r In gas.SelectedItems
            If gunits = "" Then
                ' Takes the text after " [" and drops "]", so "CO2 [ppm]" gives "ppm"; with no "
                ' [", InStr gives 0 and only the first character is dropped.
                gunits = Replace(Trim(Mid(r.Description, InStr(1, r.Description, " [") + 2)), "]", "")
                ggasids = r.Value
            Else
                gunits = gunits & "|" & Replace(Trim(Mid(r.Description, InStr(1, r.Description, " [") + 2)), "]", "")
                ggasids = ggasids & "|" & r.Value
            End If
        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub excelout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lists each gas once that has readings for this patient not marked deleted (-1).
        bits.poplistboxvd3("SELECT distinct readings.gasid, gasname, [unit] from readings inner join gas on readings.gasid = gas.gasid where readings.patientid = " & patientid.Text & " and readings.deleted <> -1", gas)
        ' Both dates default to today.
        readingfrom.Text = Format(Now, "short date")
        readingto.Text = Format(Now, "short date")
    End Sub
End Class

''' <summary>
''' Lets the user create or edit a translation of the program's English interface texts into another
''' language. Choosing an entry in languageid sets inuse, swaps in the languagetext name box when
''' the entry's value is 0, and calls poptrans. poptrans copies every English row (languageid 1) of
''' the translation table into transtable, adds any text already saved for the chosen language, and
''' shows the result in the translation grid. save_Click deletes that language's rows and inserts
''' one row per grid row, then resets the panel the same way clear_Click does. transtable columns
''' are found by position, not by name, which ties the grid to the SQL.
''' </summary>
Public Class translate

    ''' <summary>
    ''' True while a language is loaded for editing; autoclose, Button1_Click and the
    ''' unsaved-changes prompts ask for confirmation only while it is set.
    ''' </summary>
    Dim inuse As Boolean = False
    ''' <summary>
    ''' Its columns are unnamed, so all code uses positions: 0 id without its "t", 1 form name, 2
    ''' display form label, 3 English text, 4 translation, 5 label name, 6 to 8 parents. Go by these
    ''' positions, not by the local variable names in New.
    ''' </summary>
    Dim transtable As New DataTable
    ''' <summary>
    ''' poptrans clears this DataSet's Tables before adding transtable again, because a DataTable
    ''' can belong to only one DataSet at a time.
    ''' </summary>
    Dim trans As New DataSet

    Public Sub New()
        InitializeComponent()

        Dim id As New DataColumn
        Dim labelname As New DataColumn
        Dim formname As New DataColumn
        Dim labeltext As New DataColumn
        Dim translation As New DataColumn
        Dim parent1 As New DataColumn
        Dim parent2 As New DataColumn
        Dim parent3 As New DataColumn
        Dim textfield As New DataColumn

        ' The order of these Add calls fixes the column positions that poptrans, resettranstable
        ' and save_Click index into.
        transtable.Columns.Add(id)
        transtable.Columns.Add(formname)
        transtable.Columns.Add(labeltext)
        transtable.Columns.Add(labelname)
        transtable.Columns.Add(translation)
        transtable.Columns.Add(parent1)
        transtable.Columns.Add(parent2)
        transtable.Columns.Add(parent3)
        transtable.Columns.Add(textfield)

    End Sub

    Private Sub translate_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The filter languageid > 1 leaves English (id 1) out of the list, because English is the
        ' source text that every translation is built from.
        Call popcombofunc("SELECT [languageid],[language] from [languages] where [languageid] > 1 order by [language]", languageid, "language")

        '************************************************************Help File
        Me.HelpProvider1.HelpNamespace = gapppos + "\BreathGAS.chm"
        Me.HelpProvider1.SetHelpKeyword(Me, 3)
        ' Timer1 ticks once after load; its handler turns itself off.
        Me.Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns False when the user declines to discard edits in progress. Otherwise it hides the
    ''' form through outerwin.hidetrans and returns True.
    ''' </summary>
    Public Function autoclose() As Boolean
        If inuse = True Then
            If MsgBox("Are you sure you want to close, you haven't saved any changes to the language currently being edited", MsgBoxStyle.Exclamation + vbYesNo, "Are you sure?") = vbNo Then
                autoclose = False
            Else
                outerwin.hidetrans()
                autoclose = True
            End If
        Else
            outerwin.hidetrans()
            autoclose = True
        End If
    End Function

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        If IsNothing(ff) = False Then
            ff.Unfreeze(False)
        End If
        ' Disabling the timer here makes it run only once per load.
        Timer1.Enabled = False
    End Sub

    Private Sub save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles save.Click
        ' With nothing selected, the button does nothing.
        If languageid.SelectedIndex > -1 Then

            Dim newid As Long
            Dim i As Long
            Dim query As System.Data.OleDb.OleDbCommand
            Dim incomplete As Boolean
            ' Value 0 is the new-language entry, so a name must be typed before anything is
            ' written.
            If CType(languageid.SelectedItem, ValueDescriptionPair).Value = 0 Then
                incomplete = IsNothing(languagetext.Text) Or languagetext.Text = ""
                If incomplete = True Then
                    MsgBox("You have not entered a language identifier", MsgBoxStyle.Exclamation, "No Language Identifier")
                    Exit Sub
                End If
            End If

            'check for incomplete translation
            For i = 0 To translation.Rows.Count - 1
                ' The null check comes first, so the string comparison below only sees real
                ' values. Answering Yes leaves the loop, so the user is asked at most once however
                ' many cells are blank.
                incomplete = IsNothing(translation.Rows(i).Cells(4).Value) Or IsDBNull(translation.Rows(i).Cells(4).Value)
                If incomplete = True Then
                    If MsgBox("You have not entered a complete translation, ok to continue saving?", MsgBoxStyle.Exclamation + vbYesNo, "Ok to continue?") = vbNo Then
                        Exit Sub
                    Else
                        Exit For
                    End If
                End If
                incomplete = (translation.Rows(i).Cells(4).Value = "")
                If incomplete = True Then
                    If MsgBox("You have not entered a complete translation, ok to continue saving?", MsgBoxStyle.Exclamation + vbYesNo, "Ok to continue?") = vbNo Then
                        Exit Sub
                    Else
                        Exit For
                    End If
                End If
            Next i

            'have permission to save, get id
            newid = 0

            ' The name box is visible only in new-language mode, which
            ' languageid_SelectedIndexChanged turns on.
            If languagetext.Visible = True Then
                query = New System.Data.OleDb.OleDbCommand("INSERT INTO languages([language],uni) VALUES (" _
                        & ssql(languagetext.Text, "text") & ",-1)", dbconn)
                query.ExecuteNonQuery()
                ' The id of the new row is read back by searching for the name that was just
                ' inserted.
                newid = dmax("languageid", "languages", "[language] = " & ssql(languagetext.Text, "text"))
            Else
                newid = CType(languageid.SelectedItem, ValueDescriptionPair).Value
            End If

            'clear the translation table for that language
            query = New System.Data.OleDb.OleDbCommand("DELETE from [translation] where [languageid] = " & newid, dbconn)
            query.ExecuteNonQuery()

            ' Cells(4), the translation, is stored as labeltext. textfield is rebuilt by putting
            ' "t" before the id in Cells(0), so id 12 becomes "t12" and matches the key of the
            ' English row.
            For i = 0 To translation.Rows.Count - 1
                'insert every row in the tranlation datagridview as new translations
                query = New System.Data.OleDb.OleDbCommand("INSERT INTO [translation]([languageid],[formname],[labelname]," _
                                                            & "[labeltext],[parent1],[parent2]," _
                                                            & "[parent3],[textfield]) VALUES (" _
                                                            & ssql(newid, "num") & "," _
                                                            & ssql(translation.Rows(i).Cells(1).Value, "text") & "," _
                                                            & ssql(translation.Rows(i).Cells(5).Value, "text") & "," _
                                                            & ssql(translation.Rows(i).Cells(4).Value, "text") & "," _
                                                            & ssql(translation.Rows(i).Cells(6).Value, "text") & "," _
                                                            & ssql(translation.Rows(i).Cells(7).Value, "text") & "," _
                                                            & ssql(translation.Rows(i).Cells(8).Value, "text") & "," _
                                                            & ssql("t" & translation.Rows(i).Cells(0).Value, "text") & ")", dbconn)
                query.ExecuteNonQuery()
            Next i
            'now reset translation panel

            query.Dispose()

            translation.DataSource = Nothing
            translation.Visible = False
            languagetext.Visible = False
            languagetext.Text = Nothing
            languageid.Visible = True
            ' Setting -1 raises SelectedIndexChanged, but that handler ignores -1, so the panel
            ' stays reset.
            languageid.SelectedIndex = -1
            save.Enabled = False
            clear.Enabled = False
            inuse = False
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        If inuse = True Then
            If MsgBox("Are you sure you want to close, you haven't saved any changes to the language currently being edited", MsgBoxStyle.Exclamation + vbYesNo, "Are you sure?") = vbNo Then
                Exit Sub
            End If
        End If
        outerwin.hidetrans()
    End Sub

    Private Sub languageid_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles languageid.SelectedIndexChanged
        If languageid.SelectedIndex > -1 Then
            inuse = True
            save.Enabled = True
            clear.Enabled = True
            ' poptrans still runs for value 0, which fills the grid with blank translations.
            If CType(languageid.SelectedItem, ValueDescriptionPair).Value = 0 Then
                languageid.Visible = False
                languagetext.Visible = True
                languagetext.Focus()
            End If
            Call poptrans()
        End If

    End Sub

    Public Sub poptrans()
        ' The selected language value is read before the grid is rebuilt. It selects either a
        ' lookup of existing text or blank cells.
        Dim sourcelang As Object = CType(languageid.SelectedItem, ValueDescriptionPair).Value

        Dim row As DataRow
        Dim newRow As DataRow
        ' Clearing both the rows and the DataSet's table list lets poptrans run again after
        ' another language is chosen.
        transtable.Rows.Clear()
        trans.Tables.Clear()
        Dim sql As New System.Data.OleDb.OleDbCommand("SELECT [textfield],[formname],[labelname],[labeltext],[parent1],[parent2],[parent3] from [translation] where [languageid] = 1 order by [formname]", dbconn)
        sql.CommandType = Data.CommandType.Text

        Dim da As New System.Data.OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        da.SelectCommand = sql

        'catches any error we might have....
        Try
            da.Fill(dt)
        Catch ex As System.Data.OleDb.OleDbException
            ' On a load error the objects are released and the method exits before the grid is
            ' bound, so the grid stays hidden.
            MessageBox.Show("An error occured populating the list, " _
            & "the raw error message follows:" & vbNewLine & vbNewLine _
            & ex.Message, "Error")
            sql.Dispose()
            sql = Nothing
            da.Dispose()
            da = Nothing
            dt.Dispose()
            dt = Nothing
            Exit Sub
        End Try
        For Each row In dt.Rows
            ' Rows without a textfield are skipped, because that key is needed both for the lookup
            ' and for saving.
            If IsDBNull(row(0)) = False Then
                newRow = transtable.Rows.Add
                ' Every "t" is removed, so "t12" becomes "12". save_Click puts the prefix back.
                newRow(0) = row(0).ToString.Replace("t", "")
                If IsDBNull(row(1)) = False Then
                    newRow(1) = row(1)
                    ' Turns the internal form name into the label shown in the Form Name column,
                    ' for example "outerwin" becomes "Main Window". Unknown or null names show
                    ' "Misc".
                    Select Case row(1)
                        Case "front"
                            newRow(2) = "Patients"
                        Case "outerwin"
                            newRow(2) = "Main Window"
                        Case "printout"
                            newRow(2) = "Print Options"
                        Case "siteinfo"
                            newRow(2) = "Health Care Professionals Information"
                        Case "printoptions", "print"
                            newRow(2) = "Print"
                        Case "addgas"
                            newRow(2) = "Manage Available Gases"
                        Case Else
                            newRow(2) = "Misc"
                    End Select
                Else
                    newRow(1) = Nothing
                    newRow(2) = "Misc"
                End If
                newRow(3) = row(3)
                If sourcelang > 0 Then
                    ' The existing text is matched on the original key row(0), which still
                    ' includes its "t".
                    newRow(4) = dlookup("labeltext", "translation", "languageid = " & sourcelang & " and textfield = " & ssql(row(0), "text"))
                Else
                    ' A new language starts with empty cells, which the save check then reports as
                    ' incomplete.
                    newRow(4) = Nothing
                End If

                newRow(5) = row(2)
                newRow(6) = row(4)
                newRow(7) = row(5)
                newRow(8) = row(6)
                newRow.AcceptChanges()
            End If
        Next

        'release objects
        sql.Dispose()
        sql = Nothing
        da.Dispose()
        da = Nothing
        dt.Dispose()
        dt = Nothing

        trans.Tables.Add(transtable)
        translation.DataSource = transtable
        translation.Refresh()
        translation.Visible = True

        ' Runs after DataSource is set, because the grid creates its columns from transtable only
        ' at binding time.
        resettranstable()


    End Sub

    Public Sub resettranstable()
        With Me.translation
            ' Only columns 2, 3 and 4 stay visible. Columns 2 and 3 are read-only, so only the
            ' translation can be edited.
            .Columns(0).Visible = False
            .Columns(1).Visible = False
            .Columns(5).Visible = False
            .Columns(6).Visible = False
            .Columns(7).Visible = False
            .Columns(8).Visible = False
            .Columns(2).HeaderText = "Form Name"
            .Columns(2).ReadOnly = True
            .Columns(3).HeaderText = "English"
            .Columns(3).ReadOnly = True
            .Columns(4).HeaderText = "Translation"
            ' Widths are fractions of the grid width: a 1000-pixel grid gives 150, 400 and 400.
            .Columns(2).Width = 0.15 * translation.Width
            .Columns(3).Width = 0.4 * translation.Width
            .Columns(4).Width = 0.4 * translation.Width

            .Columns(3).DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .Columns(4).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        End With
    End Sub

    ''' <summary>
    ''' setlang calls this on every open form. This form's texts are English only, so there is
    ''' nothing to load.
    ''' </summary>
    Public Sub poplang()
    End Sub

    Private Sub clear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles clear.Click
        ' Asks whether or not inuse is set, then applies the same reset that save_Click uses.
        If MsgBox("Are you sure you want to clear, you haven't saved any changes to the language currently being edited", MsgBoxStyle.Exclamation + vbYesNo, " Are you sure?") = vbNo Then
            Exit Sub
        End If

        translation.DataSource = Nothing
        translation.Visible = False
        languagetext.Visible = False
        languagetext.Text = Nothing
        languageid.Visible = True
        languageid.SelectedIndex = -1
        save.Enabled = False
        clear.Enabled = False
        inuse = False


    End Sub

End Class

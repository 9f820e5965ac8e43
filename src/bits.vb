' Shared helpers for a desktop app that keeps patients and their gas readings in an OLE DB
' database, reached through the global connection dbconn. Most functions run SQL on dbconn, fill a
' DataTable or DataSet and copy the values into a combo box, list box, grid, grid cell or a single
' returned value. dlookup is reused by the others, and getmsg uses it to supply translated
' captions. excelexport writes one patient's filtered readings to a new workbook through Excel
' automation, with one worksheet per gas and unit. Other helpers build SQL literals and search
' criteria, convert readings with getcohb and its inverse getppm, set up serial ports, find port
' names in the registry, and walk the global openforms array to close, resize or relabel forms.
Imports System.Data.oledb
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.IO.Ports
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Resources
Imports Microsoft.Win32
Imports System.Runtime.InteropServices


Module bits
    ''' <summary>
    ''' Asks for a target .xls file. Returns its path on success, "none" when the patient has no
    ''' matching readings, and "" on cancel or any error. patientid goes into the SQL as it is
    ''' given. The date range comes from the globals gdatefrom and gdateto, and the gas and unit
    ''' filter comes from gunits and ggasids.
    ''' </summary>
    Public Function excelexport(ByVal patientid) As String
        Dim savefile As New SaveFileDialog
        savefile.CheckFileExists = False
        savefile.Title = "Select Filename For Exported Excel File"
        savefile.InitialDirectory = gapppos
        savefile.Filter = "Excel Files (*.xls)|*.xls"
        savefile.FilterIndex = 1
        savefile.RestoreDirectory = True
        ' Everything below needs a chosen file name. Cancelling skips to the final Return "".
        If savefile.ShowDialog() = DialogResult.OK Then
            Dim patrow As DataRow
            Dim dadapter As OleDbDataAdapter
            Dim ddt As DataTable
            Dim dbcombicomm As OleDbCommand
            Dim expobject, expworkbooks, exprangesheet As Object
            Dim sheetname As String
            Dim lastrow As Object
            Dim pgnum As Integer
            Dim othersearch As String
            othersearch = ""
            pgnum = 0
            Dim unitlist As Object
            Dim gaslist As Object
            Dim curgasid As Long
            Dim curunit As String
            Dim cgas As Integer
            Dim expworkbook As Object

            'sort units for search
            unitlist = Split(gunits, "|")
            ' The units and the gas ids are paired by position, so gunits and ggasids must list the
            ' same number of entries in the same order.
            gaslist = Split(ggasids, "|")
            'split options selected
            For cgas = 0 To unitlist.length - 1
                ' Each pair becomes one bracketed clause, and the clauses are joined with OR. For
                ' example, units "a|b" and gas ids "1|2" give (readings.gasid = 1 and
                ' readings.[unit] = 'a') OR (readings.gasid = 2 and readings.[unit] = 'b'). The
                ' whole filter is then wrapped as " and (...)" so it can follow the WHERE clause.
                If othersearch = "" Then
                    othersearch = "(readings.gasid = " & gaslist(cgas).ToString & " and readings.[unit] = " & ssql(unitlist(cgas).ToString, "text") & ")"
                Else
                    othersearch = othersearch & " OR (readings.gasid = " & gaslist(cgas).ToString & " and readings.[unit] = " & ssql(unitlist(cgas).ToString, "text") & ")"
                End If
            Next
            If Not othersearch = "" Then
                othersearch = " and (" & othersearch & ")"
            End If

            'do db part
            dbcombicomm = New OleDbCommand("SELECT patients.title, patients.surname, patients.firstname, patients.addr1, patients.addr2, patients.addr3, patients.addr4, patients.addr5, patients.postcode, patients.sex, patients.patientno, patients.dob, readings.readingdate, readings.readingid, readings.reading, readings.deleted, patients.patientid, readings.gasid, readings.unit FROM patients INNER JOIN readings ON patients.patientid = readings.patientid WHERE readings.deleted = 0 And readings.patientid = " & patientid & " and readings.readingdate between #" & Format(CDate(gdatefrom & " 00:00"), "MM\/dd\/yyyy HH\:mm") & "# and #" & Format(CDate(gdateto & " 23:59"), "MM\/dd\/yyyy HH\:mm") & "# " & othersearch & " ORDER BY readings.gasid, readings.[unit], readings.readingdate, readings.readingid", dbconn)
            dbcombicomm.CommandType = CommandType.Text
            dadapter = New OleDbDataAdapter
            ddt = New DataTable
            dadapter.SelectCommand = dbcombicomm
            ' Fill errors are caught through Err rather than Try. On an error the message shows
            ' Err.Description, and the function returns "" after disposing the command, the
            ' adapter and the table.
            On Error Resume Next
            dadapter.Fill(ddt)
            If Not Err.Number = 0 Then
                MessageBox.Show("An error occured populating the report, the raw error message follows:" & vbNewLine & vbNewLine & Err.Description, "Error")
                dbcombicomm.Dispose()
                dadapter.Dispose()
                ddt.Dispose()
                Return ""
                Exit Function
            Else
                ' An empty result returns "none" before Excel is touched, so "no data" and a
                ' failure ("") give different results.
                If Not ddt.Rows.Count > 0 Then
                    Return "none"
                    Exit Function
                End If
            End If

' GetObject with no path succeeds only when an Excel instance is already running. In that case the
' user is asked to close it and the check repeats. pgnum counts the prompts, so after three
' prompts (pgnum 0, 1 and 2) the fourth pass finds 3 and goes to nogo. When no instance is
' running, CreateObject starts a new one, and a failure there also goes to nogo.
dostart:
            On Error Resume Next
            expobject = GetObject(, "Excel.Application")
            If Not Err.Number = 0 Then
                Err.Clear()
                On Error GoTo nogo
                expobject = CreateObject("Excel.Application") 'start excel
            Else
                If pgnum = 3 Then
                    On Error GoTo nogo
                    ' The Excel that the user has open is not this export's to quit.
                    expobject = Nothing
                    GoTo nogo
                Else
                    MsgBox("A copy of Microsoft Excel is already running, please close this instance and click ok when ready", MsgBoxStyle.Exclamation, "Excel Already Open")
                    pgnum = pgnum + 1
                    GoTo dostart
                End If
            End If
            ' From here on, pgnum and lastrow are reused. pgnum is the worksheet row being
            ' written, and lastrow is the running number shown in column A.
            On Error GoTo nogo
            pgnum = 0 'header row
            sheetname = "" 'sheet name: gas and unit
            curgasid = 0 'gasid for this reading
            curunit = "" 'unit for this reading
            cgas = 0
            With expobject
                expworkbooks = .workbooks
                .Visible = 0 'hide excel
                expworkbook = .Workbooks.Add 'add empty workbook
            End With
            lastrow = -1
            For Each patrow In ddt.Rows 'for each record
                ' A change of gasid or unit starts the next worksheet. worksheets(cgas) reuses the
                ' sheets that a new workbook already has. Once cgas passes their count, that
                ' lookup fails under Resume Next and a sheet is added instead. pgnum resets to 4,
                ' so the first reading lands on row 5 under the headings in row 4. lastrow resets
                ' to -1, so that reading is numbered 0.
                If patrow("gasid") <> curgasid Or patrow("unit") <> curunit Then 'if gasid has changed
                    cgas = cgas + 1
                    ' Clearing Err first means the test after the lookup sees only that lookup's
                    ' failure.
                    Err.Number = 0
                    On Error Resume Next
                    exprangesheet = expworkbook.worksheets(cgas)
                    If Not Err.Number = 0 Then
                        exprangesheet = expworkbook.worksheets.Add
                    End If
                    Err.Number = 0
                    On Error GoTo nogo
                    lastrow = -1
                    pgnum = 4
                End If
                ' The name is rebuilt on every record from the gas table's name plus the unit in
                ' brackets. The characters removed below are ones that Excel refuses in sheet
                ' names, and Left(..., 31) keeps the name within Excel's 31-character limit. For
                ' example, gas "CO" with unit "u/v" becomes "CO (uv)".
                sheetname = dlookup("gasname", "gas", "gasid = " & patrow("gasid")) & " (" & patrow("unit") & ")"
                sheetname = sheetname.Replace("/", "")
                sheetname = sheetname.Replace("\", "")
                sheetname = sheetname.Replace("*", "")
                sheetname = sheetname.Replace("?", "")
                sheetname = sheetname.Replace("[", "")
                sheetname = sheetname.Replace("]", "")
                sheetname = Left(sheetname, 31)
                exprangesheet.Name = sheetname
                ' Rows 1, 2 and 4 hold the patient line, the gas line and the column headings.
                ' They are rewritten with the same values on each record of a sheet. The heading
                ' captions come from getmsg with any colon removed.
                With exprangesheet
                    .Rows("1:1").Font.Bold = True
                    .cells(1, 1).Value = ("Patient: " & Trim(Trim(patrow("firstname")) & " " & Trim(patrow("surname"))))
                    .Rows("1:1").MergeCells = True
                    .Rows("2:2").Font.Bold = True
                    .cells(2, 1).Value = ("Gas: " & dlookup("gasname", "gas", "gasid = " & patrow("gasid")) & " [" & patrow("unit") & "]")
                    .Rows("2:2").MergeCells = True

                    .Rows("4:4").Font.Bold = True
                    .Columns("A:A").ColumnWidth = 10
                    .cells(4, 1).value = Replace(getmsg(296), ":", "")
                    .Columns("B:B").ColumnWidth = 16
                    .cells(4, 2).value = Replace(getmsg(295), ":", "")
                    .Columns("C:C").ColumnWidth = 14
                    .Columns("C:C").HorizontalAlignment = -4152
                    .cells(4, 3).value = Replace(getmsg(316), ":", "")

                    ' Each record takes the next row. For example, the third reading of a sheet
                    ' goes to row 7 with 2 in column A. A null date or reading leaves its cell
                    ' empty, and the reading is written with its unit appended.
                    pgnum = pgnum + 1
                    lastrow = lastrow + 1
                    .cells(pgnum, 1).value = lastrow
                    If Not IsDBNull(patrow("readingdate")) Then
                        .cells(pgnum, 2).value = patrow("readingdate")
                    End If
                    If Not IsDBNull(patrow("reading")) Then
                        .cells(pgnum, 3).value = patrow("reading") & " " & patrow("unit")
                    End If
                    .Columns("A:A").HorizontalAlignment = -4131
                    .Columns("B:B").HorizontalAlignment = -4131
                End With
                ' Remembering the pair after writing the row is what lets the test at the top of
                ' the loop spot the first record of the next pair.
                curgasid = patrow("gasid")
                curunit = patrow("unit")
            Next
            ' Alerts are off only around SaveAs, so an existing file with the same name is
            ' replaced without Excel asking.
            expobject.Application.DisplayAlerts = False
            expworkbook.SaveAs(filename:=savefile.FileName)
            expobject.Application.DisplayAlerts = True
            ' Collecting twice and waiting for finalizers releases COM wrappers that .NET still
            ' holds. FinalReleaseComObject then drops the sheet, workbook, workbooks and
            ' application references. The workbook is already saved, so it is closed without
            ' saving again.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
            If Not IsNothing(exprangesheet) Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(exprangesheet)
            exprangesheet = Nothing
            expworkbook.Close(SaveChanges:=False)
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(expworkbook)
            expworkbook = Nothing
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(expworkbooks)
            expworkbooks = Nothing

            expobject.Quit()
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(expobject)

            expobject = Nothing
            ' After Quit, each process named EXCEL is ended. Errors from processes that have
            ' already exited are ignored.
            On Error Resume Next
            Dim prcs() As Process = Process.GetProcessesByName("EXCEL")
            For Each prc As Process In prcs
                prc.Kill()
            Next
            On Error GoTo 0

            Return savefile.FileName
            Exit Function
nogo:
            ' Reached from any failure while On Error GoTo nogo is active, and also when the
            ' prompts about a running instance run out.
            MsgBox(Err.Description & vbNewLine & vbNewLine & "Cannot export to Excel", MsgBoxStyle.Exclamation, "Error During Export")
            ' The hidden Excel that this export started is closed and released, so it does not
            ' stay running and block the next export. GoTo -1 ends the error being handled, so a
            ' failure here is skipped too.
            On Error GoTo -1
            On Error Resume Next
            expworkbook.Close(SaveChanges:=False)
            expobject.Quit()
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(expobject)
            expobject = Nothing
            On Error GoTo 0
            Return ""
            Exit Function
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Maps device code 1 or 2 to its display name. Any other code gives "".
    ''' </summary>
    Public Function getdev(ByVal app) As String
        Select Case app
            Case 1
                Return "Smokerlyzer"
            Case 2
                Return "Gastrolyzer"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Clears the filled openforms slots from 4 down to 0 and lowers formsopen by one for each. The
    ''' global autoclose is True during the walk and False on both exits after it. The first form
    ''' whose own autoclose is False stops the walk. ff.Unfreeze(False) is then called when ff is
    ''' set, and the function returns False. Slots above that form have already been cleared by
    ''' then.
    ''' </summary>
    Public Function closeforms() As Boolean
        Dim a As Integer
        If formsopen <= 0 Then Return True : Exit Function
        autoclose = True
        For a = 4 To 0 Step -1
            If Not IsNothing(openforms(a)) Then
                If openforms(a).autoclose = False Then
                    If Not IsNothing(ff) Then ff.Unfreeze(False)
                    autoclose = False
                    Return False
                    Exit Function
                Else
                    openforms(a) = Nothing
                    formsopen = formsopen - 1
                End If
            End If
        Next
        autoclose = False
        Return True
        Exit Function
    End Function

    ''' <summary>
    ''' Lists the first column of each row from sqlin, skipping nulls, and ends the list with
    ''' "&lt;Add To List&gt;". An empty result therefore still leaves that one entry. The combo is
    ''' cleared only after the query succeeds, so on failure it keeps its old items and the function
    ''' returns False after a message.
    ''' </summary>
    Public Function popcomboet(ByVal sqlin As String, ByVal combo As ComboBox) As Boolean
        Dim dbcombicomm As OleDbCommand
        Dim dadapter As OleDbDataAdapter
        Dim ddt As DataTable
        Dim dr As DataRow
        Dim dds As DataSet
        Dim xerr As OleDbException

        'populates a combo with a list

        'sqlin = sql
        '<combo> = combo name to populate

        dbcombicomm = New OleDbCommand(sqlin, dbconn)
        dbcombicomm.CommandType = CommandType.Text
        dadapter = New OleDbDataAdapter
        ddt = New DataTable
        dds = New DataSet
        dadapter.SelectCommand = dbcombicomm
        Try
            dadapter.Fill(dds)
        Catch xerr
            MessageBox.Show("An error occured reading the data, the raw error message follows:" & vbNewLine & vbNewLine & xerr.Message, "Error")
            dds.Dispose() : dds = Nothing
            ddt.Dispose() : ddt = Nothing
            dadapter.Dispose() : dadapter = Nothing
            Return False
            Exit Function
        End Try

        ddt = dds.Tables(0)
        combo.Items.Clear()
        For Each dr In ddt.Rows
            If Not IsDBNull(dr(0)) Then
                combo.Items.Add(dr(0))
            End If
        Next
        combo.Items.Add("<Add To List>")
        combo.Refresh()

        dds.Dispose() : dds = Nothing
        ddt.Dispose() : ddt = Nothing
        dadapter.Dispose() : dadapter = Nothing

        Return True
        Exit Function
    End Function

    ''' <summary>
    ''' func chooses the layout. It may carry a value to preselect after an underscore and is split
    ''' at the first one, so "gas_12" gives func "gas" and selval "12". A func that matches no
    ''' branch leaves the combo empty, and the function still returns True.
    ''' </summary>
    Public Function popcombofunc(ByVal sqlin As String, ByVal combo As ComboBox, ByVal func As String) As Boolean
        Dim dbcombicomm As OleDbCommand
        Dim dadapter As OleDbDataAdapter
        Dim ddt As DataTable
        Dim dr As DataRow
        Dim dds As DataSet
        Dim xerr As OleDbException
        Dim cnt As Object
        Dim selval As Object

        'populates a combo with a list

        'sqlin = sql
        '<combo> = combo name to populate

        dbcombicomm = New OleDbCommand(sqlin, dbconn)
        dbcombicomm.CommandType = CommandType.Text
        dadapter = New OleDbDataAdapter
        ddt = New DataTable
        dds = New DataSet
        dadapter.SelectCommand = dbcombicomm
        Try
            dadapter.Fill(dds)
        Catch xerr
            MessageBox.Show("An error occured reading the data, the raw error message follows:" & vbNewLine & vbNewLine & xerr.Message, "Error")
            dds.Dispose() : dds = Nothing
            ddt.Dispose() : ddt = Nothing
            dadapter.Dispose() : dadapter = Nothing
            Return False
            Exit Function
        End Try

        ddt = dds.Tables(0)
        combo.Items.Clear()
        selval = 0
        cnt = 0
        If InStr(1, func, "_") > 0 Then
            selval = Mid(func, InStr(1, func, "_") + 1)
            func = Mid(func, 1, InStr(1, func, "_") - 1)
        End If

        ' Item 0 is a blank pair, so cnt, which counts the non-null rows, equals each row's item
        ' index. For example, ids 5 and 12 with selval 12 give the items blank, 5, 12 and the add
        ' entry, and index 2 is selected. The trailing pair with value -1 is the add entry.
        If func = "gas" Then
            combo.Items.Add(New ValueDescriptionPair(0, ""))

            For Each dr In ddt.Rows
                If Not IsDBNull(dr(0)) Then
                    cnt = cnt + 1
                    combo.Items.Add(New ValueDescriptionPair(dr(0), dr(1)))
                    If Not selval = 0 Then
                        If selval = dr(0) Then combo.SelectedIndex = cnt
                    End If
                End If
            Next
            combo.Items.Add(New ValueDescriptionPair(-1, "<Add To List>"))
        ElseIf func = "gas2" Then
            For Each dr In ddt.Rows
                If Not IsDBNull(dr(0)) Then
                    combo.Items.Add(New ValueDescriptionPair(dr(0), dr(1) & " [" & dr(2) & "]"))
                    combo.SelectedIndex = 0
                End If
            Next
        ElseIf Mid(func, 1, 5) = "units" Then
            combo.Items.Add(getmsg(327))

            For Each dr In ddt.Rows
                If Not IsDBNull(dr(0)) Then
                    combo.Items.Add(dr(0))
                    If Not func = "units2" Then combo.SelectedIndex = 0
                End If
            Next
        ElseIf func = "language" Then
            combo.Items.Add(New ValueDescriptionPair(0, "<Add New Language>"))

            For Each dr In ddt.Rows
                If Not IsDBNull(dr(0)) Then
                    combo.Items.Add(New ValueDescriptionPair(dr(0), dr(1)))
                End If
            Next
        ElseIf func = "filtergas" Then
            combo.Items.Add(New ValueDescriptionPair(0, ""))

            For Each dr In ddt.Rows
                If Not IsDBNull(dr(0)) Then
                    cnt = cnt + 1
                    combo.Items.Add(New ValueDescriptionPair(dr(0), dr(1)))
                    If Not selval = 0 Then
                        If selval = dr(0) Then combo.SelectedIndex = cnt
                    End If
                End If
            Next
        End If
        combo.Refresh()

        dds.Dispose() : dds = Nothing
        ddt.Dispose() : ddt = Nothing
        dadapter.Dispose() : dadapter = Nothing

        Return True
        Exit Function

    End Function

    ''' <summary>
    ''' Tests a path by opening it for input on a free file number and closing it at once. Success
    ''' gives True. An error numbered 75 also gives True, and every other error gives False.
    ''' </summary>
    Public Function checkfile(ByVal filein) As Boolean
        Dim manufile As Integer

        manufile = FreeFile()

        On Error GoTo notexist

        FileOpen(manufile, filein, OpenMode.Input)
        FileClose(manufile)

        Return True
        Exit Function
notexist:
        If Not Err.Number = 75 Then
            Return False
        End If
        Return True
        Exit Function

    End Function

    ''' <summary>
    ''' Fetches caption number valin for the current glanguageid from the translation table, where
    ''' textfield is "t" followed by the number, so 296 looks up 't296'. An empty result falls back
    ''' to language 1, so a missing translation shows that language's text. Errors give "".
    ''' </summary>
    Public Function getmsg(ByVal valin) As String
        Dim msgtext As String

        On Error GoTo errorres

        msgtext = dlookup("labeltext", "translation", "languageid = " & glanguageid & " and textfield = 't" & valin & "'")

        If msgtext = "" Then
            msgtext = dlookup("labeltext", "translation", "languageid = 1 and textfield = 't" & valin & "'")
        End If

        Return msgtext
        Exit Function
errorres:

        Return ""
        Exit Function

    End Function
    ''' <summary>
    ''' Reopens the given port with fixed settings: 115200 baud, 8 data bits, no parity, one stop
    ''' bit and no handshake. Returns False if closing, configuring or opening fails, and True
    ''' otherwise. Both port arguments are untyped, so their members are bound at run time.
    ''' </summary>
    Public Function initialisecomm(ByVal commport, ByVal serialport, ByVal whatfor) As Boolean
        Try
            If serialport.isopen = True Then
                serialport.close()
            End If
        Catch ex As Exception
            Return False
            Exit Function
        End Try

        Try
            With serialport
                .PortName = commport
                .BaudRate = 115200
                .Parity = Ports.Parity.None
                .DataBits = 8
                .StopBits = Ports.StopBits.One
                .Handshake = Ports.Handshake.None
                .ParityReplace = 0
                ' ReceivedBytesThreshold is how many bytes must arrive before SerialPort raises
                ' DataReceived. It is 1024 when whatfor is 2, the same size as the read buffer set
                ' below, and otherwise 1, so every byte raises the event.
                If whatfor = 2 Then
                    .ReceivedBytesThreshold = 1024
                Else
                    .ReceivedBytesThreshold = 1
                End If
                ' DiscardNull drops incoming zero bytes. RTS and DTR are raised once the port
                ' opens.
                .DiscardNull = True
                .RtsEnable = True
                .DtrEnable = True
                .ReadBufferSize = 1024
                .WriteBufferSize = 1024
            End With

            ' An exception from Open counts as failure only when the port is still closed
            ' afterwards. Otherwise the function returns True.
            Try
                serialport.Open()
            Catch
                If serialport.isopen = False Then
                    GoTo outofit
                End If
            End Try
        Catch ex As Exception
            Return False
            Exit Function
        End Try

        Return True
        Exit Function
outofit:
        Return False
        Exit Function
    End Function
    ''' <summary>
    ''' Sets each filled openforms slot from 8 down to 0 to the global gwidth and gheight. When
    ''' formsopen is zero or below, no form is touched.
    ''' </summary>
    Public Function resizeforms() As Boolean
        Dim a As Integer
        If formsopen <= 0 Then Return True : Exit Function
        For a = 8 To 0 Step -1
            If Not IsNothing(openforms(a)) Then
                openforms(a).width = gwidth
                openforms(a).height = gheight
            End If
        Next
        Return True
        Exit Function
    End Function
    ''' <summary>
    ''' Applies the scan below to the global gdatapos rather than to an argument.
    ''' </summary>
    Public Function getdatapath() As String
        Dim filein As String
        Dim manudata As String
        Dim filepath As String
        Dim a As Long

        filepath = ""
        filein = gdatapos
        ' Keeps everything up to and including the last backslash or slash, or "" when there is none. For
        ' example, "x\y\z.mdb" gives "x\y\".
        For a = 1 To Len(filein)
            manudata = Mid(filein, a, 1)
            Select Case manudata
                Case "\", "/"
                    filepath = Left(filein, a)
            End Select
        Next
        Return filepath
    End Function
    Public Function getfname(ByVal filein As String) As String
        Dim a As Long
        Dim manudata As String
        Dim fname As String

        fname = ""
        ' Keeps the text after the last backslash or slash, for example "x\y\z.mdb" gives "z.mdb". With
        ' neither the result is "".
        For a = 1 To Len(filein)
            manudata = Mid(filein, a, 1)
            Select Case manudata
                Case "\", "/"
                    fname = Mid(filein, a + 1)
            End Select
        Next
        Return fname
    End Function
    ''' <summary>
    ''' Converts a value with two formulas that split at 92. Below 92 it uses 0.16 × value + 0.63,
    ''' and from 92 up it uses 15.75 / (80 / value + 0.1575), each formatted to one decimal. CLng
    ''' rounds the value to a whole number first. For example, 10 gives 2.23, shown as "2.2", and
    ''' 100 gives 15.75 / 0.9575 ≈ 16.449, shown as "16.4". At 92 the two formulas nearly meet, near
    ''' 15.3. Nothing or blank gives "", and 0 gives "0".
    ''' </summary>
    Public Function getcohb(ByVal ppmval) As String
        If Not IsNothing(ppmval) And Not Trim(ppmval) = "" Then
            Select Case ppmval
                Case 0
                    Return 0
                    Exit Function
                Case Is < 92
                    Return Format(0.16 * CLng(ppmval) + 0.63, "####0.0")
                    Exit Function
                Case Else
                    Return Format(15.75 / (80 / CLng(ppmval) + 0.1575), "####0.0")
                    Exit Function
            End Select
        Else
            Return ""
            Exit Function
        End If

    End Function
    ''' <summary>
    ''' Reverses getcohb's formulas for an input that is ten times the value, so 79 means 7.9. Below
    ''' 15.3 the linear formula is reversed, and above it the curved one. The result is floored, and
    ''' negative results become 0. For example, 79 gives (7.9 − 0.63) / 0.16 = 45.44, so 45, and 200
    ''' gives 80 / (0.7875 − 0.1575) = 126.98, so 126. Nothing, blank or 0 gives 0.
    ''' </summary>
    Public Function getppm(ByVal cohbval) As Integer
        Dim ppmval As Object

        If Not IsNothing(cohbval) And Not Trim(cohbval) = "" Then
            If cohbval = 0 Then Return 0 : Exit Function

            ppmval = 0
            cohbval = cohbval / 10
            If cohbval < 15.3 Then
                ppmval = (cohbval - 0.63) / 0.16
            Else
                ppmval = 80 / ((15.75 / cohbval) - 0.1575)
            End If
            ppmval = Math.Floor(ppmval)

            If ppmval < 0 Then Return 0 : Exit Function

            Return ppmval
            Exit Function
        Else
            Return 0
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Binds the grid to a new table from sqlstr with full-row selection. DataSource is cleared
    ''' first, so if the query fails the grid is left empty rather than showing the earlier rows.
    ''' </summary>
    Function poplist(ByVal sqlstr As String, ByVal cont As DataGridView) As Boolean
        Dim dbcombicomm As OleDbCommand
        Dim dadapter As OleDbDataAdapter
        Dim ddt As DataTable
        Dim xerr As OleDbException

        dbcombicomm = New OleDbCommand(sqlstr, dbconn)
        dbcombicomm.CommandType = CommandType.Text
        dadapter = New OleDbDataAdapter
        ddt = New DataTable
        dadapter.SelectCommand = dbcombicomm

        cont.DataSource = Nothing

        Try
            dadapter.Fill(ddt)
            cont.DataSource = ddt
            cont.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Catch xerr
            MessageBox.Show("An error occured populating the list, the raw error message follows:" & vbNewLine & vbNewLine & xerr.Message, "Error")
            dbcombicomm.Dispose() : dbcombicomm = Nothing
            dadapter.Dispose() : dadapter = Nothing
            ddt.Dispose() : ddt = Nothing
            Return False
            Exit Function
        End Try
        cont.Refresh()

        dbcombicomm.Dispose() : dbcombicomm = Nothing
        dadapter.Dispose() : dadapter = Nothing
        ddt.Dispose() : ddt = Nothing

        Return True
        Exit Function
    End Function

    ''' <summary>
    ''' Turns a value into a SQL literal that can be placed in query text. DBNull, Nothing or blank
    ''' gives null, and so does a "date" value whose first character is not a digit. By type: "num"
    ''' swaps commas for dots ("3,5" becomes 3.5), and "text" quotes the value and doubles inner
    ''' quotes (it's becomes 'it''s'). "date" and "datetime" give quoted year-first strings.
    ''' "sqlbool" gives True only for 1 and False otherwise, returned as text. An unknown type gives
    ''' "".
    ''' </summary>
    Public Function ssql(ByVal valin, ByVal typein) As String
        Dim outval As Object
        outval = ""

        If IsDBNull(valin) Then
            outval = "null"
        Else
            ' Or does not short-circuit, so Trim runs even for Nothing. Trim of Nothing is "", so
            ' Nothing also ends up as null.
            If Trim(valin) = "" Or IsNothing(valin) Then
                outval = "null"
            Else
                If typein = "date" Then
                    If Not IsNumeric(Left(valin, 1)) Then
                        outval = "null"
                        Return outval
                    End If
                End If
                Select Case typein
                    Case "num"
                        outval = Replace(valin, ",", ".")
                    Case "text"
                        outval = "'" & addwherequotes(valin) & "'"
                    Case "date"
                        outval = "'" & Format(CDate(valin), "yyyy-MM-dd") & "'"
                    Case "datetime"
                        outval = "'" & Format(CDate(valin), "yyyy-MM-dd HH\:mm\:ss") & "'"
                    Case "sqlbool"
                        If valin = 1 Then
                            outval = True
                        Else
                            outval = False
                        End If
                End Select
            End If

        End If

        Return outval
        Exit Function

    End Function

    ''' <summary>
    ''' Doubles single quotes, so the text can stand inside a quoted SQL string.
    ''' </summary>
    Public Function addwherequotes(ByVal valin) As String
        Return Replace(valin, "'", "''")
    End Function

    ''' <summary>
    ''' Adds "field like '%text%'" to mycriteria, joined with " and ", and counts it in argcount. An
    ''' empty text adds nothing.
    ''' </summary>
    Public Sub AddToAny(ByVal valin As String, ByVal fieldname As String)
        If Trim(valin) = "" Then Exit Sub
        addcriteria(fieldname & " like " & ssql("%" & Trim(valin) & "%", "text"))
    End Sub

    ''' <summary>
    ''' Adds "field = 'text'" to mycriteria in the same way as AddToAny.
    ''' </summary>
    Public Sub AddToexact(ByVal valin As String, ByVal fieldname As String)
        If Trim(valin) = "" Then Exit Sub
        addcriteria(fieldname & " = " & ssql(Trim(valin), "text"))
    End Sub

    ''' <summary>
    ''' mycriteria and argcount are never reset here, so a new search has to clear them first. For
    ''' example, AddToAny("ab", "name") and then AddToexact("x", "code") give name like '%ab%' and
    ''' code = 'x', with argcount 2.
    ''' </summary>
    Private Sub addcriteria(ByVal criterion As String)
        If mycriteria = "" Then mycriteria = criterion Else mycriteria = mycriteria & " and " & criterion
        argcount = argcount + 1
    End Sub

    ''' <summary>
    ''' Returns, as text, the first column of the first row of SELECT [valin] FROM [tabnamein], with
    ''' WHERE wherein added when it is given. No row, a null value and a failed query all give "".
    ''' Unlike the other helpers, a failure here shows no message. With no ORDER BY, the provider
    ''' decides which row comes first.
    ''' </summary>
    Public Function dlookup(ByVal valin As String, ByVal tabnamein As String, Optional ByVal wherein As String = Nothing) As String
        Dim dbcombicomm As OleDbCommand
        Dim dadapter As OleDbDataAdapter
        Dim ddt As DataTable
        Dim dr As DataRow
        Dim sqlstr As String
        Dim dds As DataSet
        Dim xerr As OleDbException

        sqlstr = "SELECT [" & valin & "] from [" & tabnamein & "]"
        If Not IsNothing(wherein) And Not wherein = "" Then
            sqlstr = sqlstr & " where " & wherein
        End If

        dadapter = New OleDbDataAdapter
        ddt = New DataTable
        dds = New DataSet
        dbcombicomm = New OleDbCommand(sqlstr, dbconn)
        dbcombicomm.CommandType = CommandType.Text
        dadapter.SelectCommand = dbcombicomm
        Try
            dadapter.Fill(dds)
        Catch xerr
            dds.Dispose() : dds = Nothing
            ddt.Dispose() : ddt = Nothing
            dadapter.Dispose() : dadapter = Nothing
            Return ""
        End Try

        ddt = dds.Tables(0)
        If ddt.Rows.Count <= 0 Then
            dlookup = ""
        Else
            dr = ddt.Rows(0)

            If Not IsDBNull(dr(0)) Then
                dlookup = dr(0)
            Else
                dlookup = ""
            End If

        End If
        dds.Dispose() : dds = Nothing
        ddt.Dispose() : ddt = Nothing
        dadapter.Dispose() : dadapter = Nothing

    End Function

    ''' <summary>
    ''' Plainest of the combo fillers: only the non-null first-column values, with no extra entries.
    ''' </summary>
    Public Function popcombo(ByVal sqlin As String, ByVal combo As ComboBox) As Boolean
        Dim dbcombicomm As OleDbCommand
        Dim dadapter As OleDbDataAdapter
        Dim ddt As DataTable
        Dim dr As DataRow
        Dim dds As DataSet
        Dim xerr As OleDbException

        dbcombicomm = New OleDbCommand(sqlin, dbconn)
        dbcombicomm.CommandType = CommandType.Text
        dadapter = New OleDbDataAdapter
        ddt = New DataTable
        dds = New DataSet
        dadapter.SelectCommand = dbcombicomm
        Try
            dadapter.Fill(dds)
        Catch xerr
            MessageBox.Show("An error occured reading the data, the raw error message follows:" & vbNewLine & vbNewLine & xerr.Message, "Error")
            dds.Dispose() : dds = Nothing
            ddt.Dispose() : ddt = Nothing
            dadapter.Dispose() : dadapter = Nothing
            Return False
            Exit Function
        End Try

        ddt = dds.Tables(0)
        combo.Items.Clear()
        For Each dr In ddt.Rows
            If Not IsDBNull(dr(0)) Then
                combo.Items.Add(dr(0))
            End If
        Next

        combo.Refresh()
        dds.Dispose() : dds = Nothing
        ddt.Dispose() : ddt = Nothing
        dadapter.Dispose() : dadapter = Nothing

        Return True
        Exit Function
    End Function
    ''' <summary>
    ''' Fills a grid combo cell. For "patients" the order is a blank entry, caption getmsg(271),
    ''' each row's trimmed column 1 (rows with a null column 0 are skipped), then captions 272 and
    ''' 273. getpos counts the same two leading entries. Any other whatdoin leaves the cell empty.
    ''' </summary>
    Public Function popdgcombo(ByVal sqlin As String, ByVal combo As DataGridViewComboBoxCell, ByVal whatdoin As String) As Boolean
        Dim dbcombicomm As OleDbCommand
        Dim dadapter As OleDbDataAdapter
        Dim ddt As DataTable
        Dim dr As DataRow
        Dim dds As DataSet
        Dim xerr As OleDbException

        dbcombicomm = New OleDbCommand(sqlin, dbconn)
        dbcombicomm.CommandType = CommandType.Text
        dadapter = New OleDbDataAdapter
        ddt = New DataTable
        dds = New DataSet
        dadapter.SelectCommand = dbcombicomm
        Try
            dadapter.Fill(dds)
        Catch xerr
            MessageBox.Show("An error occured reading the data, the raw error message follows:" & vbNewLine & vbNewLine & xerr.Message, "Error")
            dds.Dispose() : dds = Nothing
            ddt.Dispose() : ddt = Nothing
            dadapter.Dispose() : dadapter = Nothing
            Return False
            Exit Function
        End Try

        ddt = dds.Tables(0)
        combo.Items.Clear()
        If whatdoin = "patients" Then
            combo.Items.Add("")
            combo.Items.Add(getmsg(271))
        End If

        For Each dr In ddt.Rows
            If Not IsDBNull(dr(0)) Then
                If whatdoin = "patients" Then
                    combo.Items.Add(Trim(dr(1)))
                End If
            End If
        Next
        If whatdoin = "patients" Then
            combo.Items.Add(getmsg(272))
            combo.Items.Add(getmsg(273))
        End If

        dds.Dispose() : dds = Nothing
        ddt.Dispose() : ddt = Nothing
        dadapter.Dispose() : dadapter = Nothing

        Return True
        Exit Function
    End Function

    ''' <summary>
    ''' Reads the id from column 0 and the name from column 1 of each row. Returns the id of the
    ''' first row whose trimmed name equals the trimmed patientname, or 0 when none match or the
    ''' query fails.
    ''' </summary>
    Public Function getpatientid(ByVal sqlin As String, ByVal patientname As String) As Long
        Dim dbcombicomm As OleDbCommand
        Dim dadapter As OleDbDataAdapter
        Dim ddt As DataTable
        Dim dr As DataRow
        Dim dds As DataSet
        Dim xerr As OleDbException
        Dim outpat As Long

        dbcombicomm = New OleDbCommand(sqlin, dbconn)
        dbcombicomm.CommandType = CommandType.Text
        dadapter = New OleDbDataAdapter
        ddt = New DataTable
        dds = New DataSet
        dadapter.SelectCommand = dbcombicomm
        Try
            dadapter.Fill(dds)
        Catch xerr
            MessageBox.Show("An error occured reading the data, the raw error message follows:" & vbNewLine & vbNewLine & xerr.Message, "Error")
            dds.Dispose() : dds = Nothing
            ddt.Dispose() : ddt = Nothing
            dadapter.Dispose() : dadapter = Nothing
            Return 0
            Exit Function
        End Try

        ddt = dds.Tables(0)
        For Each dr In ddt.Rows
            If Not IsDBNull(dr(0)) Then
                ' GoTo leaves at the first match, so a duplicate name returns the id of the
                ' earlier row.
                If Trim(dr(1)) = Trim(patientname) Then
                    outpat = dr(0)
                    GoTo gotitem
                End If
            End If
        Next
gotitem:

        dds.Dispose() : dds = Nothing
        ddt.Dispose() : ddt = Nothing
        dadapter.Dispose() : dadapter = Nothing
        Return outpat
        Exit Function

    End Function
    ''' <summary>
    ''' Gives the combo index of the row whose column 0 equals whatdoin, or -1 when it is absent or
    ''' the query fails. The count starts at 1, so the first non-null row is index 2. For example,
    ''' rows A and B with whatdoin B give 3.
    ''' </summary>
    Public Function getpos(ByVal sqlin As String, ByVal whatdoin As String) As Integer
        Dim dbcombicomm As OleDbCommand
        Dim dadapter As OleDbDataAdapter
        Dim ddt As DataTable
        Dim dr As DataRow
        Dim dds As DataSet
        Dim xerr As OleDbException
        Dim cnt As Integer

        dbcombicomm = New OleDbCommand(sqlin, dbconn)
        dbcombicomm.CommandType = CommandType.Text
        dadapter = New OleDbDataAdapter
        ddt = New DataTable
        dds = New DataSet
        cnt = -1
        dadapter.SelectCommand = dbcombicomm
        Try
            dadapter.Fill(dds)
        Catch xerr
            MessageBox.Show("An error occured reading the data, the raw error message follows:" & vbNewLine & vbNewLine & xerr.Message, "Error")
            dds.Dispose() : dds = Nothing
            ddt.Dispose() : ddt = Nothing
            dadapter.Dispose() : dadapter = Nothing
            Return -1
            Exit Function
        End Try

        ddt = dds.Tables(0)
        'that 2 for the blank and load from gas
        cnt = cnt + 2
        For Each dr In ddt.Rows
            If Not IsDBNull(dr(0)) Then
                cnt = cnt + 1
                If dr(0) = whatdoin Then
                    GoTo gotitem
                End If
            End If
        Next
        cnt = -1
gotitem:

        dds.Dispose() : dds = Nothing
        ddt.Dispose() : ddt = Nothing
        dadapter.Dispose() : dadapter = Nothing
        Return cnt
        Exit Function

    End Function

    Public Function poplistbox(ByVal sqlin As String, ByVal combo As ListBox) As Boolean
        Dim dbcombicomm As OleDbCommand
        Dim dadapter As OleDbDataAdapter
        Dim ddt As DataTable
        Dim dr As DataRow
        Dim dds As DataSet
        Dim xerr As OleDbException

        dbcombicomm = New OleDbCommand(sqlin, dbconn)
        dbcombicomm.CommandType = CommandType.Text
        dadapter = New OleDbDataAdapter
        ddt = New DataTable
        dds = New DataSet
        dadapter.SelectCommand = dbcombicomm
        Try
            dadapter.Fill(dds)
        Catch xerr
            MessageBox.Show("An error occured reading the data, the raw error message follows:" & vbNewLine & vbNewLine & xerr.Message, "Error")
            dds.Dispose() : dds = Nothing
            ddt.Dispose() : ddt = Nothing
            dadapter.Dispose() : dadapter = Nothing
            Return False
            Exit Function
        End Try

        ddt = dds.Tables(0)
        combo.Items.Clear()
        For Each dr In ddt.Rows
            If Not IsDBNull(dr(0)) Then
                combo.Items.Add(dr(0))
            End If
        Next
        combo.Refresh()
        dds.Dispose() : dds = Nothing
        ddt.Dispose() : ddt = Nothing
        dadapter.Dispose() : dadapter = Nothing

        Return True
        Exit Function
    End Function

    ''' <summary>
    ''' Each item pairs column 0 as the value with column 1 as the text.
    ''' </summary>
    Public Function poplistboxvd(ByVal sqlin As String, ByVal combo As ListBox) As Boolean
        Dim dbcombicomm As OleDbCommand
        Dim dadapter As OleDbDataAdapter
        Dim ddt As DataTable
        Dim dr As DataRow
        Dim dds As DataSet
        Dim xerr As OleDbException

        dbcombicomm = New OleDbCommand(sqlin, dbconn)
        dbcombicomm.CommandType = CommandType.Text
        dadapter = New OleDbDataAdapter
        ddt = New DataTable
        dds = New DataSet
        dadapter.SelectCommand = dbcombicomm
        Try
            dadapter.Fill(dds)
        Catch xerr
            MessageBox.Show("An error occured reading the data, the raw error message follows:" & vbNewLine & vbNewLine & xerr.Message, "Error")
            dds.Dispose() : dds = Nothing
            ddt.Dispose() : ddt = Nothing
            dadapter.Dispose() : dadapter = Nothing
            Return False
            Exit Function
        End Try

        ddt = dds.Tables(0)
        combo.Items.Clear()
        For Each dr In ddt.Rows
            If Not IsDBNull(dr(0)) Then
                combo.Items.Add(New ValueDescriptionPair(dr(0), dr(1)))
            End If
        Next
        combo.Refresh()
        dds.Dispose() : dds = Nothing
        ddt.Dispose() : ddt = Nothing
        dadapter.Dispose() : dadapter = Nothing

        Return True
        Exit Function

    End Function

    ''' <summary>
    ''' Like poplistboxvd, but the text is column 1 followed by column 2 in brackets, for example
    ''' "name [x]".
    ''' </summary>
    Public Function poplistboxvd3(ByVal sqlin As String, ByVal combo As ListBox) As Boolean
        Dim dbcombicomm As OleDbCommand
        Dim dadapter As OleDbDataAdapter
        Dim ddt As DataTable
        Dim dr As DataRow
        Dim dds As DataSet
        Dim xerr As OleDbException

        dbcombicomm = New OleDbCommand(sqlin, dbconn)
        dbcombicomm.CommandType = CommandType.Text
        dadapter = New OleDbDataAdapter
        ddt = New DataTable
        dds = New DataSet
        dadapter.SelectCommand = dbcombicomm
        Try
            dadapter.Fill(dds)
        Catch xerr
            MessageBox.Show("An error occured reading the data, the raw error message follows:" & vbNewLine & vbNewLine & xerr.Message, "Error")
            dds.Dispose() : dds = Nothing
            ddt.Dispose() : ddt = Nothing
            dadapter.Dispose() : dadapter = Nothing
            Return False
            Exit Function
        End Try

        ddt = dds.Tables(0)
        combo.Items.Clear()
        For Each dr In ddt.Rows
            If Not IsDBNull(dr(0)) Then
                combo.Items.Add(New ValueDescriptionPair(dr(0), dr(1) & " [" & dr(2) & "]"))
            End If
        Next
        combo.Refresh()
        dds.Dispose() : dds = Nothing
        ddt.Dispose() : ddt = Nothing
        dadapter.Dispose() : dadapter = Nothing

        Return True
        Exit Function

    End Function

    ''' <summary>
    ''' "&lt;Add New&gt;" is item 0, so the rows start at index 1.
    ''' </summary>
    Public Function popcomboadd(ByVal sqlin As String, ByVal combo As ComboBox) As Boolean
        Dim dbcombicomm As OleDbCommand
        Dim dadapter As OleDbDataAdapter
        Dim ddt As DataTable
        Dim dr As DataRow
        Dim dds As DataSet
        Dim xerr As OleDbException

        'populates a combo with a list

        'sqlin = sql
        '<combo> = combo name to populate

        dbcombicomm = New OleDbCommand(sqlin, dbconn)
        dbcombicomm.CommandType = CommandType.Text
        dadapter = New OleDbDataAdapter
        ddt = New DataTable
        dds = New DataSet
        dadapter.SelectCommand = dbcombicomm
        Try
            dadapter.Fill(dds)
        Catch xerr
            MessageBox.Show("An error occured reading the data, the raw error message follows:" & vbNewLine & vbNewLine & xerr.Message, "Error")
            dds.Dispose() : dds = Nothing
            ddt.Dispose() : ddt = Nothing
            dadapter.Dispose() : dadapter = Nothing
            Return False
            Exit Function
        End Try

        ddt = dds.Tables(0)
        combo.Items.Clear()
        combo.Items.Add("<Add New>")
        For Each dr In ddt.Rows
            If Not IsDBNull(dr(0)) Then
                combo.Items.Add(dr(0))
            End If
        Next
        combo.Refresh()

        dds.Dispose() : dds = Nothing
        ddt.Dispose() : ddt = Nothing
        dadapter.Dispose() : dadapter = Nothing

        Return True
        Exit Function
    End Function

    ''' <summary>
    ''' Returns the largest value of valin as text, built like dlookup's query. No row, a null
    ''' result or a failure all give "0", and a failure shows a message first.
    ''' </summary>
    Public Function dmax(ByVal valin As String, ByVal tabnamein As String, ByVal wherein As String) As String
        Dim dbcombicomm As OleDbCommand
        Dim dadapter As OleDbDataAdapter
        Dim ddt As DataTable
        Dim dr As DataRow
        Dim sqlstr As String
        Dim dds As DataSet
        Dim xerr As OleDbException

        sqlstr = "SELECT max([" & valin & "]) from [" & tabnamein & "]"
        If Not IsNothing(wherein) And Not wherein = "" Then
            sqlstr = sqlstr & " where " & wherein
        End If

        dadapter = New OleDbDataAdapter
        ddt = New DataTable
        dds = New DataSet
        dbcombicomm = New OleDbCommand(sqlstr, dbconn)
        dbcombicomm.CommandType = CommandType.Text
        dadapter.SelectCommand = dbcombicomm
        Try
            dadapter.Fill(dds)
        Catch xerr
            MessageBox.Show("An error occured reading the data, the raw error message follows:" & vbNewLine & vbNewLine & xerr.Message, "Error")
            dds.Dispose() : dds = Nothing
            ddt.Dispose() : ddt = Nothing
            dadapter.Dispose() : dadapter = Nothing
            Return 0
            Exit Function
        End Try

        ddt = dds.Tables(0)
        If ddt.Rows.Count <= 0 Then
            dmax = 0
        Else
            dr = ddt.Rows(0)

            If Not IsDBNull(dr(0)) Then
                dmax = dr(0)
            Else
                dmax = 0
            End If

        End If
        dds.Dispose() : dds = Nothing
        ddt.Dispose() : ddt = Nothing
        dadapter.Dispose() : dadapter = Nothing

    End Function

    ''' <summary>
    ''' SUM over no matching rows yields null, which becomes 0 here. A failure also gives 0 after a
    ''' message.
    ''' </summary>
    Public Function dsum(ByVal valin As String, ByVal tabnamein As String, ByVal wherein As String) As Double
        Dim dbcombicomm As OleDbCommand
        Dim dadapter As OleDbDataAdapter
        Dim ddt As DataTable
        Dim dr As DataRow
        Dim sqlstr As String
        Dim dds As DataSet
        Dim xerr As OleDbException

        sqlstr = "SELECT sum([" & valin & "]) from [" & tabnamein & "]"
        If Not IsNothing(wherein) And Not wherein = "" Then
            sqlstr = sqlstr & " where " & wherein
        End If

        dadapter = New OleDbDataAdapter
        ddt = New DataTable
        dds = New DataSet
        dbcombicomm = New OleDbCommand(sqlstr, dbconn)
        dbcombicomm.CommandType = CommandType.Text
        dadapter.SelectCommand = dbcombicomm
        Try
            dadapter.Fill(dds)
        Catch xerr
            MessageBox.Show("An error occured reading the data, the raw error message follows:" & vbNewLine & vbNewLine & xerr.Message, "Error")
            dds.Dispose() : dds = Nothing
            ddt.Dispose() : ddt = Nothing
            dadapter.Dispose() : dadapter = Nothing
            Return 0
            Exit Function
        End Try

        ddt = dds.Tables(0)
        If ddt.Rows.Count <= 0 Then
            dsum = 0
        Else
            dr = ddt.Rows(0)

            If Not IsDBNull(dr(0)) Then
                dsum = dr(0)
            Else
                dsum = 0
            End If

        End If
        dds.Dispose() : dds = Nothing
        ddt.Dispose() : ddt = Nothing
        dadapter.Dispose() : dadapter = Nothing

    End Function

    ''' <summary>
    ''' COUNT of a field skips its nulls, so a nullable valin counts only the filled rows. A failure
    ''' gives 0 after a message.
    ''' </summary>
    Public Function dcount(ByVal valin As String, ByVal tabnamein As String, ByVal wherein As String) As Double
        Dim dbcombicomm As OleDbCommand
        Dim dadapter As OleDbDataAdapter
        Dim ddt As DataTable
        Dim dr As DataRow
        Dim sqlstr As String
        Dim dds As DataSet
        Dim xerr As OleDbException

        sqlstr = "SELECT count([" & valin & "]) from [" & tabnamein & "]"
        If Not IsNothing(wherein) And Not wherein = "" Then
            sqlstr = sqlstr & " where " & wherein
        End If

        dadapter = New OleDbDataAdapter
        ddt = New DataTable
        dds = New DataSet
        dbcombicomm = New OleDbCommand(sqlstr, dbconn)
        dbcombicomm.CommandType = CommandType.Text
        dadapter.SelectCommand = dbcombicomm
        Try
            dadapter.Fill(dds)
        Catch xerr
            MessageBox.Show("An error occured reading the data, the raw error message follows:" & vbNewLine & vbNewLine & xerr.Message, "Error")
            dds.Dispose() : dds = Nothing
            ddt.Dispose() : ddt = Nothing
            dadapter.Dispose() : dadapter = Nothing
            Return 0
            Exit Function
        End Try

        ddt = dds.Tables(0)
        If ddt.Rows.Count <= 0 Then
            dcount = 0
        Else
            dr = ddt.Rows(0)

            If Not IsDBNull(dr(0)) Then
                dcount = dr(0)
            Else
                dcount = 0
            End If

        End If
        dds.Dispose() : dds = Nothing
        ddt.Dispose() : ddt = Nothing
        dadapter.Dispose() : dadapter = Nothing

    End Function

    ''' <summary>
    ''' Collects the PortName value under each subkey of the USB device key named in the code into
    ''' an array of 21 slots (indexes 0 to 20), whose unused slots stay Nothing. A missing key, no
    ''' subkeys, or more than 21 of them all end at outofit and give Nothing.
    ''' </summary>
    Public Function getpossibles() As String()
        Dim thekeys() As Object
        Dim locoobjkey As String
        Dim mankey As Integer
        Dim possiblecoms(20) As String
        On Error GoTo outofit

        mankey = -1

        thekeys = Registry.LocalMachine.OpenSubKey("SYSTEM\\CurrentControlSet\\Enum\\USB\\VID_1B45&PID_ABBA", False).GetSubKeyNames()

        If Not IsNothing(thekeys(0)) Then
            For a = 0 To thekeys.Length - 1
                locoobjkey = Registry.LocalMachine.OpenSubKey("SYSTEM\\CurrentControlSet\\Enum\\USB\\VID_1B45&PID_ABBA" & "\\" & thekeys(a) & "\\Device Parameters", False).GetValue("PortName")
                mankey = mankey + 1
                possiblecoms(mankey) = locoobjkey
            Next
        Else
            Return Nothing
            Exit Function
        End If

        Return possiblecoms
        Exit Function
outofit:
        Return Nothing
        Exit Function
    End Function
    ''' <summary>
    ''' Looks up only names that start with "micro". The rest of the name is appended to the first
    ''' subkey name minus its last character, and that key's PortName is returned. For example,
    ''' "micro2" with first subkey "ABC1" reads key ABC2. Every other name, and any error, gives "".
    ''' </summary>
    Public Function getcommport(ByVal devicein) As String

        Dim mankey As Object
        Dim thekeys() As Object
        Dim locokey As Object
        Dim locoobjkey As Object
        On Error GoTo outofit

        If Mid(devicein, 1, 5) = "micro" Then
            locokey = Mid(devicein, 6)
            thekeys = Registry.LocalMachine.OpenSubKey("SYSTEM\\CurrentControlSet\\Enum\\USB\\VID_1B45&PID_ABBA", False).GetSubKeyNames()
            If Not IsNothing(thekeys(0)) Then
                mankey = Mid(thekeys(0), 1, Len(thekeys(0)) - 1)
                locoobjkey = Registry.LocalMachine.OpenSubKey("SYSTEM\\CurrentControlSet\\Enum\\USB\\VID_1B45&PID_ABBA" & "\\" & mankey & locokey & "\\Device Parameters", False).GetValue("PortName")
            Else
                locoobjkey = ""
            End If
        Else
            If devicein = "pico" Then
                locoobjkey = ""
            Else
                locoobjkey = ""
            End If
        End If

        Return locoobjkey
        Exit Function
outofit:
        Return ""
        Exit Function
    End Function

    ''' <summary>
    ''' Sets the global glanguageid to the id of the language named lang. It then passes the first
    ''' line of config.cfg in gapppos to saveloc, with Nothing as the second argument, and calls
    ''' poplang on each filled openforms slot. If config.cfg holds no line break, saveloc is not
    ''' called.
    ''' </summary>
    Public Function setlang(ByVal lang) As Boolean
        Dim manfc As Object
        Dim manfrom As String

        glanguageid = dlookup("languageid", "languages", "[language] = " & ssql(lang, "text"))

        manfrom = My.Computer.FileSystem.ReadAllText(gapppos & "\config.cfg")
        If Not IsNothing(manfrom) And Not manfrom = "" Then
            If InStr(1, manfrom, vbNewLine) > 0 Then
                manfc = Mid(manfrom, 1, InStr(1, manfrom, vbNewLine) - 1)
                saveloc(manfc, Nothing)
            End If
        End If

        For a = 0 To openforms.Length - 1
            If Not IsNothing(openforms(a)) Then
                openforms(a).poplang()
            End If
        Next

    End Function

End Module

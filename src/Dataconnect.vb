' Finds and opens the program's Jet database and keeps its location in config.cfg in the
' application folder. getdata is the entry point: it takes a path from checkloc, tries
' connectdata, and on failure asks the user for the file through finddata, saves it with saveloc
' and starts again. config.cfg holds three lines: data path, language id and an in-use flag. After
' connecting, checkver upgrades older data one version at a time, and checktab tests whether a
' table can be read through the shared dbconn.
Imports System.Data.OleDb
Imports System.IO
Module dataconnect
    Public Function getdata() As Boolean
Start:

        Dim datapath As Object
        datapath = checkloc()
        ' An empty path means no location could be read or saved.
        If Not datapath = "" Then
            If Not connectdata(datapath) Then
                ' Loops back to Start after each file the user picks, and stops only on a
                ' successful connection or a cancelled dialog.
                If finddata() Then GoTo Start Else Return False
            Else
                gdatapos = datapath
                Return True
            End If
        Else
            If finddata() Then GoTo Start Else Return False
        End If
    End Function
    Public Function finddata() As Boolean
        MsgBox("Unable to connect to data, please locate the file 'GasMoData.gmd' using the next screen", MsgBoxStyle.Exclamation, "Unable to connect to data")
        Dim fname As OpenFileDialog
        fname = New OpenFileDialog
        fname.Title = "Locate Data File"
        fname.InitialDirectory = gapppos
        fname.Filter = "GMD File (*.gmd)|*.gmd"
        fname.FilterIndex = 1
        fname.RestoreDirectory = True
        If fname.ShowDialog() = DialogResult.OK Then
            ' Only the config file is written here; the connection is tried on the next pass
            ' through getdata.
            Return saveloc(fname.FileName, Nothing)
        Else
            Return False
        End If
    End Function

    Public Function checkloc() As String
        ' A missing or unreadable config file jumps to UseDefault, which writes a new one.
        On Error GoTo UseDefault
        Dim data As String
        data = My.Computer.FileSystem.ReadAllText(gapppos & "\config.cfg")
        If Not IsNothing(data) And Not data = "" Then
            ' Text with no line break skips both returns and falls through to UseDefault.
            If InStr(1, data, vbCrLf) > 0 Then
                Dim dataars = Split(data, vbCrLf)
                glanguageid = dataars(1)
                gdatapos = dataars(0)
                gappinuse = 1
                Return gdatapos
            End If
        Else
            Return ""
        End If
UseDefault:
        ' Keeps a path already held in gdatapos, else uses GasMoData.gmd in the application
        ' folder.
        If saveloc(IIf(gdatapos = "", gapppos & "\GasMoData.gmd", gdatapos), Nothing) Then
            If Not glanguageid > 0 Then glanguageid = 1
            gappinuse = 1
            gdatapos = IIf(gdatapos = "", gapppos & "\GasMoData.gmd", gdatapos)
            Return gdatapos
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Any non-Nothing skipmess suppresses the error message.
    ''' </summary>
    Public Function saveloc(datapath, skipmess) As Boolean
        Try
            ' Language id and in-use flag default to 1 when not yet positive.
            My.Computer.FileSystem.WriteAllText(gapppos & "\config.cfg", datapath & vbCrLf & IIf(glanguageid > 0, glanguageid, 1) & vbCrLf & IIf(gappinuse > 0, gappinuse, 1), False)
            Return True
        Catch
            If IsNothing(skipmess) Then MsgBox("Error saving configuration file, please make sure you have full access to the following location: " & vbCrLf & vbCrLf & gapppos, MsgBoxStyle.Exclamation, "Error Saving")
            Return False
        End Try
    End Function
    Public Function connectdata(fname) As Boolean
        Dim i
        i = 0
TryConnect:
        Try
            ' Only building the connection is retried, once, with the default path; a failure in
            ' Open returns False at once.
            dbconn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source = " & fname & ";")
        Catch
            If i = 0 Then
                fname = trydefault()
                i = 1
                GoTo TryConnect
            Else
                Return False
            End If
        End Try
        Try
            dbconn.Open()
        Catch
            Return False
        End Try
        Return True
    End Function

    Public Function trydefault() As String
        ' Passes 1 as skipmess, so a failed save shows no message.
        If saveloc(gapppos & "\GasMoData.gmd", 1) Then
            Return gapppos & "\GasMoData.gmd"
        Else
            Return ""
        End If
    End Function
    Public Function checkver() As Boolean
        Dim dataversion As Integer
        dataversion = dlookup("versionno", "dataversion", Nothing)
        Select Case dataversion
            ' Version 0 cannot be upgraded.
            Case 0 'far too old!
                Return False
            Case Else
                If dataversion < datarequired Then
                    MsgBox("A data update is required, please make sure no one is accessing the GasMoData.gmd file via an instance of the Breath GAS", MsgBoxStyle.Exclamation, "Data Update")
                    Dim addcomm As OleDbCommand
                    ' Each pass applies the step for the current version, then moves up by one;
                    ' for example stored 1 and required 3 adds the comments column, does nothing
                    ' for 2, and stops at 3.
                    While Not dataversion = datarequired
                        Select Case dataversion
                            Case 1 'very old
                                Try
                                    addcomm = New OleDbCommand("ALTER TABLE patients ADD COLUMN comments TEXT", dbconn)
                                    addcomm.ExecuteNonQuery()
                                Catch
                                    Return False
                                End Try
                        End Select
                        dataversion = dataversion + 1
                    End While
                    ' The stored version is written only after every step has succeeded.
                    addcomm = New OleDbCommand("UPDATE dataversion set versionno = " & dataversion, dbconn)
                    addcomm.ExecuteNonQuery()
                    addcomm.Dispose()
                End If
        End Select
        Return True
    End Function

    Public Function checktab(ByVal tabname As String) As Boolean


        Dim dadapter As New OleDbDataAdapter
        Dim dset As New DataSet
        dadapter.SelectCommand = New System.Data.OleDb.OleDbCommand("select * from " & tabname, dbconn)
        dadapter.SelectCommand().CommandType = CommandType.Text

        Try
            dadapter.Fill(dset)
            ' True when the select fills at least one table; an OleDbException gives False.
            If Not dset.Tables.Count > 0 Then checktab = False Else checktab = True
        Catch ex As OleDbException
            checktab = False
        End Try

        dset.Dispose()
        dset = Nothing
        dadapter.Dispose()
        dadapter = Nothing
    End Function
End Module

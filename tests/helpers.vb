Imports System.Reflection
Imports Mono.Data.Sqlite
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts in a fresh folder, as a first start does: gapppos points there, a new data
''' file is made from GasMoData.sql, and the program connects to it in English.
''' </summary>
Public MustInherit Class freshstart
    Implements IDisposable

    Protected folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "elvavik" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(folder)
        gapppos = folder
        gscalex = 1
        gdatapos = ""
        glanguageid = 0
        formsopen = 0
        Array.Clear(openforms, 0, openforms.Length)
        makedata(folder & "/GasMoData.gmd")
        Assert.True(getdata())
    End Sub

    Public Shared Sub makedata(ByVal path As String)
        Using conn As New SqliteConnection("Data Source=" & path)
            conn.Open()
            Using cmd As New SqliteCommand(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GasMoData.sql")), conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>Runs SQL straight on the data file, beside the program's own connection.</summary>
    Public Sub sql(ByVal text As String)
        Using conn As New SqliteConnection("Data Source=" & folder & "/GasMoData.gmd"), cmd As New SqliteCommand(text, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Runs action while answering each message box with reply; returns the texts that were shown.
    ''' A form of another type, such as a dialog, is handed to dialog instead.
    ''' </summary>
    Public Shared Function answering(ByVal reply As DialogResult, ByVal action As Action, Optional ByVal dialog As Action(Of Form) = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        Dim seen As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Modal AndAlso Not seen.Contains(f) Then
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           seen.Add(f)
                                           shown.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                           f.DialogResult = reply
                                       ElseIf Not IsNothing(dialog) Then
                                           seen.Add(f)
                                           dialog(f)
                                       End If
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
        End Try
        Return shown
    End Function

    ''' <summary>Every control under parent, at any depth.</summary>
    Public Shared Function controls(ByVal parent As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each c As Control In parent.Controls
            all.Add(c)
            all.AddRange(controls(c))
        Next
        Return all
    End Function

    ''' <summary>Calls a form's private handler or function by name.</summary>
    Public Shared Function run(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        dbconn.Dispose()
        IO.Directory.Delete(folder, True)
    End Sub
End Class

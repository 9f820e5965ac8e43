' Stand-in for System.Data.OleDb and the Jet engine, which Mono does not have ("OleDb is not
' implemented"). Declared under the framework's own namespace, so the program's lines bind to it
' unchanged. It opens the Data Source file through SQLite (Mono.Data.Sqlite), refuses a missing file
' as Jet does, turns the Jet SQL that the program writes into SQLite's, and raises every SQL error as
' OleDbException.
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbException
        Inherits Exception

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        Friend sqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Dim source As String = Regex.Match(connectionString, "Data Source\s*=\s*([^;]*)").Groups(1).Value.Trim()
            sqlite = New SqliteConnection("Data Source=" & source.Replace("\", IO.Path.DirectorySeparatorChar) & ";FailIfMissing=True")
        End Sub

        Public Sub Open()
            Try
                sqlite.Open()
            Catch ex As Exception
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            sqlite.Dispose()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend values As New List(Of Object)

        ''' <summary>Jet binds ? placeholders by position, so the name is not used.</summary>
        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            values.Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public Property CommandType As CommandType
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal sql As String, ByVal conn As OleDbConnection)
            CommandText = sql
            Connection = conn
        End Sub

        ''' <summary>With TableDirect the CommandText is a table name, as Jet reads it.</summary>
        Friend Function tosqlite() As SqliteCommand
            Dim cmd As New SqliteCommand(IIf(CommandType = CommandType.TableDirect, "SELECT * FROM [" & CommandText & "]", jetsql(CommandText)), Connection.sqlite)
            For Each value As Object In Parameters.values
                cmd.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Using cmd As SqliteCommand = tosqlite()
                    Return cmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>
        ''' Jet SQL to SQLite: #month/day/year [hh:mm[:ss]]# literals become 'yyyy-MM-dd HH:mm:ss',
        ''' "..." strings become '...', and &amp; becomes ||. Text inside quotes is left as it is.
        ''' </summary>
        Friend Shared Function jetsql(ByVal sql As String) As String
            Dim out As New StringBuilder
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                If c = "'"c Or c = """"c Or c = "#"c Then
                    Dim close As Integer = i + 1
                    Dim text As New StringBuilder
                    While close < sql.Length
                        If sql(close) = c Then
                            If c <> "#"c And close + 1 < sql.Length AndAlso sql(close + 1) = c Then
                                close += 1
                            Else
                                Exit While
                            End If
                        End If
                        text.Append(sql(close))
                        close += 1
                    End While
                    If c = "#"c Then
                        Dim m As Match = Regex.Match(text.ToString, "(\d+)\D(\d+)\D(\d+)(?:\s+(\d+):(\d+)(?::(\d+))?)?")
                        Dim d As New Date(m.Groups(3).Value, m.Groups(1).Value, m.Groups(2).Value, Val(m.Groups(4).Value), Val(m.Groups(5).Value), Val(m.Groups(6).Value))
                        out.Append("'" & d.ToString("yyyy-MM-dd HH:mm:ss") & "'")
                    Else
                        out.Append("'" & text.ToString.Replace("'", "''") & "'")
                    End If
                    i = close + 1
                Else
                    out.Append(IIf(c = "&"c, "||", c))
                    i += 1
                End If
            End While
            Return out.ToString
        End Function
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Public Property SelectCommand As OleDbCommand

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Dim table As New DataTable("Table")
            Fill = Fill(table)
            dataSet.Tables.Add(table)
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Try
                Using cmd As SqliteCommand = SelectCommand.tosqlite(), adapter As New SqliteDataAdapter(cmd)
                    Return adapter.Fill(dataTable)
                End Using
            Catch ex As Exception
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace

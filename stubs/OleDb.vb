' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which exists only on Windows.
' It holds only the members that Zakazky calls and hands the SQL, unchanged, to Mono.Data.Sqlite
' on the file that the connection string's Data Source names: an SQLite database holding the Jet
' tables. Parameters bind by position to the "?" marks, as Jet binds them.
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Spojeni As SqliteConnection

        Public Sub New(connectionString As String)
            Dim zdroj As String = ""
            For Each cast As String In connectionString.Split(";"c)
                Dim rovnitko As Integer = cast.IndexOf("="c)
                If rovnitko > 0 AndAlso cast.Substring(0, rovnitko).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    zdroj = cast.Substring(rovnitko + 1).Trim()
                End If
            Next
            Spojeni = New SqliteConnection("Data Source=" & zdroj)
        End Sub

        Public Sub Open()
            Spojeni.Open()
        End Sub

        Public Sub Close()
            Spojeni.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly Prikaz As SqliteCommand
        Public ReadOnly Property Parameters As OleDbParameterCollection

        Public Sub New(cmdText As String, connection As OleDbConnection)
            Prikaz = New SqliteCommand(cmdText, connection.Spojeni)
            Parameters = New OleDbParameterCollection(Prikaz)
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Prikaz.ExecuteReader())
        End Function
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly Prikaz As SqliteCommand

        Friend Sub New(prikaz As SqliteCommand)
            Me.Prikaz = prikaz
        End Sub

        ' The name is not used: like Jet, the values fill the "?" marks in the order they are added.
        Public Sub AddWithValue(parameterName As String, value As Object)
            Prikaz.Parameters.Add(New SqliteParameter() With {.Value = value})
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Ctenar As SqliteDataReader

        Friend Sub New(ctenar As SqliteDataReader)
            Me.Ctenar = ctenar
        End Sub

        Public Function Read() As Boolean
            Return Ctenar.Read()
        End Function

        Public Function GetValue(ordinal As Integer) As Object
            Return Ctenar.GetValue(ordinal)
        End Function

        Public Function GetString(ordinal As Integer) As String
            Return Ctenar.GetString(ordinal)
        End Function

        Public Function GetName(ordinal As Integer) As String
            Return Ctenar.GetName(ordinal)
        End Function

        Public Function GetDateTime(ordinal As Integer) As Date
            Return Ctenar.GetDateTime(ordinal)
        End Function

        Public Sub Close()
            Ctenar.Close()
        End Sub
    End Class
End Namespace

' Stand-in for the in-house database client TORVAVIK.OleDb.OleDbClient (ISJ is the same library).
' It opens a real SQLite database file through Mono.Data.Sqlite instead of a Jet file.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace TORVAVIK.OleDb

    ''' <summary>Jet's NOW(): the local time in the one date form the database stores.</summary>
    <SqliteFunction(Name:="NOW", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Public Class NowFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Return DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        End Function
    End Class

    Public Class OleDbClient
        Implements IDisposable

        Private ReadOnly m_objConnection As SqliteConnection
        Private m_objTransaction As SqliteTransaction

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(NowFunction))
        End Sub

        ''' <summary>Opens the database file. The password is not passed on: SQLite here has no encryption.</summary>
        Public Sub New(ByVal strDataSource As String, ByVal strPassword As String)
            m_objConnection = New SqliteConnection("Data Source=" & strDataSource & ";FailIfMissing=True")
            m_objConnection.Open()
        End Sub

        Public ReadOnly Property IsConnect As Boolean
            Get
                Return m_objConnection.State = ConnectionState.Open
            End Get
        End Property

        Public ReadOnly Property Sysdate As DateTime
            Get
                Return DateTime.Now
            End Get
        End Property

        ''' <summary>Rewrites, outside string literals, the Jet forms SQLite rejects.</summary>
        Public Shared Function ToSqlite(ByVal strSql As String) As String
            Dim parts() As String = Regex.Split(strSql, "('(?:[^']|'')*')")
            For i As Integer = 0 To parts.Length - 1 Step 2
                parts(i) = Regex.Replace(parts(i), "\[(\w+)\.(\w+)\]", "$1.$2")
                parts(i) = Regex.Replace(parts(i), "\bISNULL\s*\(([^()]*)\)", "(($1) IS NULL)", RegexOptions.IgnoreCase)
            Next
            Return String.Concat(parts)
        End Function

        Private Function P_fncCommand(ByVal strSql As String, ByVal ParamArray objValues() As Object) As SqliteCommand
            Dim cmd As SqliteCommand = m_objConnection.CreateCommand()
            cmd.CommandText = ToSqlite(strSql)
            cmd.Transaction = m_objTransaction
            For Each objValue As Object In objValues
                cmd.Parameters.Add(New SqliteParameter With {.Value = If(objValue, DBNull.Value)})
            Next
            Return cmd
        End Function

        ''' <summary>Runs a query; each ? in it takes the next of objValues as a parameter.</summary>
        Public Function ExecuteReader(ByVal strSql As String, ByVal ParamArray objValues() As Object) As DbDataReader
            Return P_fncCommand(strSql, objValues).ExecuteReader()
        End Function

        ''' <summary>Runs a statement; each ? in it takes the next of objValues as a parameter.</summary>
        Public Function ExecuteNonQuery(ByVal strSql As String, ByVal ParamArray objValues() As Object) As Integer
            Using cmd As SqliteCommand = P_fncCommand(strSql, objValues)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function DataAdapter(ByVal strSql As String) As DbDataAdapter
            Return New SqliteDataAdapter(P_fncCommand(strSql))
        End Function

        Public Sub BeginTransaction()
            m_objTransaction = m_objConnection.BeginTransaction()
        End Sub

        Public Sub Commit()
            m_objTransaction.Commit()
            m_objTransaction = Nothing
        End Sub

        Public Sub Rollback()
            If m_objTransaction Is Nothing Then Return
            m_objTransaction.Rollback()
            m_objTransaction = Nothing
        End Sub

        Public Sub Close()
            m_objConnection.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            m_objConnection.Dispose()
        End Sub
    End Class

End Namespace

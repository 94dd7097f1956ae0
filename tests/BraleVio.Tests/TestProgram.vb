Imports System.Collections.ObjectModel
Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Starts the program as its own start does, on a fresh BraleVio.dat in a folder of its own.</summary>
Friend Module TestProgram

    Friend Function StartProgram() As Global.BraleVio.My.MyApplication
        Dim strDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "BraleVio.Tests", Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(strDir)
        Using con As New SqliteConnection("Data Source=" & IO.Path.Combine(strDir, "BraleVio.dat"))
            con.Open()
            Using cmd As SqliteCommand = con.CreateCommand()
                cmd.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BraleVio.sql"))
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Environment.CurrentDirectory = strDir
        Dim app As New Global.BraleVio.My.MyApplication
        P_subRaise(app, "OnStartup", New StartupEventArgs(New ReadOnlyCollection(Of String)(New String() {})))
        Return app
    End Function

    Friend Sub StopProgram(ByVal app As Global.BraleVio.My.MyApplication)
        P_subRaise(app, "OnShutdown")
    End Sub

    Private Sub P_subRaise(ByVal app As Global.BraleVio.My.MyApplication, ByVal strMethod As String, ByVal ParamArray args() As Object)
        GetType(WindowsFormsApplicationBase).GetMethod(strMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(app, args)
    End Sub

    ''' <summary>Runs a query on the program's database and returns the first value.</summary>
    Friend Function QueryValue(ByVal strSql As String) As Object
        Using rd As Common.DbDataReader = G_objDbClient.ExecuteReader(strSql)
            Return If(rd.Read(), rd(0), Nothing)
        End Using
    End Function

End Module

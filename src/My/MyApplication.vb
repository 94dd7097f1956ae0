' Opens the shared database client at startup, ending the program when no connection results, and
' at shutdown closes and disposes it before compacting the database, showing any exception in a
' critical message box.
Option Strict On
Option Explicit On

Namespace My
    Partial Friend Class MyApplication
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

            Try
                '*********************************
                '***   データベースＣＯＭオープン
                '*********************************
                G_objDbClient = New TORVAVIK.OleDb.OleDbClient("BraleVio.dat", "YOUR_DB_PASSWORD")

                ' User info is cleared only when the client constructor did not throw.
                G_stcUserInfo.Clear()

            Catch ex As Exception
                G_fncMsgBox(ex.Message, vbCritical + vbOKOnly, Application.Info.Title)

                ' OrElse keeps IsConnect from being read on a Nothing client; End then stops the
                ' application at once.
                If (G_objDbClient Is Nothing) OrElse (Not G_objDbClient.IsConnect) Then
                    G_fncMsgBox("データベース接続に失敗しました。", vbCritical + vbOKOnly, Application.Info.Title)
                    End
                End If

            End Try

        End Sub

        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown

            Try
                '*************************************
                '***   データベース接続をクローズ
                '*************************************
                G_objDbClient.Close()
                G_objDbClient.Dispose()

                '*********************************************************************
                '***   データベースのコンパクト再構築
                '*********************************************************************
                G_fncCompactDatabase()

            Catch ex As Exception
                G_fncMsgBox(ex.Message, vbCritical + vbOKOnly, Application.Info.Title)
            End Try

        End Sub

    End Class
End Namespace

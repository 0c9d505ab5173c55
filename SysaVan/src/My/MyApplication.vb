' Creates the shared gCalendar when the application starts; a failure shows the error and ends the
' program.
Namespace My
    Partial Class MyApplication
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Try
                gCalendar = New SysaVan.Calendar
                gCalendar.IsApp = True
            Catch ex As Exception
                ShowErr(ex)
                End
            End Try
        End Sub

    End Class
End Namespace

' Handles a later launch of the single-instance application by writing each command-line argument
' to the console on its own line.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            For Each b As String In e.CommandLine
                Console.WriteLine(b)
            Next
        End Sub

    End Class

End Namespace

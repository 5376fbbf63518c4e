Module Program

    Public Sub main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)


        Dim mainForm As New FormNotifyMain
        ' Run is given no form, so the loop ends only on Application.Exit, not when a window
        ' closes.
        Application.Run()
    End Sub
End Module

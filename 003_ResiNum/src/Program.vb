Module Program

    Public Sub main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)


        Dim mainForm As New FormNotifyMain
        ' Run shows the form, so its Load and Shown run; Shown hides it again and leaves the
        ' tray icon.
        Application.Run(mainForm)
    End Sub
End Module

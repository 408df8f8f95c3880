''' <summary>
''' The program's start: it opens the main window.
''' </summary>
Module AppMain
    Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New frmMain)
    End Sub
End Module

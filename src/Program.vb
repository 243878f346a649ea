''' <summary>
''' The start: the splash screen checks the licence and trial and opens the main window itself.
''' The message loop has no main form; every way out of the program ends with End.
''' </summary>
Module Program
    Sub Main()
        SplashScreen1.Show()
        Application.Run()
    End Sub
End Module

''' <summary>
''' The start: the splash screen checks the licence and trial and opens the main window itself.
''' The message loop has no main form; every way out of the program ends with End.
''' </summary>
Module Program
    Sub Main()
        AddHandler Application.ThreadException, AddressOf ShowException
        SplashScreen1.Show()
        Application.Run()
    End Sub

    ''' <summary>
    ''' An exception that no handler caught is shown in the dialog .NET shows for it, and its Quit
    ''' (Abort) ends the program as soon as it is chosen: Mono's own Abort would then close every
    ''' window, and End inside that hangs. A dialog that failed to open leaves its quit message
    ''' behind, which DoEvents takes before it could close this dialog at once.
    ''' </summary>
    Private Sub ShowException(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        Dim Dialog As New ThreadExceptionDialog(e.Exception)
        AddHandler Dialog.FormClosed, Sub() If Dialog.DialogResult = DialogResult.Abort Then End
        Application.DoEvents()
        Dialog.ShowDialog()
    End Sub
End Module

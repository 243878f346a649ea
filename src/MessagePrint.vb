''' <summary>
''' Asked by Received after an invoice is saved and by its print button. The choice goes back
''' through Received.PrintSitut: "Print", "DoublePrint" (the invoice and its copy on one sheet)
''' or "Email", from the button's Tag; Cancel leaves it empty and Received does nothing.
''' </summary>
Public Class MessagePrint

    Private Sub MessagePrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Received keeps PrintSitut from its last print, so it is cleared before the choice.
        Received.PrintSitut = ""
        ' The Basic editions send no e-mail, as Received hides its own ButEMail.
        If CurrentAppVersion = "Basic" OrElse CurrentAppVersion = "Trial_Basic" Then ButEMail.Visible = False
    End Sub

    Private Sub ButPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrint.Click, ButDoublePrint.Click, ButEMail.Click, CancelBut.Click
        Received.PrintSitut = sender.Tag
        Me.Dispose()
    End Sub

End Class

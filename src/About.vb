''' <summary>
''' Help > About. SplashScreen1 fills LblReferenceNo and LblActivateCode at start (the licence
''' reference and code, or the trial days left) and ActivateApplication reads the reference back,
''' so ButOK only closes the dialog: a closed dialog is hidden, not disposed, and the default
''' instance keeps those texts.
''' </summary>
Public Class About

    Private Sub About_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LblProductName.Text = My.Application.Info.ProductName
        LblVersion.Text = My.Application.Info.Version.ToString
    End Sub

End Class

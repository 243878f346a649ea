' Stand-in for System.Windows.Forms.PrintPreviewDialog as Mono ships it, where the Print button of
' the tool bar only writes "do print here" to the console, a second preview of the same document
' shows no pages (the document keeps the first preview's controller, so the new preview's own
' controller receives nothing), and a landscape page is drawn into a portrait picture that cuts
' off its right part. This is the same dialog with those put right. It lives in the program's
' namespace, so the forms' "New PrintPreviewDialog" makes this one.
Public Class PrintPreviewDialog
    Inherits System.Windows.Forms.PrintPreviewDialog

    Public Shadows Property Document() As Printing.PrintDocument
        Get
            Return MyBase.Document
        End Get
        Set(ByVal value As Printing.PrintDocument)
            ' With a plain controller on the document, the preview puts in its own, which then
            ' receives the pages.
            value.PrintController = New Printing.StandardPrintController
            AddHandler value.QueryPageSettings, AddressOf Document_QueryPageSettings
            MyBase.Document = value
        End Set
    End Property

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        For Each Bar As ToolBar In Me.Controls.OfType(Of ToolBar)()
            AddHandler Bar.ButtonClick, AddressOf ToolBar_ButtonClick
        Next
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        RemoveHandler MyBase.Document.QueryPageSettings, AddressOf Document_QueryPageSettings
        MyBase.OnFormClosed(e)
    End Sub

    ''' <summary>
    ''' The first button of the tool bar is Print. Mono's printer graphics put text at the wrong
    ''' places (its positions come out 100/72 too large), so the printer gets the pages as the
    ''' preview draws them: each page is drawn again as a picture and that picture is printed.
    ''' </summary>
    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs)
        If e.Button Is CType(sender, ToolBar).Buttons(0) Then
            Dim Preview As New Printing.PreviewPrintController
            MyBase.Document.PrintController = Preview
            MyBase.Document.Print()
            Dim Pages() As Printing.PreviewPageInfo = Preview.GetPreviewPageInfo()
            Dim PageIndex As Integer = 0
            Dim Sheets As New Printing.PrintDocument
            Sheets.DocumentName = Me.Text
            Sheets.PrinterSettings = MyBase.Document.PrinterSettings
            Sheets.DefaultPageSettings.Landscape = MyBase.Document.DefaultPageSettings.Landscape
            AddHandler Sheets.PrintPage, Sub(s As Object, p As Printing.PrintPageEventArgs)
                                              p.Graphics.DrawImage(Pages(PageIndex).Image, 0, 0, Pages(PageIndex).Image.Width, Pages(PageIndex).Image.Height)
                                              PageIndex += 1
                                              p.HasMorePages = PageIndex < Pages.Length
                                          End Sub
            Sheets.Print()
        End If
    End Sub

    ''' <summary>
    ''' While previewing, a landscape page is handed over as a portrait page of the swapped paper
    ''' size: the same page and margin bounds, in a picture as wide as the page.
    ''' </summary>
    Private Sub Document_QueryPageSettings(ByVal sender As Object, ByVal e As Printing.QueryPageSettingsEventArgs)
        If e.PageSettings.Landscape AndAlso CType(sender, Printing.PrintDocument).PrintController.IsPreview Then
            e.PageSettings.PaperSize = New Printing.PaperSize(e.PageSettings.PaperSize.PaperName, e.PageSettings.PaperSize.Height, e.PageSettings.PaperSize.Width)
            e.PageSettings.Landscape = False
        End If
    End Sub
End Class

Public Class StartTests
    ''' <summary>
    ''' The start's data load fills every table of TheDataSet from the databases the build makes,
    ''' with no error box, and the trial's OK button opens the main window.
    ''' </summary>
    <Fact>
    Public Sub LoadsEveryTableAndOpensTheMainWindow()
        If Child.InParent(Me) Then Return
        Dim Boxes As Dialogs = New Dialogs().Answer(Sub() App.Main())
        Assert.Empty(Boxes.Texts)
        Assert.Equal(1, TheDataSet.Tables("S").Rows.Count)
        Assert.Equal("yyyy/MM/dd", TheDataSet.Tables("S").Rows(0)("Dateformat"))
        Assert.Equal(14, TheDataSet.Tables("PP").Rows.Count)
        Assert.True(App.Forms.MDI_Main.Visible)
    End Sub
End Class

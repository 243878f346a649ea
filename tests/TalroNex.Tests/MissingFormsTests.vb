Public Class MissingFormsTests
    ''' <summary>
    ''' On a first start SplashScreen1 writes the trial's days left into About's reference and
    ''' activation labels, and Help > About shows them.
    ''' </summary>
    <Fact>
    Public Sub AboutShowsTheTrialDaysTheSplashSet()
        If Child.InParent(Me) Then Return
        Dim Shown As New List(Of String)
        Made.Answer(Sub() App.Main().HelpMenu_About.PerformClick(), Sub(Open)
                                                                         Dim TheAbout As About = Open
                                                                         Shown.AddRange({TheAbout.LblReferenceNo.Text, TheAbout.LblActivateCode.Text})
                                                                         TheAbout.Close()
                                                                     End Sub)
        Assert.Equal({"Trial: 30 days left", "Trial: 30 days left"}, Shown)
    End Sub

    ''' <summary>
    ''' House_Photos opens the viewer on the photo double-clicked, and the viewer steps through the
    ''' house's photos: one whose file has gone shows LblNoImage instead.
    ''' </summary>
    <Fact>
    Public Sub ShownPictureStepsThroughThePhotosAndMarksAMissingOne()
        If Child.InParent(Me) Then Return
        Made.Tenant()
        Dim Main As MDI_Main = App.Main()
        Main.TreeView1.SelectedNode = Main.TreeView1.Nodes(0).Nodes(0).Nodes("HousePhotos")
        Dim Photos As House_Photos = Made.View(Of House_Photos)()
        For Each Name As String In {"Front.png", "Back.png"}
            Using Photo As New Drawing.Bitmap(40, 30) : Photo.Save(Child.Beside(Name)) : End Using
            Made.Answer(Sub() Photos.ButAddPicture.PerformClick(), Sub(Open) Made.FileDialog(Open, Child.Beside(Name)))
        Next
        File.Delete(Child.Beside("Back.png"))
        Dim Seen As New List(Of Object)
        Photos.DataGridView2.CurrentCell = Photos.DataGridView2(0, 0)
        ' A double click on the first photo, which no public member of the grid makes.
        Dim DoubleClick As Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Made.Answer(Sub() DoubleClick.Invoke(Photos.DataGridView2, {New DataGridViewCellEventArgs(0, 0)}),
                    Sub(Open)
                        Dim Viewer As ShownPicture = Open
                        Seen.AddRange({Viewer.Text, Viewer.PictureBox1.Image IsNot Nothing, Viewer.LblNoImage.Visible})
                        Viewer.ButNext.PerformClick()
                        Seen.AddRange({Viewer.PictureBox1.Image IsNot Nothing, Viewer.LblNoImage.Visible})
                        Viewer.Close()
                    End Sub)
        Assert.Equal(New Object() {"Front.png", True, False, False, True}, Seen)
    End Sub

    ''' <summary>
    ''' After an invoice is saved, the choice made in MessagePrint reaches Received.PrintSitut, and
    ''' Received acts on it: Print opens the print preview.
    ''' </summary>
    <Fact>
    Public Sub MessagePrintChoiceReachesReceived()
        If Child.InParent(Me) Then Return
        Dim Choice As String = Nothing
        Dim Opened As New List(Of String)
        Made.Tenant(Sub(Bill)
                        Bill.ButSave.PerformClick()
                        Choice = Bill.PrintSitut
                    End Sub,
                    Sub(Open)
                        Opened.Add(Open.GetType().Name)
                        If TypeOf Open Is MessagePrint Then CType(Open, MessagePrint).ButPrint.PerformClick() Else Open.Close()
                    End Sub)
        Assert.Equal("Print", Choice)
        Assert.Equal({"MessagePrint", "PrintPreviewDialog"}, Opened)
    End Sub
End Class

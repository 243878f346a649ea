Imports System.Drawing
Imports System.Drawing.Printing

''' <summary>
''' The printing jobs: each window's Print opens the print preview on the window's own document,
''' whose PrintPage handler draws the rows the window shows and asks for another page when they
''' do not fit on one.
''' </summary>
Public Class PrintTests
    ''' <summary>
    ''' Elm House, its tenant Ann Lee and her lease (Made.Tenant), and an unpaid invoice of one line
    ''' for water to her; First, if given, acts on the invoice before it is saved: its payment
    ''' window pays it, its repeating-invoice window makes it repeat.
    ''' </summary>
    Private Shared Sub Invoice(Optional ByVal First As Action(Of Received) = Nothing)
        Made.Tenant(Sub(Bill)
                        If First IsNot Nothing Then First(Bill)
                        Bill.ButSave.PerformClick()
                    End Sub,
                    Sub(Open)
                        Select Case True
                            Case TypeOf Open Is Received_Payment
                                CType(Open, Received_Payment).Button3.PerformClick()
                            Case TypeOf Open Is Setting_Template
                                CType(Open, Setting_Template).CheckRepeat.Checked = True
                                CType(Open, Setting_Template).SaveBut.PerformClick()
                            Case Else
                                CType(Open, MessagePrint).CancelBut.PerformClick()
                        End Select
                    End Sub)
    End Sub

    ''' <summary>
    ''' Runs Print, answering the windows it opens with Reply; in the print preview that opens, the
    ''' preview's document runs through a preview controller twice, as the preview and then its
    ''' Print button run it, and the preview is closed. Returns the second run's pages, each as its
    ''' lines of pixels (ARGB, 0 where nothing is drawn).
    ''' </summary>
    Private Shared Function Preview(ByVal Print As Action, Optional ByVal Reply As Action(Of Form) = Nothing) As Integer()()()
        Dim Pages As Integer()()() = Nothing
        Made.Answer(Print, Sub(Open)
                               If TypeOf Open IsNot System.Windows.Forms.PrintPreviewDialog Then Reply(Open) : Return
                               Dim Controller As New PreviewPrintController
                               Dim Document As PrintDocument = CType(Open, System.Windows.Forms.PrintPreviewDialog).Document
                               Document.PrintController = Controller
                               Document.Print()
                               Document.Print()
                               Pages = Controller.GetPreviewPageInfo().Select(Function(Page) Pixels(Page.Image)).ToArray()
                               Open.Close()
                           End Sub)
        Assert.NotNull(Pages)
        Return Pages
    End Function

    ''' <summary>The lines of pixels of Page, top to bottom.</summary>
    Private Shared Function Pixels(ByVal Page As Image) As Integer()()
        Using Picture As New Bitmap(Page)
            Dim Data As Imaging.BitmapData = Picture.LockBits(New Rectangle(Point.Empty, Picture.Size), Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
            Dim Lines(Data.Height - 1)() As Integer
            For Y As Integer = 0 To Data.Height - 1
                ReDim Lines(Y)(Data.Width - 1)
                Runtime.InteropServices.Marshal.Copy(Data.Scan0 + Y * Data.Stride, Lines(Y), 0, Data.Width)
            Next
            Picture.UnlockBits(Data)
            Return Lines
        End Using
    End Function

    ''' <summary>
    ''' The strokes drawn on Page: how many times, along its lines of pixels, ink (a pixel drawn, and
    ''' not white) follows a pixel without it. A line of text makes many; a band or a frame few.
    ''' </summary>
    Private Shared Function Strokes(ByVal Page As Integer()()) As Integer
        Dim IsInk As Func(Of Integer, Boolean) = Function(Pixel) Pixel <> 0 AndAlso Pixel <> -1
        Return Page.Sum(Function(Line) Enumerable.Range(1, Line.Length - 1).Count(Function(X) IsInk(Line(X)) AndAlso Not IsInk(Line(X - 1))))
    End Function

    ''' <summary>
    ''' Print shows one page; with Count more copies of the last row of Table in TheDataSet, as the
    ''' program's loaders fill it from a database that holds them, it shows two, and the rows are
    ''' drawn: they add at least 100 strokes each.
    ''' </summary>
    Private Shared Sub AssertPaged(ByVal Print As Func(Of Integer()()()), ByVal Table As String, ByVal Count As Integer)
        Dim One As Integer()()() = Print()
        Dim Rows As DataRowCollection = TheDataSet.Tables(Table).Rows
        Dim Last As DataRow = Rows(Rows.Count - 1)
        For i As Integer = 1 To Count
            Rows.Add(Last.ItemArray)
        Next
        Dim Two As Integer()()() = Print()
        Assert.Equal(1, One.Length)
        Assert.Equal(2, Two.Length)
        Assert.InRange(Strokes(Two(0)) + Strokes(Two(1)) - Strokes(One(0)), 100 * Count, Integer.MaxValue)
    End Sub

    ''' <summary>
    ''' The invoice, opened from the reminder list, prints on one page with its manager's red logo,
    ''' 500 pixels tall, drawn smaller; with 60 more lines it goes on to a second page.
    ''' </summary>
    <Fact>
    Public Sub InvoiceGoesOnToASecondPageWhenItsLinesDoNotFit()
        If Child.InParent(Me) Then Return
        Invoice()
        Dim Logo As String = Child.Beside("logo.png")
        Using Image As New Bitmap(2000, 500)
            Using Drawing As Graphics = Graphics.FromImage(Image)
                Drawing.Clear(Color.Red)
            End Using
            Image.Save(Logo, Imaging.ImageFormat.Png)
        End Using
        For Each Manager As DataRow In TheDataSet.Tables("MG").Rows
            Manager("MG_Logo") = Logo
        Next
        App.Main().ViewMenu_ReceivAble.PerformClick()
        Dim Print As Func(Of Integer()()()) = Function() Preview(Sub()
                                                                     Dim Reminder As ReceivAble = Made.View(Of ReceivAble)()
                                                                     Reminder.DataGridView1.Rows(0).Selected = True
                                                                     Reminder.ButEditGrid.PerformClick()
                                                                 End Sub,
                                                                 Sub(Open)
                                                                     If TypeOf Open Is MessagePrint Then CType(Open, MessagePrint).ButPrint.PerformClick() : Return
                                                                     Dim Bill As Received = Open
                                                                     Bill.ButPrint.PerformClick()
                                                                     Bill.ButCancel.PerformClick()
                                                                 End Sub)
        Assert.Contains(Print()(0), Function(Line) Line.Contains(Color.Red.ToArgb()))
        AssertPaged(Print, "RecD", 60)
    End Sub

    ''' <summary>
    ''' Print two copies of the invoice with a note, opened from the reminder list: with 13 more
    ''' lines both copies fit on one page; with 14, the copy's note would start less than a line
    ''' above the bottom edge, and the print ends with the message that the invoice is too long.
    ''' </summary>
    <Fact>
    Public Sub TwoCopiesPrintOnOnePageOrEndWithTheMessage()
        If Child.InParent(Me) Then Return
        Invoice()
        App.Main().ViewMenu_ReceivAble.PerformClick()
        Dim Rows As DataRowCollection = TheDataSet.Tables("RecD").Rows
        For Each Count As Integer In {13, 14}
            Do While Rows.Count < Count + 1
                Rows.Add(Rows(Rows.Count - 1).ItemArray)
            Loop
            Dim Texts As List(Of String) = Nothing
            Dim Pages As Integer = -1
            Dim Document As PrintDocument = Nothing
            Made.Answer(Sub()
                            Dim Reminder As ReceivAble = Made.View(Of ReceivAble)()
                            Reminder.DataGridView1.Rows(0).Selected = True
                            Reminder.ButEditGrid.PerformClick()
                        End Sub,
                        Sub(Open)
                            If TypeOf Open Is MessagePrint Then CType(Open, MessagePrint).ButDoublePrint.PerformClick() : Return
                            ' The preview is closed and its document printed here: an open
                            ' preview starts the document again while the message is shown.
                            If TypeOf Open Is System.Windows.Forms.PrintPreviewDialog Then
                                Document = CType(Open, System.Windows.Forms.PrintPreviewDialog).Document
                                Open.Close()
                                Return
                            End If
                            Dim Bill As Received = Open
                            Bill.TxtNote.Text = "Keys left with the neighbour."
                            Bill.ButPrint.PerformClick()
                            Dim Controller As New PreviewPrintController
                            Document.PrintController = Controller
                            Texts = Made.Answer(Sub() Document.Print(), Nothing).Texts
                            Pages = Controller.GetPreviewPageInfo().Length
                            Bill.ButCancel.PerformClick()
                        End Sub)
            If Count = 13 Then
                Assert.Empty(Texts)
                Assert.Equal(1, Pages)
            Else
                Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String109}, Texts)
            End If
        Next
    End Sub

    ''' <summary>The reminder to a tenant goes on to a second page when her unpaid invoices do not fit.</summary>
    <Fact>
    Public Sub ReminderGoesOnToASecondPageWhenItsRowsDoNotFit()
        If Child.InParent(Me) Then Return
        Invoice()
        AssertPaged(Function() Preview(Sub()
                                           App.Main().ViewMenu_ReceivAble.PerformClick()
                                           Made.View(Of ReceivAble)().ButPrint.PerformClick()
                                       End Sub), "Rec", 60)
    End Sub

    ''' <summary>The tenant list goes on to a second page when its rows do not fit.</summary>
    <Fact>
    Public Sub ListGoesOnToASecondPageWhenItsRowsDoNotFit()
        If Child.InParent(Me) Then Return
        Invoice()
        AssertPaged(Function() Preview(Sub()
                                           App.Main().ViewMenu_TenantList.PerformClick()
                                           Made.View(Of DataGridControl)().ButPrint.PerformClick()
                                       End Sub), "T", 60)
    End Sub

    ''' <summary>
    ''' The statement list prints its dates and amounts as set: after Settings > Normal sets another
    ''' date format, and then another currency sign, the same list prints otherwise each time.
    ''' </summary>
    <Fact>
    Public Sub ListPrintsDatesAndAmountsAsSet()
        If Child.InParent(Me) Then Return
        Invoice()
        App.Main().ViewMenu_Receive.PerformClick()
        Dim Print As Func(Of Integer()) = Function() Preview(Sub() Made.View(Of DataGridControl)().ButPrint.PerformClick()).Single().SelectMany(Function(Line) Line).ToArray()
        Dim Setting As Action(Of Action(Of Setting_General)) = Sub(Change) Made.Answer(Sub() App.Main().SettingsMenu_Normal.PerformClick(), Sub(Open)
                                                                                                                                              Change(Open)
                                                                                                                                              CType(Open, Setting_General).SaveBut.PerformClick()
                                                                                                                                          End Sub)
        Dim Pages As New List(Of Integer()) From {Print()}
        Setting(Sub(General) General.CombFormatDate.SelectedIndex = General.CombFormatDate.FindStringExact("dd.MM.yyyy"))
        Pages.Add(Print())
        Setting(Sub(General) General.TxtCurrenceTitle.Text = "EUR")
        Pages.Add(Print())
        Assert.False(Pages(0).SequenceEqual(Pages(1)), "date format")
        Assert.False(Pages(1).SequenceEqual(Pages(2)), "currency sign")
    End Sub

    ''' <summary>
    ''' The statement list prints a receipt whose payer is neither a tenant nor a person, as a
    ''' database may hold one; its payer cell, empty on screen, prints empty.
    ''' </summary>
    <Fact>
    Public Sub ListPrintsAReceiptWithoutAKnownPayer()
        If Child.InParent(Me) Then Return
        Invoice()
        TheDataSet.Tables("Rec").Rows(0)("Rec_From") = "T-gone"
        App.Main().ViewMenu_Receive.PerformClick()
        Assert.Null(Made.View(Of DataGridControl)().DGV_Up.Rows(0).Cells(3).Value)
        Assert.Single(Preview(Sub() Made.View(Of DataGridControl)().ButPrint.PerformClick()))
    End Sub

    ''' <summary>The list of repeating invoices goes on to a second page when its rows do not fit.</summary>
    <Fact>
    Public Sub AutoInvoiceListGoesOnToASecondPageWhenItsRowsDoNotFit()
        If Child.InParent(Me) Then Return
        Invoice(Sub(Bill) Bill.ButTemplate.PerformClick())
        AssertPaged(Function() Preview(Sub()
                                           App.Main().ViewMenu_AutoInvoice.PerformClick()
                                           Made.View(Of DataGridControlAutoInvoice)().TabControl1.SelectedIndex = 1
                                           Made.View(Of DataGridControlAutoInvoice)().ButPrint.PerformClick()
                                       End Sub), "ITemplate", 40)
    End Sub

    ''' <summary>
    ''' A new inspection of Elm House, saved and printed, fits its four areas on one page; the next
    ''' new one, which takes the areas of the last, goes on to a second page with 15 more areas.
    ''' </summary>
    <Fact>
    Public Sub InspectionGoesOnToASecondPageWhenItsAreasDoNotFit()
        If Child.InParent(Me) Then Return
        Invoice()
        AssertPaged(Function() Preview(Sub() App.Main().AddMenu_Checkup.PerformClick(),
                                       Sub(Open)
                                           Dim Inspection As House_Inspection = Open
                                           Inspection.TxtPerson.Text = "Lee"
                                           Inspection.ButPrint.PerformClick()
                                           Inspection.CancelBut.PerformClick()
                                       End Sub), "HIA", 15)
    End Sub

    ''' <summary>The lease report goes on to a second page when its leases do not fit.</summary>
    <Fact>
    Public Sub ReportGoesOnToASecondPageWhenItsLinesDoNotFit()
        If Child.InParent(Me) Then Return
        Invoice()
        AssertPaged(Function() Preview(Sub() App.Main().ReportMenu_30.PerformClick(),
                                       Sub(Open)
                                           Dim Report As HistoryJournal = Open
                                           Report.ButSearch.PerformClick()
                                           Report.ButPrint.PerformClick()
                                           Report.CancelBut.PerformClick()
                                       End Sub), "HR", 7)
    End Sub

    ''' <summary>
    ''' The income chart of today prints on one page, with the paid invoice's bar standing in it in
    ''' colour: over 1000 coloured pixels, where a chart without it has a few in a label.
    ''' </summary>
    <Fact>
    Public Sub ChartPrintsOnOnePageWithItsBar()
        If Child.InParent(Me) Then Return
        Invoice(Sub(Bill) Bill.TxtTruly.Focus())
        App.Main().AnalyzeMenu_Receive.PerformClick()
        Dim Chart As Analyze = Made.View(Of Analyze)()
        Chart.ButSearch.PerformClick()
        Dim Pages As Integer()()() = Preview(Sub() Chart.ButPrint.PerformClick())
        Assert.Equal(1, Pages.Length)
        Assert.InRange(Pages(0).Sum(Function(Line) Line.Count(Function(Pixel) Color.FromArgb(Pixel).GetSaturation() > 0)), 1000, Integer.MaxValue)
    End Sub

    ''' <summary>
    ''' The Print button of the print preview prints the pages on the default printer: the PDF
    ''' printer of the README writes them to a new PDF file in ~/PDF.
    ''' </summary>
    <Fact>
    Public Sub PreviewPrintButtonPrintsToThePdfPrinter()
        If Child.InParent(Me) Then Return
        Made.Tenant()
        App.Main().ViewMenu_TenantList.PerformClick()
        Dim Folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' The PDF printer makes the folder only when it first prints.
        Directory.CreateDirectory(Folder)
        Dim Before As String() = Directory.GetFiles(Folder)
        Made.Answer(Sub() Made.View(Of DataGridControl)().ButPrint.PerformClick(),
                    Sub(Open)
                        ' A tool bar button has no PerformClick; a click raises the bar's OnButtonClick.
                        Dim Bar As ToolBar = Open.Controls.OfType(Of ToolBar)().Single()
                        GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Bar, {New ToolBarButtonClickEventArgs(Bar.Buttons(0))})
                        Open.Close()
                    End Sub)
        Dim Printed As String = Nothing
        For Wait As Integer = 1 To 40
            Printed = Directory.GetFiles(Folder).Except(Before).FirstOrDefault(Function(Name) New FileInfo(Name).Length > 0)
            If Printed IsNot Nothing Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.NotNull(Printed)
        Assert.StartsWith("%PDF", File.ReadAllText(Printed))
        File.Delete(Printed)
    End Sub
End Class

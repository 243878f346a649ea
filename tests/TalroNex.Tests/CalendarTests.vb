Imports System.Reflection

''' <summary>The calendar jobs: the events of a day in the month and day views, and the search.</summary>
Public Class CalendarTests
    ''' <summary>Answers Add_CalenderDetail with the next title as a one-day event.</summary>
    Private Shared Function AddEvent(ByVal Titles As Queue(Of String)) As Action(Of Form)
        Return Sub(Open)
                   CType(Open, Add_CalenderDetail).TxtName.Text = Titles.Dequeue()
                   CType(Open, Add_CalenderDetail).SaveBut.PerformClick()
               End Sub
    End Function

    ''' <summary>The main window's day view, as the month view's Day view button shows it.</summary>
    Private Shared Function DayView() As Calender_Day
        App.Main()
        Made.View(Of Calender)().Button1.PerformClick()
        Return Made.View(Of Calender_Day)()
    End Function

    ''' <summary>The titles the day view shows in its column Name, top down.</summary>
    Private Shared Function Titles(ByVal Day As Calender_Day, ByVal Name As String) As String()
        Return Day.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(Row) CStr(Row.Cells(Name).Value)).Where(Function(Text) Text <> "").Select(Function(Text) Text.Split(ControlChars.Cr)(0)).ToArray()
    End Function

    ''' <summary>Makes the day view's cell of column 0 in row Row the current one, as a click does.</summary>
    Private Shared Sub Choose(ByVal Day As Calender_Day, ByVal Row As Integer)
        Day.DataGridView1.CurrentCell = Day.DataGridView1(0, Row)
    End Sub

    ''' <summary>
    ''' A click on today in the month view opens CalenderDetail: Add adds two events, Up moves the
    ''' second above the first, Edit renames it and Delete, confirmed, deletes the other.
    ''' </summary>
    <Fact>
    Public Sub AddsReordersEditsAndDeletesTheEventsOfADay()
        If Child.InParent(Me) Then Return
        App.Main()
        Dim Panel As Panel = Made.View(Of Calender)().Panel1
        Dim Cell As Integer = Weekday(New Date(Today.Year, Today.Month, 1), FirstDayOfWeek.Sunday) + Today.Day - 2
        Dim Width As Integer = (Panel.Width - 10) \ 7, Height As Integer = (Panel.Height - 30) \ 6
        Dim Moved As String = "", Listed As New List(Of String)
        Dim Add As Action(Of Form) = AddEvent(New Queue(Of String)({"Boiler check", "Gas meter", "Meter read"}))
        Dim Boxes As New Dialogs With {.Reply = Sub(Open)
                                                    If TypeOf Open Is Add_CalenderDetail Then CType(Open, Add_CalenderDetail).MTxtDateFrom.Focus() : Add(Open) : Return
                                                    Dim Day As CalenderDetail = Open
                                                    Day.ButAddNew.PerformClick()
                                                    Day.ButAddNew.PerformClick()
                                                    Day.ListBox1.SelectedIndex = 1
                                                    Moved = Day.ListBox1.SelectedItem
                                                    Day.ButUpListBox.PerformClick()
                                                    Day.ListBox1.SelectedIndex = 0
                                                    Day.ButEdit.PerformClick()
                                                    Listed.AddRange(Day.ListBox1.Items.Cast(Of String)())
                                                    Day.ListBox1.SelectedIndex = 1
                                                    Day.ButDelete.PerformClick()
                                                    Listed.AddRange(Day.ListBox1.Items.Cast(Of String)())
                                                    Day.CancelBut.PerformClick()
                                                End Sub}
        Boxes.Answer(Sub() GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Panel, {New MouseEventArgs(MouseButtons.Left, 1, 10 + (Cell Mod 7) * Width + Width \ 2, 30 + (Cell \ 7) * Height + Height \ 2, 0)}))
        Dim Other As String = {"Boiler check", "Gas meter"}.Single(Function(Title) Title <> Moved)
        Assert.Equal({"Meter read", Other, "Meter read"}, Listed)
        Assert.Single(Boxes.Texts)
        Dim Kept As DataRow = TheDataSet.Tables("CE").Rows.Cast(Of DataRow)().Single()
        Assert.Equal(New Object() {"Meter read", Format(Today, "yyyy\/MM\/dd")}, {Kept("CE_Title"), Kept("CE_StartDay")})
    End Sub

    ''' <summary>
    ''' The day view adds events to the day and to the next day, Up moves the second event of the
    ''' day above the first, and Delete, confirmed, deletes the first.
    ''' </summary>
    <Fact>
    Public Sub DayViewAddsMovesAndDeletesEvents()
        If Child.InParent(Me) Then Return
        Dim Day As Calender_Day = DayView()
        Dim Add As New Dialogs With {.Reply = AddEvent(New Queue(Of String)({"Boiler check", "Gas meter", "Window cleaner"}))}
        Add.Answer(Sub() Day.ButAddNew.PerformClick())
        Add.Answer(Sub() Day.ButAddNew.PerformClick())
        Add.Answer(Sub() Day.ButAddNewNext.PerformClick())
        Dim Added As String() = Titles(Day, "SelectDay")
        Assert.Equal({"Window cleaner"}, Titles(Day, "NextDay"))
        Choose(Day, 1)
        Day.ButUp.PerformClick()
        Assert.Equal(Added.Reverse(), Titles(Day, "SelectDay"))
        Choose(Day, 0)
        Assert.StartsWith(TalroNex.My.Resources.MsgBoxGeneral.String57, New Dialogs().Answer(Sub() Day.ButDelete.PerformClick()).Texts.Single())
        Assert.Equal({Added(0)}, Titles(Day, "SelectDay"))
        Assert.Equal(2, TheDataSet.Tables("CE").Rows.Count)
    End Sub

    ''' <summary>
    ''' Edit > Search event finds an event by a word of its title, and its Delete, confirmed,
    ''' deletes it.
    ''' </summary>
    <Fact>
    Public Sub SearchFindsAndDeletesAnEvent()
        If Child.InParent(Me) Then Return
        Dim Day As Calender_Day = DayView()
        Dim Add As New Dialogs With {.Reply = AddEvent(New Queue(Of String)({"Boiler check"}))}
        Add.Answer(Sub() Day.ButAddNew.PerformClick())
        Dim Found As New List(Of Object)
        Dim Boxes As New Dialogs With {.Reply = Sub(Open)
                                                    Dim Search As CalendarSearch = Open
                                                    Search.TxtKeyword.Text = "boiler"
                                                    Search.ButSearch.PerformClick()
                                                    Found.AddRange(Search.DGV_Search.Rows.Cast(Of DataGridViewRow)().Select(Function(Row) Row.Cells("EventTitle").Value & " " & Row.Cells("RepeatYN").Value))
                                                    Search.ButDelete.PerformClick()
                                                    Found.Add(Search.DGV_Search.RowCount)
                                                    Search.CancelBut.PerformClick()
                                                End Sub}
        Boxes.Answer(Sub() App.Main().EditMenu_SearchEvent.PerformClick())
        Assert.Equal(New Object() {"Boiler check No", 0}, Found)
        Assert.Single(Boxes.Texts)
        Assert.Equal(0, TheDataSet.Tables("CE").Rows.Count)
    End Sub

    ''' <summary>A tenant whose lease, starting today, is saved with its rent reminder, every Unit (0 days, 2 months).</summary>
    Private Shared Sub LeaseWithReminder(Optional ByVal Unit As Integer = 0)
        Made.Tenant()
        TenantTests.EditLease(TheDataSet.Tables("T").Rows(0)("Ten_Id"), 0, Sub(Open)
                                                                              CType(Open, Rental_Detail).CombUnit.SelectedIndex = Unit
                                                                              CType(Open, Rental_Detail).CheckRemine.Checked = True
                                                                              CType(Open, Rental_Detail).SaveBut.PerformClick()
                                                                          End Sub)
    End Sub

    ''' <summary>
    ''' A lease saved with its rent reminder puts the reminder in the day view, titled with the
    ''' tenant and the reminder text of S; the day view refuses to delete it.
    ''' </summary>
    <Fact>
    Public Sub LeaseReminderShowsInTheDayViewAndIsKept()
        If Child.InParent(Me) Then Return
        LeaseWithReminder()
        Dim Day As Calender_Day = DayView()
        Assert.Equal({"Ann Lee Rent due"}, Titles(Day, "SelectDay"))
        Choose(Day, 0)
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String24}, New Dialogs().Answer(Sub() Day.ButDelete.PerformClick()).Texts)
        Assert.Equal(1, TheDataSet.Tables("CE").Rows.Count)
    End Sub

    ''' <summary>
    ''' With Settings > Normal's reminder set one day ahead, the day view shows a monthly rent
    ''' reminder starting today beside tomorrow and not beside today, in both of its columns.
    ''' </summary>
    <Fact>
    Public Sub DayViewShowsAReminderByItsLeadInBothColumns()
        If Child.InParent(Me) Then Return
        LeaseWithReminder(2)
        Made.Answer(Sub() App.Main().SettingsMenu_Normal.PerformClick(), Sub(Open)
                                                                             Dim General As Setting_General = Open
                                                                             General.ComboWhen.SelectedIndex = 1
                                                                             General.CombUnit.SelectedIndex = 0
                                                                             General.NumericUpDown1.Value = 1
                                                                             General.SaveBut.PerformClick()
                                                                         End Sub)
        Dim Day As Calender_Day = DayView()
        Assert.Empty(Titles(Day, "SelectDay"))
        Assert.Equal({"Ann Lee Rent due"}, Titles(Day, "NextDay"))
        Day.DateTimePicker1.Value = Today.AddDays(1)
        Assert.Equal({"Ann Lee Rent due"}, Titles(Day, "SelectDay"))
    End Sub
End Class

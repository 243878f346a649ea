Public Class Analyze
    ''' <summary>
    ''' Whatever CreateGraphics draws on the panel is not kept, so the chart is redrawn from the
    ''' stored totals whenever the form regains focus.
    ''' </summary>
    Private Sub Analyze_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

        Call GraphicsDrawforAddress()
    End Sub

    Private Sub Analyze_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The three series colours are kept as ARGB integers in the first row of settings table
        ' "S". LblAvalible_Click writes them back with ToArgb, and GraphicsDraw builds all its
        ' brushes and pens from these label BackColors.
        LblReceive.BackColor = Color.FromArgb(TheDataSet.Tables("S").Rows(0).Item("AnalyzeColourReceive"))
        LblPay.BackColor = Color.FromArgb(TheDataSet.Tables("S").Rows(0).Item("AnalyzeColourPay"))
        LblProfit.BackColor = Color.FromArgb(TheDataSet.Tables("S").Rows(0).Item("AnalyzeColourProfit"))

        ' The order of these four entries defines analysis types 0 to 3. GraphicsDraw branches on
        ' that index through ComboAnalyzeType.Tag, so the order here must match its Case numbers.
        ComboAnalyzeType.Items.Clear()

        ComboAnalyzeType.Items.Add(MDI_Main.AnalyzeMenu_Receive.Text)
        ComboAnalyzeType.Items.Add(MDI_Main.AnalyzeMenu_Pay.Text)
        ComboAnalyzeType.Items.Add(MDI_Main.AnalyzeMenu_Income.Text)
        ComboAnalyzeType.Items.Add(MDI_Main.AnalyzeMenu_ReceivePay.Text)
        ComboAnalyzeType.SelectedIndex = 0


        ' Index 0 means houses and rooms, 1 tenants and 2 other parties. FillinName and
        ' ButLine_Click use the same numbering.
        CombType.Items.Clear()

        CombType.Items.Add(MDI_Main.TabHouse.Text)
        CombType.Items.Add(MDI_Main.TabTenant.Text)
        CombType.Items.Add(MDI_Main.EditMenu_Target.Text)

        ' Items.Clear leaves SelectedIndex at -1, so setting it to 0 raises
        ' CombType_SelectedIndexChanged, and that handler fills CombName through FillinName("").
        CombType.SelectedIndex = 0
        FillinItems("")
        ' ComboUnit index 0 to 4 sets the bucket size: day, week, month, quarter or year.
        ' ButLine_Click uses it to split the range, and GraphicsDraw uses it to label the X axis.
        ComboUnit.SelectedIndex = 0
        ' The same Dateformat setting formats the date range line in the chart header.
        DTStart.CustomFormat = TheDataSet.Tables("S").Rows(0).Item("Dateformat")
        DTEnd.CustomFormat = TheDataSet.Tables("S").Rows(0).Item("Dateformat")

        ' GraphicsDrawforAddress takes no parameters. Visual Basic relaxed delegate conversion
        ' lets it handle the Paint event, which passes sender and e.
        AddHandler Panel1.Paint, AddressOf GraphicsDrawforAddress
    End Sub
    ''' <summary>
    ''' Fills CombItems with an "all items" entry at index 0, followed by every item sorted by
    ''' PP_Sort, and leaves out the same three PP_Id values that ButLine_Click excludes for "all".
    ''' PPNo(i) holds the ID of combo entry i + 1. SelectionText reselects an entry by name, and
    ''' index 0 is used when nothing matches.
    ''' </summary>
    Public Sub FillinItems(ByVal SelectionText As String)
        Dim CombSelectedIndex As Integer = 0

        Dim dvPP As New DataView(TheDataSet.Tables("PP"))

        dvPP.RowFilter = "PP_Id<>'PP_Bone' and PP_Id<>'PP_Deposi' and PP_Id<>'PP_Account'"
        dvPP.Sort = "PP_Sort"

        ' This gives Count + 1 slots, of which only 0 to Count - 1 are filled. ButLine_Click reads
        ' PPNo(CombItems.SelectedIndex - 1). For example, with three items the combo indices 1 to
        ' 3 map to PPNo(0) to PPNo(2).
        ReDim PPNo(dvPP.Count)

        CombItems.Items.Clear()

        CombItems.Items.Add(My.Resources.FormTitle.String16)

        If dvPP.Count > 0 Then
            CombSelectedIndex = 0
            For i As Integer = 0 To dvPP.Count - 1
                CombItems.Items.Add(dvPP.Item(i)("PP_Name").ToString)
                PPNo(i) = dvPP.Item(i)("PP_Id").ToString
                ' If two items share a name, the later one wins, because the loop keeps
                ' overwriting CombSelectedIndex.
                If SelectionText = dvPP.Item(i)("PP_Name").ToString Then
                    CombSelectedIndex = i + 1
                End If
            Next
        End If

        ' With no rows, the list holds only the "all" entry, which stays selected.
        CombItems.SelectedIndex = CombSelectedIndex

        dvPP.Dispose()
    End Sub
    Private Sub CombType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombType.SelectedIndexChanged
        FillinName("")
    End Sub
    ''' <summary>
    ''' Fills CombName with an "all" entry followed by the entities of the chosen category, and
    ''' keeps AllNo in step so that AllNo(k) is the ID of combo entry k. AllNo(0) is left empty for
    ''' the "all" entry. SelectionText reselects an entry by its displayed name. Houses are matched
    ''' on House_Name and rooms on Room_Name only.
    ''' </summary>
    Public Sub FillinName(ByVal SelectionText As String)
        Dim CombSelectedIndex As Integer = 0

        CombName.Items.Clear()
        CombName.Items.Add(My.Resources.FormTitle.String16)

        Select Case CombType.SelectedIndex
            Case Is = 0
                Dim dvHouse As New DataView(TheDataSet.Tables("H"))

                dvHouse.RowFilter = "House_CloseYn=False"
                dvHouse.Sort = "House_Order,House_Name"

                Dim dvRoom As New DataView(TheDataSet.Tables("R"))

                ' The house list mixes houses and their open rooms, and the total count is not
                ' known in advance. AllNo therefore starts with one slot and grows one entry at a
                ' time.
                ReDim AllNo(0)

                If dvHouse.Count > 0 Then
                    CombSelectedIndex = 0
                    For i As Integer = 0 To dvHouse.Count - 1
                        ' Growing AllNo before the Add makes its last index equal the index the
                        ' new entry will get. For example, with one entry ("all") already present,
                        ' AllNo is resized to 0..1 and the house lands in combo index 1 and
                        ' AllNo(1).
                        ReDim Preserve AllNo(CombName.Items.Count)

                        CombName.Items.Add(dvHouse.Item(i)("House_Name").ToString)
                        ' ButLine_Click tells a house from a room by the first character of the ID
                        ' stored here ("H" or "R").
                        AllNo(CombName.Items.Count - 1) = dvHouse.Item(i)("House_Id").ToString
                        If SelectionText = dvHouse.Item(i)("House_Name").ToString Then
                            CombSelectedIndex = CombName.Items.Count - 1
                        End If

                        ' Open rooms are looked up per house and sorted by Room_Order. They are
                        ' listed right under their house, so each house's rooms follow it in the
                        ' combo.
                        dvRoom.RowFilter = "House_Id='" & dvHouse.Item(i)("House_Id").ToString & "' and " _
                                     & "Room_CloseYn=False"
                        dvRoom.Sort = "Room_Order"

                        If dvRoom.Count > 0 Then
                            For j As Integer = 0 To dvRoom.Count - 1
                                ReDim Preserve AllNo(CombName.Items.Count)

                                ' Leading spaces indent each room under its house, and the text
                                ' reads "house - room".
                                CombName.Items.Add("          " & dvHouse.Item(i)("House_Name").ToString & " - " _
                                                            & dvRoom.Item(j)("Room_Name").ToString)
                                AllNo(CombName.Items.Count - 1) = dvRoom.Item(j)("Room_Id").ToString
                                If SelectionText = dvRoom.Item(j)("Room_Name").ToString Then
                                    CombSelectedIndex = CombName.Items.Count - 1
                                End If
                            Next
                        End If

                    Next
                    dvRoom.Dispose()
                End If
                dvHouse.Dispose()
            Case Is = 1
                Dim dvTenant As New DataView(TheDataSet.Tables("T"))

                dvTenant.RowFilter = "Ten_CloseYN=False"
                dvTenant.Sort = "Ten_Company"

                ' Tenants are sized up front to Count + 1. Entry i goes to AllNo(i + 1), so AllNo
                ' lines up with the combo, where index 0 is "all".
                ReDim AllNo(dvTenant.Count)

                If dvTenant.Count > 0 Then
                    CombSelectedIndex = 0

                    For i As Integer = 0 To dvTenant.Count - 1
                        CombName.Items.Add(dvTenant.Item(i)("Ten_Company").ToString)
                        AllNo(i + 1) = dvTenant.Item(i)("Ten_Id").ToString
                        If SelectionText = dvTenant.Item(i)("Ten_Company").ToString Then
                            CombSelectedIndex = i + 1
                        End If
                    Next

                    CombName.SelectedIndex = 0

                End If
                dvTenant.Dispose()
            Case Is = 2
                Dim dvPeop As New DataView(TheDataSet.Tables("P"))

                dvPeop.RowFilter = "Peop_CloseYN=False"
                dvPeop.Sort = "Peop_Sort"

                ' Other parties follow the same sizing as tenants: AllNo(i + 1) pairs with combo
                ' index i + 1.
                ReDim AllNo(dvPeop.Count)

                If dvPeop.Count > 0 Then
                    CombSelectedIndex = 0

                    For i As Integer = 0 To dvPeop.Count - 1
                        CombName.Items.Add(dvPeop.Item(i)("Peop_Name").ToString)
                        AllNo(i + 1) = dvPeop.Item(i)("Peop_Id").ToString
                        If SelectionText = dvPeop.Item(i)("Peop_Name").ToString Then
                            CombSelectedIndex = i + 1
                        End If
                    Next
                End If
        End Select

        ' This sets the final selection. A selection text that matched nothing falls back to index
        ' 0, the "all" entry.
        CombName.SelectedIndex = CombSelectedIndex
    End Sub

    ''' <summary>
    ''' Shared by the line, bar and search buttons. For each day from StartDate to EndDate it picks
    ''' the records matching the category and name filters with Rec_Balance = 0. It nets each
    ''' record's details and adds the result to the current bucket of TotalRec or TotalPay, starting
    ''' a new bucket at each unit boundary. It then records the selections in the Tags, picks the
    ''' chart style from the button pressed and draws.
    ''' </summary>
    Private Sub ButLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButStraight.Click, ButLine.Click, ButSearch.Click
        ' Each calculation starts from a single empty bucket. Every resize in this file changes
        ' TotalRec and TotalPay together, so they stay the same length.
        ReDim TotalRec(0)
        ReDim TotalPay(0)

        ' The range is put in order, so picking the end date before the start date still works.
        ' Going through a short date string drops the time of day before the values are stored
        ' back into the Date fields.
        If DTStart.Value <= DTEnd.Value Then
            'Date Start前面小於後
            StartDate = FormatDateTime(DTStart.Value, DateFormat.ShortDate)
            EndDate = FormatDateTime(DTEnd.Value, DateFormat.ShortDate)
        Else
            'Date Start前面大於後面
            StartDate = FormatDateTime(DTEnd.Value, DateFormat.ShortDate)
            EndDate = FormatDateTime(DTStart.Value, DateFormat.ShortDate)
        End If


        Dim CountDate As Date = StartDate
        Dim AllAmount As Decimal
        Dim dvRec As New DataView(TheDataSet.Tables("Rec"))
        Dim dvRecDetail As New DataView(TheDataSet.Tables("RecD"))

        ' Both minimum and maximum start at 0, so the scale always spans zero. TheMaxIncome can
        ' only be zero or above, and TheMinIncome zero or below.
        TheMaxRec = 0
        TheMaxPay = 0
        TheMaxIncome = 0
        TheMinIncome = 0

        AllAmount = 0

        ' Records for each day are added to the last bucket. A new bucket is appended only at the
        ' end of a period, so a bucket holds a whole day, week, month, quarter or year.
        While CountDate <= EndDate

            Select Case CombType.SelectedIndex
                Case Is = 0
                    ' Index 0 is "all" and -1 means nothing is selected. For houses, "all" filters
                    ' only by date and Rec_Balance, with no condition on House_Id. Format uses
                    ' "\/" so the slash is a literal character and not the culture's date
                    ' separator, which keeps the text in yyyy/MM/dd form.
                    If CombName.SelectedIndex = 0 Or CombName.SelectedIndex = -1 Then
                        dvRec.RowFilter = "Rec_Date='" & Format(CountDate, "yyyy\/MM\/dd") & "' and Rec_Balance = 0"
                    Else
                        ' The first character of the stored ID decides the filter. A house uses
                        ' the clause MakeingHouseRoomString returns, wrapped in parentheses. A
                        ' room compares the House_Id column with the room's ID.
                        Select Case AllNo(CombName.SelectedIndex).Substring(0, 1)
                            Case Is = "H"
                                dvRec.RowFilter = "Rec_Date='" & Format(CountDate, "yyyy\/MM\/dd") _
                                                  & "' and (" & MakeingHouseRoomString(AllNo(CombName.SelectedIndex), "House_Id") _
                                                  & ") and Rec_Balance = 0"
                            Case Is = "R"
                                dvRec.RowFilter = "Rec_Date='" & Format(CountDate, "yyyy\/MM\/dd") _
                                                  & "' and (House_Id='" & AllNo(CombName.SelectedIndex) _
                                                  & "') and Rec_Balance = 0"
                        End Select
                    End If
                Case Is = 1
                    ' For tenants, "all" means any record whose Rec_From starts with "T". For
                    ' other parties (case 2), "all" is the opposite: Rec_From not starting with
                    ' "T". A specific choice matches Rec_From to the ID exactly.
                    If CombName.SelectedIndex = 0 Or CombName.SelectedIndex = -1 Then
                        dvRec.RowFilter = "Rec_Date='" & Format(CountDate, "yyyy\/MM\/dd") _
                                                  & "' and Rec_From like 'T%' and Rec_Balance = 0"
                    Else
                        dvRec.RowFilter = "Rec_Date='" & Format(CountDate, "yyyy\/MM\/dd") _
                                                    & "' and Rec_From='" & AllNo(CombName.SelectedIndex) _
                                                    & "' and Rec_Balance = 0"
                    End If
                Case Is = 2
                    If CombName.SelectedIndex = 0 Or CombName.SelectedIndex = -1 Then
                        dvRec.RowFilter = "Rec_Date='" & Format(CountDate, "yyyy\/MM\/dd") _
                                                  & "' and Rec_From not like 'T%' and Rec_Balance = 0"
                    Else
                        dvRec.RowFilter = "Rec_Date='" & Format(CountDate, "yyyy\/MM\/dd") _
                                                    & "' and Rec_From='" & AllNo(CombName.SelectedIndex) _
                                                    & "' and Rec_Balance = 0"
                    End If
            End Select

            ' AllAmount is reset for each record, so one record nets to a single figure that lands
            ' on either the receive side or the pay side, never both.
            If dvRec.Count > 0 Then
                For i As Integer = 0 To dvRec.Count - 1
                    AllAmount = 0

                    ' Index 0 ("all items") takes every detail except the three IDs that
                    ' FillinItems also leaves out. Any other index filters on the single item
                    ' PPNo(index - 1).
                    If CombItems.SelectedIndex = 0 Then
                        dvRecDetail.RowFilter = "Rec_Id='" & dvRec.Item(i)("Rec_Id").ToString _
                                                   & "' and PP_Id<>'PP_Bone' and PP_Id<>'PP_Deposi' and PP_Id<>'PP_Account'"
                        If dvRecDetail.Count > 0 Then
                            For j As Integer = 0 To dvRecDetail.Count - 1
                                ' When the record's UBfield_01 is "1", RD_Tax is added to
                                ' RD_Total. RD_RecOrExp = True adds the amount and False subtracts
                                ' it. For example, details of +100 received and 30 paid net to 70,
                                ' which is added to TotalRec. If they netted to -40 instead, 40
                                ' would be added to TotalPay.
                                If dvRec.Item(i)("UBfield_01").ToString = "1" Then
                                    'add tax
                                    If dvRecDetail.Item(j)("RD_RecOrExp") = True Then
                                        AllAmount += dvRecDetail.Item(j)("RD_Total") + dvRecDetail.Item(j)("RD_Tax")
                                    Else
                                        AllAmount -= dvRecDetail.Item(j)("RD_Total") + dvRecDetail.Item(j)("RD_Tax")
                                    End If
                                Else
                                    If dvRecDetail.Item(j)("RD_RecOrExp") = True Then
                                        AllAmount += dvRecDetail.Item(j)("RD_Total")
                                    Else
                                        AllAmount -= dvRecDetail.Item(j)("RD_Total")
                                    End If
                                End If
                            Next
                            ' A record that nets to exactly zero goes to the receive side, where
                            ' it changes nothing.
                            If AllAmount >= 0 Then
                                TotalRec(TotalRec.Length - 1) += AllAmount
                            Else
                                TotalPay(TotalPay.Length - 1) += Math.Abs(AllAmount)
                            End If

                        End If
                    Else
                        ' Here only details of the chosen item count. The netting and tax rules
                        ' are the same as in the "all" branch above.
                        dvRecDetail.RowFilter = "Rec_Id='" & dvRec.Item(i)("Rec_Id").ToString _
                                           & "' and PP_Id='" & PPNo(CombItems.SelectedIndex - 1) & "'"
                        If dvRecDetail.Count > 0 Then
                            For j As Integer = 0 To dvRecDetail.Count - 1
                                If dvRec.Item(i)("UBfield_01").ToString = "1" Then
                                    'add tax
                                    If dvRecDetail.Item(j)("RD_RecOrExp") = True Then
                                        AllAmount += dvRecDetail.Item(j)("RD_Total") + dvRecDetail.Item(j)("RD_Tax")
                                    Else
                                        AllAmount -= dvRecDetail.Item(j)("RD_Total") + dvRecDetail.Item(j)("RD_Tax")
                                    End If
                                Else
                                    If dvRecDetail.Item(j)("RD_RecOrExp") = True Then
                                        AllAmount += dvRecDetail.Item(j)("RD_Total")
                                    Else
                                        AllAmount -= dvRecDetail.Item(j)("RD_Total")
                                    End If
                                End If
                            Next
                            If AllAmount >= 0 Then
                                TotalRec(TotalRec.Length - 1) += AllAmount
                            Else
                                TotalPay(TotalPay.Length - 1) += Math.Abs(AllAmount)
                            End If

                        End If
                    End If
                Next
                ' The extremes are checked after every day that has records, against the bucket's
                ' running total. Since totals only grow within a bucket, the last check in a
                ' period sees the complete period total. Days with no records skip the check.
                If TheMaxRec < TotalRec(TotalRec.Length - 1) Then
                    TheMaxRec = TotalRec(TotalRec.Length - 1)
                End If
                If TheMaxPay < TotalPay(TotalPay.Length - 1) Then
                    TheMaxPay = TotalPay(TotalPay.Length - 1)
                End If

                ' ElseIf is enough here. TheMaxIncome is at least 0 and TheMinIncome at most 0, so
                ' one net value cannot exceed the first and fall below the second. For example, a
                ' bucket with 300 received and 500 paid gives -200, which can only lower
                ' TheMinIncome.
                If TheMaxIncome < TotalRec(TotalRec.Length - 1) - TotalPay(TotalPay.Length - 1) Then
                    TheMaxIncome = TotalRec(TotalRec.Length - 1) - TotalPay(TotalPay.Length - 1)
                ElseIf TheMinIncome > TotalRec(TotalRec.Length - 1) - TotalPay(TotalPay.Length - 1) Then
                    TheMinIncome = TotalRec(TotalRec.Length - 1) - TotalPay(TotalPay.Length - 1)
                End If

            End If

            ' No bucket is opened on the final day, so the arrays never end with an empty period.
            If CountDate < EndDate Then
                Select Case ComboUnit.SelectedIndex
                    ' Day unit: every day gets its own bucket.
                    Case Is = 0
                        ReDim Preserve TotalRec(TotalRec.Length)
                        ReDim Preserve TotalPay(TotalPay.Length)
                    Case Is = 1
                        ' Week unit: bucket n (where n is the current length) closes on StartDate
                        ' + 7n - 1. With StartDate on the 1st, the first bucket closes on the 7th
                        ' and the second on the 14th. The weeks count from StartDate and are not
                        ' calendar weeks.
                        If CountDate >= StartDate.AddDays((TotalRec.Length * 7) - 1) Then
                            ReDim Preserve TotalRec(TotalRec.Length)
                            ReDim Preserve TotalPay(TotalPay.Length)
                        End If
                    Case Is = 2
                        ' Month unit: the bucket closes on the last day of a calendar month, found
                        ' by checking whether the next day falls in another month. The first and
                        ' last buckets can be partial months.
                        If CountDate.Month <> CountDate.AddDays(1).Month Then
                            ReDim Preserve TotalRec(TotalRec.Length)
                            ReDim Preserve TotalPay(TotalPay.Length)
                        End If
                    Case Is = 3
                        If CountDate.Month <> CountDate.AddDays(1).Month Then
                            ' Quarter unit: the bucket closes only on a month end that is followed
                            ' by January, April, July or October.
                            Select Case CountDate.AddDays(1).Month
                                Case 1, 4, 7, 10
                                    ReDim Preserve TotalRec(TotalRec.Length)
                                    ReDim Preserve TotalPay(TotalPay.Length)
                            End Select
                        End If
                    Case Is = 4
                        ' Year unit: the bucket closes on 31 December, when the next day is in
                        ' another year.
                        If CountDate.Year <> CountDate.AddDays(1).Year Then
                            ReDim Preserve TotalRec(TotalRec.Length)
                            ReDim Preserve TotalPay(TotalPay.Length)
                        End If
                End Select
            End If

            CountDate = CountDate.AddDays(1)
        End While
        dvRec.Dispose()
        dvRecDetail.Dispose()

        ' These Tags record the settings that produced the current totals. GraphicsDraw reads the
        ' Tags, not the live combos, so changing a combo without recalculating does not relabel
        ' old data.
        ComboAnalyzeType.Tag = ComboAnalyzeType.SelectedIndex
        CombType.Tag = CombType.Text
        CombName.Tag = CombName.Text
        CombItems.Tag = CombItems.Text
        ' sender is late-bound here. Only ButLine gives a line chart (PicType 0); ButStraight and
        ' ButSearch both give bars (PicType 1).
        Select Case sender.name
            Case Is = "ButLine"
                PicType = 0
            Case Else
                PicType = 1
        End Select
        Call GraphicsDraw(Panel1.CreateGraphics, Panel1.Width, Panel1.Height, 0, 0)
    End Sub

    'Panel repaint, 依照screen 
    Private Sub GraphicsDrawforAddress()
        ' Draws with the full panel size and a zero origin, so the chart fills the panel with no
        ' margins.
        Call GraphicsDraw(Panel1.CreateGraphics, Panel1.Width, Panel1.Height, 0, 0)
    End Sub
    'Print to design
    Public Sub GraphicsDraw(ByVal mygraphics As System.Drawing.Graphics, ByVal MarginBoundsWidth As Integer, ByVal MarginBoundsHeight As Integer, ByVal MarginBoundsLeft As Integer, ByVal MarginBoundsTop As Integer)
        ' MarginBoundsLeft and MarginBoundsTop are reused as moving cursors, so these copies keep
        ' the original origin for resetting the left edge.
        Dim MarginBoundsLeftWork As Integer = MarginBoundsLeft
        Dim MarginBoundsTopWork As Integer = MarginBoundsTop
        Dim RulerAreaWidth As Integer
        Dim RulerAreaHeight As Integer
        Dim RulerStrGap As Integer = 10
        Dim FreeTopAreaHeight As Single

        ' Clearing to white removes the previous chart first, since the panel does not keep
        ' earlier drawings.
        mygraphics.Clear(Color.White)

        'Header
        Dim MyFont As New Font("Arial", 14, FontStyle.Bold)
        Dim AnalysisName As String = ""
        ' The analysis name comes from the Tag stored at calculation time, and PicType adds the
        ' line or bar button text after a dash.
        Select Case ComboAnalyzeType.Tag
            Case Is = 0
                AnalysisName = MDI_Main.AnalyzeMenu_Receive.Text
            Case Is = 1
                AnalysisName = MDI_Main.AnalyzeMenu_Pay.Text
            Case Is = 2
                AnalysisName = MDI_Main.AnalyzeMenu_Income.Text
            Case Is = 3
                AnalysisName = MDI_Main.AnalyzeMenu_ReceivePay.Text
        End Select


        Select Case PicType
            Case Is = 0
                AnalysisName = AnalysisName & " - " & ButLine.Text
            Case Is = 1
                AnalysisName = AnalysisName & " - " & ButStraight.Text
        End Select


        'Print Left
        MarginBoundsLeft = MarginBoundsLeftWork + (MarginBoundsWidth - mygraphics.MeasureString(AnalysisName, MyFont).Width) / 2
        'Print Top&Addvance
        mygraphics.DrawString(AnalysisName, MyFont, Brushes.Black, MarginBoundsLeft, MarginBoundsTop)
        ' Each header line moves the cursor down by the height of the current font.
        MarginBoundsTop += MyFont.GetHeight(mygraphics)
        'Detail
        MyFont = New Font("Arial", 8, FontStyle.Regular)

        'Print Left
        MarginBoundsLeft = MarginBoundsLeftWork
        'Print Top&Addvance
        mygraphics.DrawString(Label5.Text & ":" & CombType.Tag, MyFont, Brushes.Black, MarginBoundsLeft, MarginBoundsTop)
        MarginBoundsTop += MyFont.GetHeight(mygraphics)


        'Print Top&Addvance
        mygraphics.DrawString(Label4.Text & ":" & CombName.Tag, MyFont, Brushes.Black, MarginBoundsLeft, MarginBoundsTop)
        MarginBoundsTop += MyFont.GetHeight(mygraphics)

        'Print Top&Addvance
        mygraphics.DrawString(Label3.Text & ":" & CombItems.Tag, MyFont, Brushes.Black, MarginBoundsLeft, MarginBoundsTop)
        MarginBoundsTop += MyFont.GetHeight(mygraphics)

        'Print Top&Addvance
        mygraphics.DrawString(Label1.Text & ":" & Format(StartDate, TheDataSet.Tables("S").Rows(0).Item("Dateformat")) & "~" & Format(EndDate, TheDataSet.Tables("S").Rows(0).Item("Dateformat")), MyFont, Brushes.Black, MarginBoundsLeft, MarginBoundsTop)
        MarginBoundsTop += MyFont.GetHeight(mygraphics)


        ' This is the Y of the chart's bottom edge. It is based on the height alone and leaves 50
        ' units below for the X axis labels.
        RulerAreaHeight = MarginBoundsHeight - 50

        ' Leaves 210 units across for the 80-unit label strip on the left and the X axis title on
        ' the right.
        RulerAreaWidth = MarginBoundsWidth - 210

        RulerStrGap = 10

        'Print Top&Addvance
        MarginBoundsLeft = MarginBoundsLeftWork + 80
        ' Three blank lines separate the header from the top of the plot.
        MarginBoundsTop = MarginBoundsTop + MyFont.GetHeight(mygraphics) * 3

        '畫尺規
        'Y軸
        mygraphics.DrawLine(Pens.Black, MarginBoundsLeft, MarginBoundsTop, MarginBoundsLeft, RulerAreaHeight)
        'Y軸箭頭
        mygraphics.DrawLine(Pens.Black, MarginBoundsLeft, MarginBoundsTop, MarginBoundsLeft + RulerStrGap, MarginBoundsTop - RulerStrGap)
        'X軸
        mygraphics.DrawLine(Pens.Black, MarginBoundsLeft, RulerAreaHeight, MarginBoundsLeft + RulerStrGap, RulerAreaHeight - RulerStrGap)
        'X軸箭頭
        mygraphics.DrawLine(Pens.Black, MarginBoundsLeft + RulerStrGap, MarginBoundsTop - RulerStrGap, MarginBoundsLeft + RulerStrGap, RulerAreaHeight - RulerStrGap)


        'Y軸標題
        MyFont = New Font("Arial", 8, FontStyle.Bold)
        ' The Y axis title is centred over the axis, 25 units above the top of the plot.
        mygraphics.DrawString(My.Resources.FormTitle.String41, MyFont, Brushes.Black, MarginBoundsLeft - mygraphics.MeasureString(My.Resources.FormTitle.String41, MyFont).Width / 2, MarginBoundsTop - 25)

        MyFont = New Font("Arial", 8, FontStyle.Regular)

        '最大值 
        Dim TheMax As Decimal
        Dim TheMin As Decimal

        TheMax = 0
        TheMin = 0

        ' Receive and pay are scaled from 0 up to their own maximum. Income uses both TheMaxIncome
        ' and TheMinIncome, so negative periods fit. The combined view scales both series against
        ' the larger of the two maxima.
        Select Case ComboAnalyzeType.Tag
            Case Is = 0
                TheMax = TheMaxRec
                TheMin = 0
            Case Is = 1
                TheMax = TheMaxPay
                TheMin = 0
            Case Is = 2
                TheMax = TheMaxIncome
                TheMin = TheMinIncome
            Case Is = 3
                If TheMaxRec >= TheMaxPay Then
                    TheMax = TheMaxRec
                    TheMin = 0
                Else
                    TheMax = TheMaxPay
                    TheMin = 0
                End If
        End Select


        '計算節點
        Dim RulerNameStr As String = ""
        Dim RulerNameWorkLeft() As String
        Dim RulerNameWorkLeftSegment As String
        Dim RulerNameRight As Single
        Dim RulerNameWork As Decimal
        Dim RulerNameLeftOriginal As Integer
        Dim RulerNameLeft As Double = 0
        Dim RulerNameWorkLeftReturn As Boolean
        Dim RulerNameLeftTotal As Decimal

        ' Picks a tick step so that about ten steps cover the range. For ranges of 100 or more,
        ' the integer digits are read as a string. If every digit after the first two is zero and
        ' there is no fraction (for example 2500), the step is range / 10, which gives 250.
        ' Otherwise the leading pair rounds up to x5 or (x+1)0, followed by length - 3 zeros. For
        ' example, 2730 becomes "30" plus one zero, a step of 300, and 2340 becomes "25" plus one
        ' zero, a step of 250. 357 becomes 40.
        RulerNameLeftTotal = TheMax - TheMin
        If RulerNameLeftTotal >= 100 Then
            RulerNameWorkLeft = RulerNameLeftTotal.ToString.Split(".")

            RulerNameWorkLeftSegment = "1"
            RulerNameWorkLeftReturn = True

            For i As Integer = 2 To RulerNameWorkLeft(0).Length - 1
                If RulerNameWorkLeft(0).Substring(i, 1) <> "0" Then
                    RulerNameWorkLeftReturn = False
                End If
            Next

            If RulerNameWorkLeft.Length > 1 Then
                For i As Integer = 0 To RulerNameWorkLeft(1).Length - 1
                    If RulerNameWorkLeft(1).Substring(i, 1) <> "0" Then
                        RulerNameWorkLeftReturn = False
                    End If
                Next
            End If

            If RulerNameWorkLeftReturn = True Then
                RulerNameLeft = RulerNameLeftTotal / 10
            Else
                ' The one-character string is compared with 5 as a number. A leading 9 with a high
                ' second digit rolls over: 9700 gives "10" & "0" plus one zero, a step of 1000.
                If RulerNameWorkLeft(0).Substring(1, 1) < 5 Then
                    RulerNameWorkLeftSegment = RulerNameWorkLeft(0).Substring(0, 1) & "5"
                Else
                    RulerNameWorkLeftSegment = RulerNameWorkLeft(0).Substring(0, 1) + 1 & "0"
                End If

                If RulerNameWorkLeft(0).Length > 3 Then
                    For i As Integer = 0 To RulerNameWorkLeft(0).Length - 4
                        RulerNameWorkLeftSegment += "0"
                    Next
                End If

                RulerNameLeft = CDec(RulerNameWorkLeftSegment)
            End If


        Else
            ' From 10 to 99 the step is the smallest whole number whose tenfold reaches the range,
            ' so 37 gives 4. Below 10 the step is range / 10, so 6 gives 0.6. A range of 0 gives a
            ' step of 0, which switches to the single "0" label below.
            If RulerNameLeftTotal >= 10 Then
                Do
                    RulerNameLeft += 1
                Loop Until RulerNameLeft * 10 >= RulerNameLeftTotal
            Else
                RulerNameLeft = RulerNameLeftTotal / 10
            End If
        End If

        ' The axis height is split into 11 equal intervals. Tick i sits i intervals above
        ' RulerAreaHeight, so tick 11 lands on the top of the axis.
        RulerNameRight = (RulerAreaHeight - MarginBoundsTop) / 11
        RulerNameLeftOriginal = 0

        If RulerNameLeft <> 0 AndAlso TheMin <> 0 Then
            ' This counts how many whole steps fit below zero. Fix truncates toward zero, so the
            ' next check adds one more step when TheMin is not an exact multiple.
            RulerNameLeftOriginal = Fix(TheMin / CDec(RulerNameLeft))

        End If

        'Y轴右邊從0.50.100.150的節點
        If RulerNameLeft <> 0 Then
            If TheMin Mod CDec(RulerNameLeft) <> 0 Then
                RulerNameLeftOriginal += -1
            End If

            ' RulerNameLeftOriginal is now the number of steps below zero, and this is the lowest
            ' label. For example, TheMin -250 with step 100 gives -2, then -3, so the labels start
            ' at -300.
            RulerNameWork = RulerNameLeftOriginal * CDec(RulerNameLeft)

            ' Twelve tick marks and labels run upward from the lowest value, one step apart. The
            ' label text comes from CheckNegative and is right-aligned against the axis and
            ' centred on its tick.
            For i As Integer = 0 To 11
                mygraphics.DrawLine(Pens.Black, MarginBoundsLeft, RulerAreaHeight - RulerNameRight * i, MarginBoundsLeft + 3, RulerAreaHeight - RulerNameRight * i)

                RulerNameStr = CheckNegative(RulerNameWork)

                mygraphics.DrawString(RulerNameStr, MyFont, Brushes.Black, MarginBoundsLeft - mygraphics.MeasureString(RulerNameStr, MyFont).Width, RulerAreaHeight - RulerNameRight * i - mygraphics.MeasureString(RulerNameStr, MyFont).Height / 2)
                RulerNameWork = RulerNameWork + CDec(RulerNameLeft)
            Next
        Else
            ' With no range, the scale collapses to a single "0" at the bottom of the axis. The
            ' number is converted implicitly to text.
            RulerNameStr = 0

            mygraphics.DrawString(RulerNameStr, MyFont, Brushes.Black, MarginBoundsLeft - mygraphics.MeasureString(RulerNameStr, MyFont).Width, RulerAreaHeight - mygraphics.MeasureString(RulerNameStr, MyFont).Height / 2)
        End If

        'X軸
        Dim RulerNameBottom As Single
        ' The width is split into buckets + 1 gaps, so the first point sits one gap right of the
        ' axis and a gap is left after the last. For example, 590 units and 9 buckets gives 59
        ' units per bucket.
        RulerNameBottom = RulerAreaWidth / (TotalRec.Length + 1)

        Dim ArrPointX As Single = MarginBoundsLeft + RulerNameBottom
        Dim ArrPointY As Single = 0
        Dim ArrPointY_2 As Single = 0
        Dim i_point As Single = 0
        Dim j_point As Single = 0
        Dim k_point As Single = 0
        Dim RulerNameRightOriginal As Double = 0

        ' AreaY is the screen Y of the value zero. RulerNameLeftOriginal is zero or negative, so
        ' each step below zero raises the zero line by one interval. For example, -3 steps at 30
        ' units each puts zero 90 units above the bottom.
        Dim AreaY As Single = RulerAreaHeight + RulerNameLeftOriginal * RulerNameRight

        ' Each series gets three shades at alpha 150: the base colour for front faces and line
        ' ribbons, half brightness for bar sides, and double brightness for bar tops. When
        ' doubling a component would pass 255, IIf keeps the original component instead. For
        ' example, R 200 stays 200 while R 100 becomes 200.
        Dim myBrush As SolidBrush = New SolidBrush(Color.FromArgb(150, LblReceive.BackColor.R, LblReceive.BackColor.G, LblReceive.BackColor.B))
        Dim myBrush_1 As SolidBrush = New SolidBrush(Color.FromArgb(150, LblReceive.BackColor.R / 2, LblReceive.BackColor.G / 2, LblReceive.BackColor.B / 2))
        Dim myBrush_2 As SolidBrush = New SolidBrush(Color.FromArgb(150, IIf(LblReceive.BackColor.R / 0.5 > 255, LblReceive.BackColor.R, LblReceive.BackColor.R / 0.5), IIf(LblReceive.BackColor.G / 0.5 > 255, LblReceive.BackColor.G, LblReceive.BackColor.G / 0.5), IIf(LblReceive.BackColor.B / 0.5 > 255, LblReceive.BackColor.B, LblReceive.BackColor.B / 0.5)))
        Dim myPen_1 As Pen = New Pen(LblReceive.BackColor, 1)

        Dim myBrush_3 As System.Drawing.SolidBrush = New SolidBrush(Color.FromArgb(150, LblPay.BackColor.R, LblPay.BackColor.G, LblPay.BackColor.B))
        Dim myBrush_4 As SolidBrush = New SolidBrush(Color.FromArgb(150, LblPay.BackColor.R / 2, LblPay.BackColor.G / 2, LblPay.BackColor.B / 2))
        Dim myBrush_5 As SolidBrush = New SolidBrush(Color.FromArgb(150, IIf(LblPay.BackColor.R / 0.5 > 255, LblPay.BackColor.R, LblPay.BackColor.R / 0.5), IIf(LblPay.BackColor.G / 0.5 > 255, LblPay.BackColor.G, LblPay.BackColor.G / 0.5), IIf(LblPay.BackColor.B / 0.5 > 255, LblPay.BackColor.B, LblPay.BackColor.B / 0.5)))
        Dim myPen_2 As Pen = New Pen(LblPay.BackColor, 1)

        Dim myBrush_6 As System.Drawing.SolidBrush = New SolidBrush(Color.FromArgb(150, LblProfit.BackColor.R, LblProfit.BackColor.G, LblProfit.BackColor.B))
        Dim myBrush_7 As SolidBrush = New SolidBrush(Color.FromArgb(150, LblProfit.BackColor.R / 2, LblProfit.BackColor.G / 2, LblProfit.BackColor.B / 2))
        Dim myBrush_8 As SolidBrush = New SolidBrush(Color.FromArgb(150, IIf(LblProfit.BackColor.R / 0.5 > 255, LblProfit.BackColor.R, LblProfit.BackColor.R / 0.5), IIf(LblProfit.BackColor.G / 0.5 > 255, LblProfit.BackColor.G, LblProfit.BackColor.G / 0.5), IIf(LblProfit.BackColor.B / 0.5 > 255, LblProfit.BackColor.B, LblProfit.BackColor.B / 0.5)))
        Dim myPen_3 As Pen = New Pen(LblProfit.BackColor, 1)

        ' A white parallelogram along the zero line forms the chart floor. It hides the axis lines
        ' behind it before the back edge of the floor is drawn.
        Dim myPath As New System.Drawing.Drawing2D.GraphicsPath()
        myPath.Reset()
        myPath.AddLine(New PointF(MarginBoundsLeft, AreaY), New PointF(MarginBoundsLeft + RulerStrGap, AreaY - RulerStrGap))
        myPath.AddLine(New PointF(MarginBoundsLeft + RulerStrGap, AreaY - RulerStrGap), New PointF(RulerAreaWidth + MarginBoundsLeft + RulerStrGap, AreaY - RulerStrGap))
        myPath.AddLine(New PointF(RulerAreaWidth + MarginBoundsLeft + RulerStrGap, AreaY - RulerStrGap), New PointF(RulerAreaWidth + MarginBoundsLeft, AreaY))
        mygraphics.FillPath(Brushes.White, myPath)

        mygraphics.DrawLine(Pens.Black, MarginBoundsLeft, AreaY, MarginBoundsLeft + RulerStrGap, AreaY - RulerStrGap)
        mygraphics.DrawLine(Pens.Black, MarginBoundsLeft + RulerStrGap, AreaY - RulerStrGap, RulerAreaWidth + MarginBoundsLeft + RulerStrGap, AreaY - RulerStrGap)

        ' First pass, shapes only. For lines, each segment joins the previous point (i_point,
        ' j_point) to the current one and is backed by a ribbon shifted RulerStrGap up-right. The
        ' first bucket has no previous point (i_point is still 0), so it draws no segment. For
        ' bars, each bucket gets a 10-wide front face with a top and a side face.
        For i As Integer = 0 To TotalRec.Length - 1
            Select Case PicType
                Case Is = 0
                    myPen_1.Width = 2
                    myPen_2.Width = 2
                    myPen_3.Width = 2

                    Select Case ComboAnalyzeType.Tag
                        Case Is = 0
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                            Else
                                ' Values become screen Y as value / step × units per step,
                                ' measured up from AreaY. For example, 450 with a step of 100 at
                                ' 30 units per step lands 135 above the zero line.
                                ArrPointY = AreaY - (TotalRec(i) / RulerNameLeft * RulerNameRight)
                            End If

                            If i_point <> 0 AndAlso j_point <> 0 Then
                                myPath.Reset()
                                myPath.AddLine(New PointF(i_point, j_point), New PointF(i_point + RulerStrGap, j_point - RulerStrGap))
                                myPath.AddLine(New PointF(i_point + RulerStrGap, j_point - RulerStrGap), New PointF(ArrPointX + RulerStrGap, ArrPointY - RulerStrGap))
                                myPath.AddLine(New PointF(ArrPointX + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX, ArrPointY))

                                mygraphics.FillPath(myBrush, myPath)
                                mygraphics.DrawLine(myPen_1, i_point, j_point, ArrPointX, ArrPointY)
                            End If


                        Case Is = 1
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                            Else
                                ArrPointY = AreaY - (TotalPay(i) / RulerNameLeft * RulerNameRight)
                            End If

                            If i_point <> 0 AndAlso j_point <> 0 Then
                                myPath.Reset()
                                myPath.AddLine(New PointF(i_point, j_point), New PointF(i_point + RulerStrGap, j_point - RulerStrGap))
                                myPath.AddLine(New PointF(i_point + RulerStrGap, j_point - RulerStrGap), New PointF(ArrPointX + RulerStrGap, ArrPointY - RulerStrGap))
                                myPath.AddLine(New PointF(ArrPointX + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX, ArrPointY))
                                mygraphics.FillPath(myBrush_3, myPath)
                                mygraphics.DrawLine(myPen_2, i_point, j_point, ArrPointX, ArrPointY)
                            End If

                        Case Is = 2
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                            Else
                                ' Net income can be negative. Subtracting a negative offset puts
                                ' the point below the zero line.
                                ArrPointY = AreaY - ((TotalRec(i) - TotalPay(i)) / RulerNameLeft * RulerNameRight)
                            End If

                            If i_point <> 0 AndAlso j_point <> 0 Then
                                myPath.Reset()
                                myPath.AddLine(New PointF(i_point, j_point), New PointF(i_point + RulerStrGap, j_point - RulerStrGap))
                                myPath.AddLine(New PointF(i_point + RulerStrGap, j_point - RulerStrGap), New PointF(ArrPointX + RulerStrGap, ArrPointY - RulerStrGap))
                                myPath.AddLine(New PointF(ArrPointX + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX, ArrPointY))
                                mygraphics.FillPath(myBrush_6, myPath)
                                mygraphics.DrawLine(myPen_3, i_point, j_point, ArrPointX, ArrPointY)
                            End If

                        ' The combined view draws two series per segment. k_point carries the
                        ' previous pay Y, just as j_point carries the previous receive Y.
                        Case Is = 3
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                                ArrPointY_2 = AreaY
                            Else
                                ArrPointY = AreaY - (TotalRec(i) / RulerNameLeft * RulerNameRight)
                                ArrPointY_2 = AreaY - (TotalPay(i) / RulerNameLeft * RulerNameRight)
                            End If

                            If i_point <> 0 AndAlso j_point <> 0 Then
                                myPath.Reset()
                                myPath.AddLine(New PointF(i_point, j_point), New PointF(i_point + RulerStrGap, j_point - RulerStrGap))
                                myPath.AddLine(New PointF(i_point + RulerStrGap, j_point - RulerStrGap), New PointF(ArrPointX + RulerStrGap, ArrPointY - RulerStrGap))
                                myPath.AddLine(New PointF(ArrPointX + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX, ArrPointY))
                                mygraphics.FillPath(myBrush, myPath)
                                mygraphics.DrawLine(myPen_1, i_point, j_point, ArrPointX, ArrPointY)

                                myPath.Reset()
                                myPath.AddLine(New PointF(i_point, k_point), New PointF(i_point + RulerStrGap, k_point - RulerStrGap))
                                myPath.AddLine(New PointF(i_point + RulerStrGap, k_point - RulerStrGap), New PointF(ArrPointX + RulerStrGap, ArrPointY_2 - RulerStrGap))
                                myPath.AddLine(New PointF(ArrPointX + RulerStrGap, ArrPointY_2 - RulerStrGap), New PointF(ArrPointX, ArrPointY_2))
                                mygraphics.FillPath(myBrush_3, myPath)
                                mygraphics.DrawLine(myPen_2, i_point, k_point, ArrPointX, ArrPointY_2)
                            End If

                    End Select
                Case Is = 1
                    myPen_1.Width = 1
                    myPen_2.Width = 1
                    myPen_3.Width = 1

                    Select Case ComboAnalyzeType.Tag
                        Case Is = 0
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                            Else
                                ArrPointY = AreaY - (TotalRec(i) / RulerNameLeft * RulerNameRight)
                            End If

                            ' The front face runs from the value down to the zero line. The top
                            ' face (the lighter brush) is a parallelogram shifted RulerStrGap
                            ' up-right. The side face (the darker brush) joins the right edge back
                            ' to the floor.
                            mygraphics.FillRectangle(myBrush, ArrPointX - 5, ArrPointY, 10, AreaY - ArrPointY)
                            mygraphics.DrawRectangle(myPen_1, ArrPointX - 5, ArrPointY, 10, AreaY - ArrPointY)

                            myPath.Reset()
                            myPath.AddLine(New PointF(ArrPointX - 5, ArrPointY), New PointF(ArrPointX - 5 + RulerStrGap, ArrPointY - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX - 5 + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX + 5, ArrPointY))
                            mygraphics.FillPath(myBrush_2, myPath)
                            mygraphics.DrawPath(myPen_1, myPath)

                            myPath.Reset()
                            myPath.AddLine(New PointF(ArrPointX + 5, ArrPointY), New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX + 5 + RulerStrGap, AreaY - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, AreaY - RulerStrGap), New PointF(ArrPointX + 5, AreaY))
                            myPath.AddLine(New PointF(ArrPointX + 5, AreaY), New PointF(ArrPointX + 5, ArrPointY))
                            mygraphics.FillPath(myBrush_1, myPath)
                            mygraphics.DrawPath(myPen_1, myPath)

                        Case Is = 1
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                            Else
                                ArrPointY = AreaY - (TotalPay(i) / RulerNameLeft * RulerNameRight)
                            End If

                            mygraphics.FillRectangle(myBrush_3, ArrPointX - 5, ArrPointY, 10, AreaY - ArrPointY)
                            mygraphics.DrawRectangle(myPen_2, ArrPointX - 5, ArrPointY, 10, AreaY - ArrPointY)

                            myPath.Reset()
                            myPath.AddLine(New PointF(ArrPointX - 5, ArrPointY), New PointF(ArrPointX - 5 + RulerStrGap, ArrPointY - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX - 5 + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX + 5, ArrPointY))
                            mygraphics.FillPath(myBrush_5, myPath)
                            mygraphics.DrawPath(myPen_2, myPath)

                            myPath.Reset()
                            myPath.AddLine(New PointF(ArrPointX + 5, ArrPointY), New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX + 5 + RulerStrGap, AreaY - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, AreaY - RulerStrGap), New PointF(ArrPointX + 5, AreaY))
                            mygraphics.FillPath(myBrush_4, myPath)
                            mygraphics.DrawPath(myPen_2, myPath)

                        Case Is = 2
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                            Else
                                ArrPointY = AreaY - ((TotalRec(i) - TotalPay(i)) / RulerNameLeft * RulerNameRight)
                            End If

                            ' A negative net bar hangs from the zero line down to the value. Its
                            ' top face is drawn at the zero line, not at the value.
                            If TotalRec(i) - TotalPay(i) >= 0 Then
                                mygraphics.FillRectangle(myBrush_6, ArrPointX - 5, ArrPointY, 10, AreaY - ArrPointY)
                                mygraphics.DrawRectangle(myPen_3, ArrPointX - 5, ArrPointY, 10, AreaY - ArrPointY)

                                myPath.Reset()
                                myPath.AddLine(New PointF(ArrPointX - 5, ArrPointY), New PointF(ArrPointX - 5 + RulerStrGap, ArrPointY - RulerStrGap))
                                myPath.AddLine(New PointF(ArrPointX - 5 + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap))
                                myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX + 5, ArrPointY))
                                mygraphics.FillPath(myBrush_8, myPath)
                                mygraphics.DrawPath(myPen_3, myPath)
                            Else
                                ' Here ArrPointY is below AreaY, so ArrPointY - AreaY gives a
                                ' positive height from the zero line down.
                                mygraphics.FillRectangle(myBrush_6, ArrPointX - 5, AreaY, 10, ArrPointY - AreaY)
                                mygraphics.DrawRectangle(myPen_3, ArrPointX - 5, AreaY, 10, ArrPointY - AreaY)

                                myPath.Reset()
                                myPath.AddLine(New PointF(ArrPointX - 5, AreaY), New PointF(ArrPointX - 5 + RulerStrGap, AreaY - RulerStrGap))
                                myPath.AddLine(New PointF(ArrPointX - 5 + RulerStrGap, AreaY - RulerStrGap), New PointF(ArrPointX + 5 + RulerStrGap, AreaY - RulerStrGap))
                                myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, AreaY - RulerStrGap), New PointF(ArrPointX + 5, AreaY))
                                mygraphics.FillPath(myBrush_8, myPath)
                                mygraphics.DrawPath(myPen_3, myPath)
                            End If

                            ' The side face spans from the value to the zero line. The same path
                            ' serves bars above and below zero.
                            myPath.Reset()
                            myPath.AddLine(New PointF(ArrPointX + 5, ArrPointY), New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX + 5 + RulerStrGap, AreaY - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, AreaY - RulerStrGap), New PointF(ArrPointX + 5, AreaY))
                            mygraphics.FillPath(myBrush_7, myPath)
                            mygraphics.DrawPath(myPen_3, myPath)


                        Case Is = 3
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                                ArrPointY_2 = AreaY
                            Else
                                ArrPointY = AreaY - (TotalRec(i) / RulerNameLeft * RulerNameRight)
                                ArrPointY_2 = AreaY - (TotalPay(i) / RulerNameLeft * RulerNameRight)
                            End If

                            mygraphics.FillRectangle(myBrush, ArrPointX - 5, ArrPointY, 10, AreaY - ArrPointY)
                            mygraphics.DrawRectangle(myPen_1, ArrPointX - 5, ArrPointY, 10, AreaY - ArrPointY)

                            myPath.Reset()
                            myPath.AddLine(New PointF(ArrPointX - 5, ArrPointY), New PointF(ArrPointX - 5 + RulerStrGap, ArrPointY - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX - 5 + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX + 5, ArrPointY))
                            mygraphics.FillPath(myBrush_2, myPath)
                            mygraphics.DrawPath(myPen_1, myPath)

                            myPath.Reset()
                            myPath.AddLine(New PointF(ArrPointX + 5, ArrPointY), New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY - RulerStrGap), New PointF(ArrPointX + 5 + RulerStrGap, AreaY - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, AreaY - RulerStrGap), New PointF(ArrPointX + 5, AreaY))
                            mygraphics.FillPath(myBrush_1, myPath)
                            mygraphics.DrawPath(myPen_1, myPath)


                            mygraphics.FillRectangle(myBrush_3, ArrPointX - 5, ArrPointY_2, 10, AreaY - ArrPointY_2)
                            mygraphics.DrawRectangle(myPen_2, ArrPointX - 5, ArrPointY_2, 10, AreaY - ArrPointY_2)

                            myPath.Reset()
                            myPath.AddLine(New PointF(ArrPointX - 5, ArrPointY_2), New PointF(ArrPointX - 5 + RulerStrGap, ArrPointY_2 - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX - 5 + RulerStrGap, ArrPointY_2 - RulerStrGap), New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY_2 - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY_2 - RulerStrGap), New PointF(ArrPointX + 5, ArrPointY_2))
                            mygraphics.FillPath(myBrush_5, myPath)
                            mygraphics.DrawPath(myPen_2, myPath)

                            myPath.Reset()
                            myPath.AddLine(New PointF(ArrPointX + 5, ArrPointY_2), New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY_2 - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, ArrPointY_2 - RulerStrGap), New PointF(ArrPointX + 5 + RulerStrGap, AreaY - RulerStrGap))
                            myPath.AddLine(New PointF(ArrPointX + 5 + RulerStrGap, AreaY - RulerStrGap), New PointF(ArrPointX + 5, AreaY))
                            mygraphics.FillPath(myBrush_4, myPath)
                            mygraphics.DrawPath(myPen_2, myPath)
                    End Select
            End Select


            ' The current point becomes the start of the next line segment.
            i_point = ArrPointX
            j_point = ArrPointY
            k_point = ArrPointY_2

            ArrPointX += RulerNameBottom
        Next


        ' The second pass starts from the first bucket again. Markers and value labels are drawn
        ' after all shapes, so later ribbons or bars cannot cover them.
        ArrPointX = MarginBoundsLeft + RulerNameBottom
        ArrPointY = 0
        ArrPointY_2 = 0
        i_point = 0
        j_point = 0
        k_point = 0
        Dim RulerMonth As Integer = 0
        Dim RulerYear As Integer = 0
        Dim RulerStartDate As Date
        For i As Integer = 0 To TotalRec.Length - 1
            Select Case PicType
                Case Is = 0
                    Select Case ComboAnalyzeType.Tag
                        Case Is = 0
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                            Else
                                ArrPointY = AreaY - (TotalRec(i) / RulerNameLeft * RulerNameRight)
                            End If

                            ' A 4×4 black square marks the data point on the line.
                            mygraphics.FillRectangle(Brushes.Black, ArrPointX - 2, ArrPointY - 2, 4, 4)

                            RulerNameStr = CheckNegative(TotalRec(i))
                            ' Non-negative values are labelled above the point and negative ones
                            ' below it, in the series colour.
                            If TotalRec(i) >= 0 Then
                                mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblReceive.BackColor), ArrPointX, ArrPointY - mygraphics.MeasureString(RulerNameStr, MyFont).Height - 10)
                            Else
                                mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblReceive.BackColor), ArrPointX, ArrPointY + 10)
                            End If
                        Case Is = 1
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                            Else
                                ArrPointY = AreaY - (TotalPay(i) / RulerNameLeft * RulerNameRight)
                            End If

                            mygraphics.FillRectangle(Brushes.Black, ArrPointX - 2, ArrPointY - 2, 4, 4)

                            RulerNameStr = CheckNegative(TotalPay(i))
                            If TotalPay(i) >= 0 Then
                                mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblPay.BackColor), ArrPointX, ArrPointY - mygraphics.MeasureString(RulerNameStr, MyFont).Height - 10)
                            Else
                                mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblPay.BackColor), ArrPointX, ArrPointY + 10)
                            End If

                        Case Is = 2
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                            Else
                                ArrPointY = AreaY - ((TotalRec(i) - TotalPay(i)) / RulerNameLeft * RulerNameRight)
                            End If

                            mygraphics.FillRectangle(Brushes.Black, ArrPointX - 2, ArrPointY - 2, 4, 4)

                            RulerNameStr = CheckNegative(TotalRec(i) - TotalPay(i))
                            If TotalRec(i) - TotalPay(i) >= 0 Then
                                mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblProfit.BackColor), ArrPointX, ArrPointY - mygraphics.MeasureString(RulerNameStr, MyFont).Height - 10)
                            Else
                                mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblProfit.BackColor), ArrPointX, ArrPointY + 10)
                            End If

                        Case Is = 3
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                                ArrPointY_2 = AreaY
                            Else
                                ArrPointY = AreaY - (TotalRec(i) / RulerNameLeft * RulerNameRight)
                                ArrPointY_2 = AreaY - (TotalPay(i) / RulerNameLeft * RulerNameRight)
                            End If

                            ' In the combined view the receive label sits 20 units above its point
                            ' and the pay label 10, which keeps them apart when the two values are
                            ' close.
                            mygraphics.FillRectangle(Brushes.Black, ArrPointX - 2, ArrPointY - 2, 4, 4)
                            RulerNameStr = CheckNegative(TotalRec(i))
                            If TotalRec(i) >= 0 Then
                                mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblReceive.BackColor), ArrPointX, ArrPointY - mygraphics.MeasureString(RulerNameStr, MyFont).Height - 20)
                            Else
                                mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblReceive.BackColor), ArrPointX, ArrPointY + 20)
                            End If

                            mygraphics.FillRectangle(Brushes.Black, ArrPointX - 2, ArrPointY_2 - 2, 4, 4)

                            RulerNameStr = CheckNegative(TotalPay(i))
                            If TotalPay(i) >= 0 Then
                                mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblPay.BackColor), ArrPointX, ArrPointY_2 - mygraphics.MeasureString(RulerNameStr, MyFont).Height - 10)
                            Else
                                mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblPay.BackColor), ArrPointX, ArrPointY_2 + 10)
                            End If

                    End Select

                Case Is = 1
                    Select Case ComboAnalyzeType.Tag
                        Case Is = 0
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                            Else
                                ArrPointY = AreaY - (TotalRec(i) / RulerNameLeft * RulerNameRight)
                            End If

                            ' Bar labels are formatted with FormatNumber to DecimalsInt decimal
                            ' places. Line labels use CheckNegative instead.
                            RulerNameStr = FormatNumber(TotalRec(i), DecimalsInt)
                            mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblReceive.BackColor), ArrPointX, ArrPointY - mygraphics.MeasureString(RulerNameStr, MyFont).Height - 10)
                        Case Is = 1
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                            Else
                                ArrPointY = AreaY - (TotalPay(i) / RulerNameLeft * RulerNameRight)
                            End If

                            RulerNameStr = FormatNumber(TotalPay(i), DecimalsInt)
                            mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblPay.BackColor), ArrPointX, ArrPointY - mygraphics.MeasureString(RulerNameStr, MyFont).Height - 10)

                        Case Is = 2
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                            Else
                                ArrPointY = AreaY - ((TotalRec(i) - TotalPay(i)) / RulerNameLeft * RulerNameRight)
                            End If

                            RulerNameStr = CheckNegative(TotalRec(i) - TotalPay(i))

                            If TotalRec(i) - TotalPay(i) >= 0 Then
                                mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblProfit.BackColor), ArrPointX, ArrPointY - mygraphics.MeasureString(RulerNameStr, MyFont).Height - 10)
                            Else
                                ' A label under a negative bar is centred on the bar. Every other
                                ' label starts at the bar's X.
                                mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblProfit.BackColor), ArrPointX - mygraphics.MeasureString(RulerNameStr, MyFont).Width / 2, ArrPointY + 10)
                            End If

                        Case Is = 3
                            If RulerNameLeft = 0 Then
                                ArrPointY = AreaY
                                ArrPointY_2 = AreaY
                            Else
                                ArrPointY = AreaY - (TotalRec(i) / RulerNameLeft * RulerNameRight)
                                ArrPointY_2 = AreaY - (TotalPay(i) / RulerNameLeft * RulerNameRight)
                            End If

                            RulerNameStr = FormatNumber(TotalRec(i), DecimalsInt)
                            mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblReceive.BackColor), ArrPointX, ArrPointY - mygraphics.MeasureString(RulerNameStr, MyFont).Height - 20)

                            RulerNameStr = FormatNumber(TotalPay(i), DecimalsInt)
                            mygraphics.DrawString(RulerNameStr, MyFont, New SolidBrush(LblPay.BackColor), ArrPointX, ArrPointY_2 - mygraphics.MeasureString(RulerNameStr, MyFont).Height - 10)
                    End Select
            End Select

            '刻度打印
            mygraphics.DrawLine(Pens.Black, ArrPointX, AreaY - 3, ArrPointX, AreaY)

            '月份刻度
            Select Case ComboUnit.SelectedIndex
                ' Day unit: each tick shows the day of the month. RulerMonth starts at 0, so the
                ' first tick and each change of month also print the month name from MonthStr,
                ' indexed by month minus one, in grey below.
                Case Is = 0
                    RulerNameStr = StartDate.AddDays(i).Day
                    mygraphics.DrawString(RulerNameStr, MyFont, Brushes.Black, ArrPointX - mygraphics.MeasureString(RulerNameStr, MyFont).Width / 2, AreaY + 5)


                    If RulerMonth <> StartDate.AddDays(i).Month Then
                        RulerMonth = StartDate.AddDays(i).Month
                        RulerNameStr = MonthStr(RulerMonth - 1)
                        mygraphics.DrawString(RulerNameStr, MyFont, Brushes.Gray, ArrPointX - mygraphics.MeasureString(RulerNameStr, MyFont).Width / 2, AreaY + 20)
                    End If


                Case Is = 1
                    ' Week unit: the label shows the first and last day of the 7-day bucket. For
                    ' example, with StartDate on the 1st, bucket 1 reads "8~14". The last label
                    ' can name days past EndDate.
                    RulerNameStr = StartDate.AddDays(i * 7).Day & "~" & StartDate.AddDays(((i + 1) * 7) - 1).Day
                    mygraphics.DrawString(RulerNameStr, MyFont, Brushes.Black, ArrPointX - mygraphics.MeasureString(RulerNameStr, MyFont).Width / 2, AreaY + 5)


                    If RulerMonth <> StartDate.AddDays(i * 7).Month Then
                        RulerMonth = StartDate.AddDays(i * 7).Month
                        RulerNameStr = MonthStr(RulerMonth - 1)
                        mygraphics.DrawString(RulerNameStr, MyFont, Brushes.Gray, ArrPointX - mygraphics.MeasureString(RulerNameStr, MyFont).Width / 2, AreaY + 20)
                    End If

                Case Is = 2

                    mygraphics.DrawLine(Pens.Black, ArrPointX, AreaY - 3, ArrPointX, AreaY)

                    ' Month unit: bucket i is labelled with the month StartDate + i months, and
                    ' the year appears in grey at the first tick and whenever it changes.
                    RulerNameStr = StartDate.AddMonths(i).Month
                    mygraphics.DrawString(RulerNameStr, MyFont, Brushes.Black, ArrPointX - mygraphics.MeasureString(RulerNameStr, MyFont).Width / 2, AreaY + 5)

                    If RulerYear <> StartDate.AddMonths(i).Year Then
                        RulerYear = StartDate.AddMonths(i).Year
                        mygraphics.DrawString(RulerYear, MyFont, Brushes.Gray, ArrPointX - mygraphics.MeasureString(RulerYear, MyFont).Width / 2, AreaY + 20)
                    End If
                Case Is = 3
                    ' Quarter unit: labels count from the first month of StartDate's quarter. For
                    ' example, StartDate in May gives 1 April, so bucket 0 reads "4~6" and bucket
                    ' 1 reads "7~9".
                    Select Case StartDate.Month
                        Case Is = 1, 2, 3
                            RulerStartDate = New Date(StartDate.Year, 1, 1)
                        Case Is = 4, 5, 6
                            RulerStartDate = New Date(StartDate.Year, 4, 1)
                        Case Is = 7, 8, 9
                            RulerStartDate = New Date(StartDate.Year, 7, 1)
                        Case Is = 10, 11, 12
                            RulerStartDate = New Date(StartDate.Year, 10, 1)
                    End Select

                    mygraphics.DrawLine(Pens.Black, ArrPointX, AreaY - 3, ArrPointX, AreaY)


                    RulerNameStr = RulerStartDate.AddMonths(i * 3).Month & "~" & RulerStartDate.AddMonths((i * 3) + 2).Month
                    mygraphics.DrawString(RulerNameStr, MyFont, Brushes.Black, ArrPointX - mygraphics.MeasureString(RulerNameStr, MyFont).Width / 2, AreaY + 5)

                    If RulerYear <> RulerStartDate.AddMonths(i * 3).Year Then
                        RulerYear = RulerStartDate.AddMonths(i * 3).Year
                        mygraphics.DrawString(RulerYear, MyFont, Brushes.Gray, ArrPointX - mygraphics.MeasureString(RulerYear, MyFont).Width / 2, AreaY + 20)
                    End If


                Case Is = 4

                    mygraphics.DrawLine(Pens.Black, ArrPointX, AreaY - 3, ArrPointX, AreaY)

                    ' Year unit: bucket i is labelled with StartDate's year plus i.
                    RulerNameStr = StartDate.AddYears(i).Year
                    mygraphics.DrawString(RulerNameStr, MyFont, Brushes.Black, ArrPointX - mygraphics.MeasureString(RulerNameStr, MyFont).Width / 2, AreaY + 5)
            End Select


            i_point = ArrPointX
            j_point = ArrPointY
            k_point = ArrPointY_2

            ArrPointX += RulerNameBottom
        Next


        'X軸左刻度
        mygraphics.DrawLine(Pens.Black, MarginBoundsLeft, AreaY, RulerAreaWidth + MarginBoundsLeft, AreaY)
        'X軸右箭頭
        mygraphics.DrawLine(Pens.Gray, RulerAreaWidth + MarginBoundsLeft + RulerStrGap, AreaY - RulerStrGap, RulerAreaWidth + MarginBoundsLeft, AreaY)

        'X軸標題
        MyFont = New Font("Arial", 8, FontStyle.Bold)
        ' The X axis title reuses the caption of a label on the Add_Received form, followed by the
        ' unit name in parentheses. It is placed past the right end of the axis, with its bottom
        ' on the zero line.
        mygraphics.DrawString(Add_Received.LblPirorTitle.Text & "(" & ComboUnit.Text & ")", MyFont, Brushes.Black, MarginBoundsLeft + RulerAreaWidth + 10, AreaY - mygraphics.MeasureString(Add_Received.LblPirorTitle.Text, MyFont).Height)

        MyFont = New Font("Arial", 8, FontStyle.Regular)


        ' Disposing the Graphics here means a caller must not draw on it again after this returns.
        MyFont.Dispose()
        mygraphics.Dispose()
    End Sub

    ''' <summary>
    ''' Shows a print preview of mDoc in landscape. The preview renders pages by raising
    ''' mDoc.PrintPage, which draws the same chart from the stored totals. A separate PrintDialog is
    ''' shown only when the preview returns Yes.
    ''' </summary>
    Private Sub ButPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrint.Click
        Try
            Dim myDlg As PrintPreviewDialog = New PrintPreviewDialog
            myDlg.Height = 600
            myDlg.Width = 400

            myDlg.Text = My.Resources.FormTitle.String60
            myDlg.ShowIcon = False
            myDlg.StartPosition = FormStartPosition.CenterParent
            mDoc.DefaultPageSettings.Landscape = True

            myDlg.Document = mDoc

            If myDlg.ShowDialog() = Windows.Forms.DialogResult.Yes Then
                Dim printDiag As PrintDialog = New PrintDialog
                mDoc.PrinterSettings = printDiag.PrinterSettings
                printDiag.ShowDialog()
                printDiag.Dispose()
            End If
            myDlg.Dispose()

        Catch ex As Exception
            ' Any failure in building or showing the dialogs is reported in a critical message
            ' box, together with a fixed code string for this spot and the exception text.
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_Print_REH" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        End Try
    End Sub
    ''' <summary>
    ''' Declared WithEvents so that mdoc_PrintPage handles its PrintPage event.
    ''' </summary>
    Private WithEvents mDoc As New System.Drawing.Printing.PrintDocument()
    Private Sub mdoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mDoc.PrintPage
        ' Drawing inside MarginBounds keeps the chart within the page margins. The whole chart
        ' fits on one page, so HasMorePages is set to False.
        Call GraphicsDraw(e.Graphics, e.MarginBounds.Width, e.MarginBounds.Height, e.MarginBounds.Left, e.MarginBounds.Top)
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Clicking any of the three colour swatches opens a colour dialog starting from that swatch's
    ''' colour. On OK the new colour is applied and all three colours are saved together.
    ''' GraphicsDraw reads these BackColors, so the chart is then redrawn in the new colours.
    ''' </summary>
    Private Sub LblAvalible_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblReceive.Click, LblPay.Click, LblProfit.Click
        ColorDialog1.Color = sender.BackColor
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sender.BackColor = ColorDialog1.Color

            ' The statement has no WHERE clause, so it sets the three colour columns on every row
            ' of [S]. OleDb matches parameters by position, not by name, so the three Add calls
            ' below must stay in the same order as these placeholders.
            Dim comm As New OleDb.OleDbCommand("UPDATE [S]" & _
                                                            vbTab & "SET [AnalyzeColourReceive] = @AnalyzeColourReceive, " & _
                                                            "[AnalyzeColourPay] = @AnalyzeColourPay, " & _
                                                            "[AnalyzeColourProfit] = @AnalyzeColourProfit" _
                                                            , strConn)

            comm.Parameters.Add(New OleDb.OleDbParameter("@AnalyzeColourReceive", LblReceive.BackColor.ToArgb))
            comm.Parameters.Add(New OleDb.OleDbParameter("@AnalyzeColourPay", LblPay.BackColor.ToArgb))
            comm.Parameters.Add(New OleDb.OleDbParameter("@AnalyzeColourProfit", LblProfit.BackColor.ToArgb))


            Try
                strConn.Open()
                comm.ExecuteNonQuery()

                ' Getsystem runs after the update succeeds and before the redraw. If the update
                ' throws, both are skipped and the error is shown instead.
                Call Getsystem()

                Call GraphicsDraw(Panel1.CreateGraphics, Panel1.Width, Panel1.Height, 0, 0)
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "AZ_BCC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                comm.Dispose()
                ' The connection is closed in Finally, so it is released whether or not the update
                ' or the redraw fails.
                strConn.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' PPNo(i) is the item ID for CombItems index i + 1, offset by one for the "all" entry.
    ''' AllNo(k) is the ID for CombName index k, with slot 0 empty. PicType is 0 for a line chart
    ''' and 1 for bars, and starts as bars.
    ''' </summary>
    Dim PPNo() As String
    Dim AllNo() As String
    Dim PicType As Integer = 1

    Private Sub Analyze_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' At more than 96 DPI, a form font of 7 points or more is shrunk to 6.5. After the first
        ' change the font is below 7, so later paints leave it alone.
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size >= 7 Then
                Me.Font = New Font(Me.Font.Name, 6.5)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The ordered date range of the last calculation. GraphicsDraw prints it in the header and
    ''' uses StartDate to build the X axis labels.
    ''' </summary>
    Dim StartDate As Date
    Dim EndDate As Date
    ''' <summary>
    ''' One bucket per period, receive and pay kept separately, with both arrays always the same
    ''' length.
    ''' </summary>
    Dim TotalRec(0) As Decimal
    Dim TotalPay(0) As Decimal
    ''' <summary>
    ''' The largest bucket totals and the income extremes from the last calculation. GraphicsDraw
    ''' picks among them to set the Y scale for the chosen analysis type.
    ''' </summary>
    Dim TheMaxRec As Decimal = 0
    Dim TheMaxPay As Decimal = 0
    Dim TheMaxIncome As Decimal = 0
    Dim TheMinIncome As Decimal = 0


End Class

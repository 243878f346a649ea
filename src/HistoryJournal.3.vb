' Builds the history journal's HTML reports from the form's selections and shows them in
' WebBrowser2. CombNameDo fills the item combo and ItemArr with the open houses of the manager
' picked in CombName. CombItemDo then dispatches on ActiveId to a CreateHTML routine, and
' CreateHTML_10 picks a house, room, tenant or landlord view by the first letter of the selected
' NameArr entry. The routines share form-level state: ActiveId, NameArr, ItemArr,
' StartDate/EndDate, the DataViews, and TheBodyString, which each report rebuilds from scratch.
' ShowValueText and the item-based reports index ItemArr by the combo's selected index, so they
' rely on the layout CombNameDo left behind.
Imports TalroNex.ModuleFunction

Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts the two pickers in order instead of rejecting a reversed range, so StartDate is never
    ''' after EndDate and every range filter built from them still matches rows.
    ''' </summary>
    Private Sub CheckDateTime_RecExpHistory()
        If DTStart.Value <= DTEnd.Value Then
            StartDate = DTStart.Value
            EndDate = DTEnd.Value
        Else
            StartDate = DTEnd.Value
            EndDate = DTStart.Value
        End If
    End Sub

    ''' <summary>
    ''' Only ActiveId "70" shows a value. It reads the selected house's purchase price into
    ''' TxtValue, using the zero-based ItemArr that CombNameDo builds for that id.
    ''' </summary>
    Private Sub ShowValueText()
        Select Case ActiveId
            Case "70"
                TheDataView_H.RowFilter = "House_Id='" & ItemArr(CombItems.SelectedIndex) & "'"
                If TheDataView_H.Count > 0 Then
                    ' Tag keeps the raw Decimal, while Text gets the display form; a house with no
                    ' matching row shows 0.
                    TxtValue.Tag = CDec(TheDataView_H.Item(0)("House_BuyPrice"))
                Else
                    TxtValue.Tag = 0
                End If
                ' FormatNumber rounds to DecimalsInt places, so 1234.5 with DecimalsInt = 0 shows
                ' as 1,235 with grouping.
                TxtValue.Text = FormatNumber(TxtValue.Tag, DecimalsInt, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                TxtValue.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Other ActiveId values leave the combo and ItemArr as they were.
    ''' </summary>
    Private Sub CombNameDo()
        Select Case ActiveId
            Case "10", "30", "40", "50", "90"
                CombItems.Items.Clear()
                CombItems.Items.Add(My.Resources.FormTitle.String16)
                ' Lists only open houses belonging to the manager id at the selected CombName
                ' position.
                TheDataView_H.RowFilter = "House_CloseYn=False and MG_Id='" & NameArr(CombName.SelectedIndex) & "'"
                TheDataView_H.Sort = "House_Order,House_Name"
                ' ReDim with Count gives Count + 1 slots, and slot 0 stays Nothing to pair with
                ' the leading resource entry. With 3 houses the combo has 4 entries and
                ' ItemArr(1..3) holds their ids, so ItemArr(n) is always the id of entry n.
                ReDim ItemArr(TheDataView_H.Count)
                If TheDataView_H.Count > 0 Then
                    For i As Integer = 0 To TheDataView_H.Count - 1
                        CombItems.Items.Add(TheDataView_H.Item(i)("House_Name").ToString)   'House_Name
                        ItemArr(i + 1) = TheDataView_H.Item(i)("House_Id").ToString       'House_Id
                    Next
                End If
                ' Index 0 is the leading entry, so something is selected even when the manager has
                ' no houses.
                CombItems.SelectedIndex = 0

            Case "70"
                CombItems.Items.Clear()
                TheDataView_H.RowFilter = "House_CloseYn=False and MG_Id='" & NameArr(CombName.SelectedIndex) & "'"
                TheDataView_H.Sort = "House_Order,House_Name"
                ' Here there is no leading entry, so ItemArr is zero-based and matches the combo
                ' directly. With no houses, ReDim to -1 gives an empty array and nothing is
                ' selected.
                ReDim ItemArr(TheDataView_H.Count - 1)
                If TheDataView_H.Count > 0 Then
                    For i As Integer = 0 To TheDataView_H.Count - 1
                        CombItems.Items.Add(TheDataView_H.Item(i)("House_Name").ToString)   'House_Name
                        ItemArr(i) = TheDataView_H.Item(i)("House_Id").ToString       'House_Id
                    Next
                    CombItems.SelectedIndex = 0
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Ids without a case here, such as "90", produce no report.
    ''' </summary>
    Private Sub CombItemDo()
        Select Case ActiveId
            Case "10" : CreateHTML_10()
            Case "20" : CreateHTML_20()
            Case "30" : CreateHTML_30()

            Case "40" : CreateHTML_40()
            Case "50" : CreateHTML_50()
            Case "60" : CreateHTML_60()

            Case "70"
                ' SelectedIndex is -1 when CombNameDo found no houses for "70", so the message
                ' replaces a report that would index an empty ItemArr.
                If CombItems.SelectedIndex >= 0 Then
                    CreateHTML_70()
                Else
                    MsgBox(My.Resources.MsgBoxGeneral.String5, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                End If

            Case "80" : CreateHTML_80()
        End Select
    End Sub

#Region "CreateHTML"

    Private Sub CreateHTML_10()
        ' "HouseAll" also starts with "H", so the all-houses choice takes the house view.
        Select Case NameArr(CombName.SelectedIndex).Substring(0, 1)
            Case "H"        '看房屋(HouseView)
                CreateHTML_10_House()
            Case "R"
                CreateHTML_10_Room() '看房間(RoomView)
            Case "T"
                CreateHTML_10_Tenant()            '看承租人(TenantView)
            Case Else
                CreateHTML_10_LandlordOther()  '看房東或其他-物件管理人(LandlordView)
        End Select
    End Sub

    ''' <summary>
    ''' Renders, for each chosen house, totals per purpose over the StartDate–EndDate range.
    ''' Ordinary purposes are counted through each fully paid record's final payment in the range.
    ''' The three special purposes are counted by record date instead.
    ''' </summary>
    Private Sub CreateHTML_10_House()
        Dim ThisRecId As String
        Dim TheDataView_Rec_2 As DataView
        Dim SubRecTotal As Decimal
        Dim SubExpTotal As Decimal
        ' Works on a copy of the RecP table so the pruning below leaves the shared data untouched.
        Dim TheDataView_RecP As New DataView(TheDataSet.Tables("RecP").Copy())

        ' Must run first, since both the RecP range filter and the heading use StartDate and
        ' EndDate.
        CheckDateTime_RecExpHistory()

        ' The single-house branch sets no Sort, so one row comes back whatever order the view had.
        If NameArr(CombName.SelectedIndex) = "HouseAll" Then
            TheDataView_H.RowFilter = "House_CloseYn=False"
            TheDataView_H.Sort = "House_Order,House_Name"
        Else
            TheDataView_H.RowFilter = "House_Id='" & NameArr(CombName.SelectedIndex) & "'"
        End If

        'RecP只留最後支付日期
        TheDataView_RecP.RowFilter = "RP_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and RP_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "'"
        ' RP_Date is compared as text, and "yyyy/MM/dd" keeps text order equal to date order.
        ' Sorting by record and then date places each record's payments together, with the latest
        ' last.
        TheDataView_RecP.Sort = "REC_Id,RP_Date"
        ThisRecId = ""
        If TheDataView_RecP.Count > 0 Then
            ' Looks at the whole uncopied RecP table, so the newest-payment check also sees
            ' payments outside the range.
            TheDataView_Rec_2 = New DataView(TheDataSet.Tables("RecP"))
            ' Walking backward meets each record's latest in-range payment first, and the equal-id
            ' rows after it are deleted. If record A was paid on days 3 and 7 of the range, the
            ' day-7 row stays. Going backward also keeps a deletion from shifting indexes not yet
            ' visited.
            For iRecP As Integer = TheDataView_RecP.Count - 1 To 0 Step -1
                If ThisRecId = TheDataView_RecP.Item(iRecP)("Rec_Id").ToString Then
                    TheDataView_RecP.Item(iRecP).Delete()
                Else
                    ThisRecId = TheDataView_RecP.Item(iRecP)("Rec_Id").ToString

                    TheDataView_Rec_2.RowFilter = "Rec_Id='" & ThisRecId & "'"
                    TheDataView_Rec_2.Sort = "RP_Date DESC"
                    ' A record with a single payment has that payment as its newest, so it is kept
                    ' without comparison.
                    If TheDataView_Rec_2.Count > 1 Then
                        ' If the record's newest payment overall is not this one, it was last paid
                        ' after EndDate, so it is dropped. A record therefore counts only in the
                        ' period holding its final payment. Delete marks the row in the local copy
                        ' only, not in the RecP table itself.
                        If TheDataView_RecP.Item(iRecP)("RP_Id").ToString <> TheDataView_Rec_2.Item(0)("RP_Id") Then
                            TheDataView_RecP.Item(iRecP).Delete()
                        End If
                    End If
                End If
            Next
        End If

        ProgressBar1.Visible = True
        ProgressBar1.Value = 1
        ' DoEvents lets the form paint the progress bar before the long build blocks the UI
        ' thread.
        Application.DoEvents()

        TheBodyString = "<html><head><title></title></head>"
        TheBodyString += "<body style='font-family: Arial, Helvetica, sans-serif; text-align: left; font-size: 14px;'>"

        TheBodyString += "<div style='text-align: center; font-size: 16px;  font-weight: bold;'>"
        TheBodyString &= Me.Text & " - " & MDI_Main.AddMenu_AddHouse.Text
        TheBodyString += "</div>"
        TheBodyString += "<br />"
        ' In .NET format strings "/" stands for the culture's date separator. So the stored
        ' "yyyy/MM/dd" is swapped for the escaped form to print literal slashes, and any other
        ' stored format is used unchanged.
        TheBodyString = TheBodyString & PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & "<br />"

        If TheDataView_H.Count > 0 Then
            Dim SubSubRecTotal As Decimal
            Dim SubSubExpTotal As Decimal

            SubSubRecTotal = 0
            SubSubExpTotal = 0
            SubExpTotal = 0
            SubRecTotal = 0

            TheDataView_PP.RowFilter = ""

            For ii As Integer = 0 To TheDataView_H.Count - 1
                ' Subtotals restart for each house, so every house section shows only its own
                ' figures.
                SubExpTotal = 0
                SubRecTotal = 0

                TheBodyString += "<hr/><br />"
                TheBodyString += "<div style='text-align: center; font-size: 14px;  font-weight: bold;'>"
                TheBodyString += TheDataView_H.Item(ii)("House_Name").ToString
                TheBodyString += "</div>"
                TheBodyString += "<br />"
                TheBodyString = TheBodyString & My.Resources.FormTitle.String7 & ": " & TheDataView_H.Item(ii)("House_Address").ToString & "<br />"
                ' The manager line appears only when the house's MG_Id finds a row with a
                ' non-empty name.
                TheDataView_MG.RowFilter = "MG_Id='" & TheDataView_H.Item(ii)("MG_Id").ToString & "'"
                If TheDataView_MG.Count > 0 Then
                    If TheDataView_MG.Item(0)("MG_Name").ToString <> "" Then
                        TheBodyString = TheBodyString & My.Resources.FormTitle.String53 & ": " & TheDataView_MG.Item(0)("MG_Name").ToString & "<br />"
                    End If
                End If
                ' The management company is found through UBfield_01 holding the manager's MG_Id,
                ' and its name is read from UBfield_02.
                TheDataView_MGComp.RowFilter = "UBfield_01='" & TheDataView_H.Item(ii)("MG_Id").ToString & "'"
                If TheDataView_MGComp.Count > 0 Then
                    If TheDataView_MGComp.Item(0)("UBfield_02").ToString <> "" Then
                        TheBodyString = TheBodyString & Manager.LblCompanyName.Text & ": " & TheDataView_MGComp.Item(0)("UBfield_02").ToString & "<br />"
                    End If
                End If

                ' Ordinary purposes only; the three excluded ids get their own section below.
                TheDataView_PP.RowFilter = "PP_Id<>'PP_Bone' and PP_Id<>'PP_Deposi' and PP_Id<>'PP_Account'"
                TheDataView_PP.Sort = "PP_Sort"
                If TheDataView_PP.Count > 0 Then
                    TheBodyString += "<table style='width: 100%;  background-color: #eeeeee; border: 1px solid #000000; font-size: 12px;'>"
                    TheBodyString += "<tr>"
                    TheBodyString = TheBodyString & "<td align='left'>" & Purpose.DataGridView1.Columns("PP_Name").HeaderText & "</td>"
                    TheBodyString = TheBodyString & "<td width='150px' align='right'>" & My.Resources.FormTitle.String42 & "</td>"
                    TheBodyString = TheBodyString & "<td width='150px' align='right'>" & My.Resources.FormTitle.String43 & "</td>"
                    TheBodyString += "</tr>"
                    TheBodyString += "</table>"

                    For i As Integer = 0 To TheDataView_PP.Count - 1
                        SubSubExpTotal = 0
                        SubSubRecTotal = 0

                        ' Pruning left at most one row per Rec_Id, so a record's details are
                        ' summed at most once per purpose.
                        If TheDataView_RecP.Count > 0 Then
                            For k As Integer = 0 To TheDataView_RecP.Count - 1
                                ' Keeps only the pruned record when it belongs to this house and
                                ' has Rec_Balance = 0.
                                TheDataView_Rec.RowFilter = "Rec_Id='" & TheDataView_RecP.Item(k)("Rec_Id").ToString & "' and (" & MakeingHouseRoomString(TheDataView_H.Item(ii)("House_Id").ToString, "House_Id") & ") and Rec_Balance=0"
                                If TheDataView_Rec.Count > 0 Then
                                    For kk As Integer = 0 To TheDataView_Rec.Count - 1
                                        TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(kk)("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP.Item(i)("PP_Id").ToString & "'"
                                        If TheDataView_RecD.Count > 0 Then
                                            For l As Integer = 0 To TheDataView_RecD.Count - 1
                                                ' A record whose UBfield_01 is "1" adds tax to each
                                                ' line, so RD_Total 1000 with RD_Tax 50 adds 1050;
                                                ' any other record adds 1000. RD_RecOrExp True sends
                                                ' the amount to the first column, False to the
                                                ' second.
                                                If TheDataView_Rec.Item(kk)("UBfield_01").ToString = "1" Then
                                                    If CBool(TheDataView_RecD.Item(l)("RD_RecOrExp")) = True Then
                                                        SubSubRecTotal += CDec(TheDataView_RecD.Item(l)("RD_Total")) + CDec(TheDataView_RecD.Item(l)("RD_Tax"))
                                                    Else
                                                        SubSubExpTotal += CDec(TheDataView_RecD.Item(l)("RD_Total")) + CDec(TheDataView_RecD.Item(l)("RD_Tax"))
                                                    End If
                                                Else
                                                    If CBool(TheDataView_RecD.Item(l)("RD_RecOrExp")) = True Then
                                                        SubSubRecTotal += CDec(TheDataView_RecD.Item(l)("RD_Total"))
                                                    Else
                                                        SubSubExpTotal += CDec(TheDataView_RecD.Item(l)("RD_Total"))
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            Next
                        End If

                        ' SubExpTotal collects the first-column amounts and SubRecTotal the
                        ' second, which is the order the subtotal row prints them in.
                        SubExpTotal += SubSubRecTotal
                        SubRecTotal += SubSubExpTotal

                        TheBodyString += "<table style='width: 100%;  font-size: 12px;'>"
                        TheBodyString += "<tr>"
                        TheBodyString = TheBodyString & "<td align='left'>" & TheDataView_PP.Item(i)("PP_Name").ToString & "</td>"
                        TheBodyString = TheBodyString & "<td width='150px' align='right'>" & CheckNegativeWithCurrence(SubSubRecTotal) & "</td>"
                        TheBodyString = TheBodyString & "<td width='150px' align='right'>" & CheckNegativeWithCurrence(SubSubExpTotal) & "</td>"
                        TheBodyString += "</tr>"
                        TheBodyString += "</table>"
                    Next
                    TheBodyString += "<table style='width: 100%;  background-color: #eeeeee; font-size: 12px;'>"
                    TheBodyString += "<tr>"
                    TheBodyString = TheBodyString & "<td align='left'>" & Received.LblSubTotalTitle.Text & "</td>"
                    TheBodyString = TheBodyString & "<td width='150px' align='right'>" & CheckNegativeWithCurrence(SubExpTotal) & "</td>"
                    TheBodyString = TheBodyString & "<td width='150px' align='right'>" & CheckNegativeWithCurrence(SubRecTotal) & "</td>"
                    TheBodyString += "</tr>"
                    TheBodyString += "</table>"
                    TheBodyString += "<br />"
                End If


                ' These three purposes are listed after the subtotal row and never added to it.
                TheDataView_PP.RowFilter = "PP_Id='PP_Bone' or PP_Id='PP_Deposi' or PP_Id='PP_Account' "
                TheDataView_PP.Sort = "PP_Sort"
                If TheDataView_PP.Count > 0 Then
                    For j As Integer = 0 To TheDataView_PP.Count - 1
                        SubSubExpTotal = 0
                        SubSubRecTotal = 0
                        ' Selects records by their own Rec_Date in the range, not by payment date.
                        ' The pruned RecP view plays no part here.
                        TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and (" & MakeingHouseRoomString(TheDataView_H.Item(ii)("House_Id").ToString, "House_Id") & ") and Rec_Balance=0"
                        If TheDataView_Rec.Count > 0 Then
                            For jj As Integer = 0 To TheDataView_Rec.Count - 1
                                TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec.Item(jj)("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP.Item(j)("PP_Id").ToString & "'"
                                If TheDataView_RecD.Count > 0 Then
                                    For l As Integer = 0 To TheDataView_RecD.Count - 1
                                        If TheDataView_Rec.Item(jj)("UBfield_01").ToString = "1" Then
                                            If CBool(TheDataView_RecD.Item(l)("RD_RecOrExp")) = True Then
                                                SubSubRecTotal += CDec(TheDataView_RecD.Item(l)("RD_Total")) + CDec(TheDataView_RecD.Item(l)("RD_Tax"))
                                            Else
                                                SubSubExpTotal += CDec(TheDataView_RecD.Item(l)("RD_Total")) + CDec(TheDataView_RecD.Item(l)("RD_Tax"))
                                            End If
                                        Else
                                            If CBool(TheDataView_RecD.Item(l)("RD_RecOrExp")) = True Then
                                                SubSubRecTotal += CDec(TheDataView_RecD.Item(l)("RD_Total"))
                                            Else
                                                SubSubExpTotal += CDec(TheDataView_RecD.Item(l)("RD_Total"))
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                        End If

                        TheBodyString += "<table style='width: 100%;  font-size: 12px;'>"
                        TheBodyString += "<tr>"
                        TheBodyString = TheBodyString & "<td align='left'>" & TheDataView_PP.Item(j)("PP_Name").ToString & "</td>"
                        TheBodyString = TheBodyString & "<td width='150px' align='right'>" & CheckNegativeWithCurrence(SubSubRecTotal) & "</td>"
                        TheBodyString = TheBodyString & "<td width='150px' align='right'>" & CheckNegativeWithCurrence(SubSubExpTotal) & "</td>"
                        TheBodyString += "</tr>"
                        TheBodyString += "</table>"
                    Next
                    TheBodyString += "<br />"
                End If
                ' The bar moves one step per house and stops at 100, so with more than 99 houses
                ' it stays full for the remaining ones.
                If ProgressBar1.Value < 100 Then
                    ProgressBar1.Value += 1
                End If
            Next
        End If


        TheBodyString += "</body></html>"
        ' Assigning DocumentText replaces whatever report the browser showed before.
        WebBrowser2.DocumentText = TheBodyString

        ' Fills the bar and lets it paint once before hiding it, even when no house matched.
        ProgressBar1.Value = 100
        Application.DoEvents()
        ProgressBar1.Visible = False
    End Sub

#End Region

End Class

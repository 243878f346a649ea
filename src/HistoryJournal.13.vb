' Exports the report on screen to a file chosen in ExportFile1. The click handler picks a writer
' from the extension of the chosen file name and from ActiveId, and several reports make a second
' choice from the first letter of the NameArr entry at CombName.SelectedIndex. Document exports
' rebuild the report HTML with a CreateHTML_ builder and pass the resulting TheBodyString to
' WriteDocFile, along with a tag. CSV exports set RowFilter and Sort on the form's shared
' DataViews as they go, and those views keep the last filters set. The CSV writer shown reads
' StartDate, EndDate and the selected name, so these must be set before a save starts.
Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cancelling the dialog writes nothing, and so does an ActiveId with no matching Case: no
    ''' message is shown in either case.
    ''' </summary>
    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        If ExportFile1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim Strpath As String = ExportFile1.FileName
            Dim stringSeparators() As String = New String() {"."}
            Dim aryStr() As String
            ' Only the last piece is read, so dots in folder names do no harm. A name with no dot
            ' leaves the whole path as that piece, which matches neither case.
            aryStr = Strpath.Split(stringSeparators, StringSplitOptions.None)
            ' The text after the last "." picks the format, and the match ignores case: only
            ' "doc" or "csv" export anything, and any other extension writes no file.
            Select Case aryStr(aryStr.Length - 1).ToLower()
                Case "doc"
                    ' ActiveId picks the report within the chosen format. Each value from 10 to 80
                    ' in steps of ten has a Case under both "doc" and "csv".
                    Select Case ActiveId
                        Case 10  '''修繕履歴
                            SaveFile_10(ExportFile1.FileName)
                        Case 20  '''更新履歴
                            SaveFile_20(ExportFile1.FileName)
                        Case 30  '''入退去履歴
                            SaveFile_30(ExportFile1.FileName)
                        Case 40  '''契約更新履歴
                            SaveFile_40(ExportFile1.FileName)

                        Case 50  '''確定申告
                            SaveFile_50(ExportFile1.FileName)
                        Case 60  '''Income Statement
                            SaveFile_60(ExportFile1.FileName)
                        Case 70  '''Balance per year
                            SaveFile_70(ExportFile1.FileName)
                        Case 80  '''Cash Flow
                            SaveFile_80(ExportFile1.FileName)
                    End Select
                Case "csv"
                    Select Case ActiveId
                        Case 10  '''修繕履歴
                            CreateCSVfile_10(ExportFile1.FileName)
                        Case 20  '''更新履歴
                            CreateCSVfile_20(ExportFile1.FileName)
                        Case 30  '''入退去履歴
                            CreateCSVfile_30(ExportFile1.FileName)
                        Case 40  '''契約更新履歴
                            CreateCSVfile_40(ExportFile1.FileName)

                        Case 50  '''確定申告
                            CreateCSVfile_50(ExportFile1.FileName)

                        Case 60  '''Income Statement
                            CreateCSVfile_60(ExportFile1.FileName)
                        Case 70  '''Balance per year
                            CreateCSVfile_70(ExportFile1.FileName)
                        Case 80  '''Cash Flow
                            CreateCSVfile_80(ExportFile1.FileName)
                    End Select
            End Select
        End If
    End Sub

#Region "SaveFile"
    ''修繕履歴（House、Room、Tenant、Landlord or Other　分別列印）
    Private Sub SaveFile_10(ByVal FileNameStr As String)
        ' The first character of the selected entry chooses the layout: "H", "R", "T", or anything
        ' else for landlord/other. A name must be selected and its entry must not be empty,
        ' because SelectedIndex -1 or an empty string makes this line throw.
        Select Case NameArr(CombName.SelectedIndex).Substring(0, 1)
            Case "H"
                SaveFile_10_House(FileNameStr)
            Case "R"
                SaveFile_10_Room(FileNameStr)
            Case "T"  ''Tenant
                SaveFile_10_Tenant(FileNameStr)
            Case Else
                SaveFile_10_LandlordOther(FileNameStr)
        End Select
    End Sub

    ''更新履歴在（分借主、貸主其他）
    Private Sub SaveFile_20(ByVal FileNameStr As String)
        ' CheckDateTime_RecExpHistory runs before either layout is chosen, so both branches build
        ' from the state it leaves.
        CheckDateTime_RecExpHistory()
        Select Case NameArr(CombName.SelectedIndex).Substring(0, 1)
            Case "T"
                SaveFile_20_Tenant(FileNameStr)
            Case Else
                SaveFile_20_LandlordOther(FileNameStr)
        End Select
    End Sub

    ''契約更新履歴
    Private Sub SaveFile_40(ByVal FileNameStr As String)
        ' This uses the same first-letter dispatch as SaveFile_10, without the preliminary
        ' CheckDateTime_RecExpHistory call that SaveFile_20 makes.
        Select Case NameArr(CombName.SelectedIndex).Substring(0, 1)
            Case "H"
                SaveFile_40_House(FileNameStr)
            Case "R"
                SaveFile_40_Room(FileNameStr)
            Case "T"  ''Tenant
                SaveFile_40_Tenant(FileNameStr)
            Case Else
                SaveFile_40_LandlordOther(FileNameStr)
        End Select
    End Sub

    ''' <summary>
    ''' Builds the report again with CreateHTML for the period and name now chosen, which also
    ''' refreshes the preview, and writes that page (TheBodyString) as the document. TagStr names
    ''' the report in the error message.
    ''' </summary>
    Private Sub SaveHTMLFile(ByVal FileNameStr As String, ByVal CreateHTML As Action, ByVal TagStr As String)
        ' The builder runs inside the lambda, so building the page and then reading TheBodyString
        ' happen in that order each time WriteDocFile calls the function.
        WriteDocFile(FileNameStr, Function()
                                      CreateHTML()
                                      Return TheBodyString
                                  End Function, TagStr)
    End Sub

    ''' <summary>
    ''' Each wrapper pairs one CreateHTML_ builder with its own tag. Adding a document layout
    ''' therefore needs a builder, a wrapper here and a branch in the dispatch that reaches it.
    ''' </summary>
    Private Sub SaveFile_10_House(ByVal FileNameStr As String)
        SaveHTMLFile(FileNameStr, AddressOf CreateHTML_10_House, "HJ_SF10House_DOC")
    End Sub
    Private Sub SaveFile_10_Room(ByVal FileNameStr As String)
        SaveHTMLFile(FileNameStr, AddressOf CreateHTML_10_Room, "HJ_SF10Room_DOC")
    End Sub
    Private Sub SaveFile_10_Tenant(ByVal FileNameStr As String)
        SaveHTMLFile(FileNameStr, AddressOf CreateHTML_10_Tenant, "HJ_SF10Tenant_DOC")
    End Sub
    Private Sub SaveFile_10_LandlordOther(ByVal FileNameStr As String)
        SaveHTMLFile(FileNameStr, AddressOf CreateHTML_10_LandlordOther, "HJ_SF10Landlord_DOC")
    End Sub
    Private Sub SaveFile_20_Tenant(ByVal FileNameStr As String)
        SaveHTMLFile(FileNameStr, AddressOf CreateHTML_20_Tenant, "HJ_SF20Tenant_DOC")
    End Sub
    Private Sub SaveFile_20_LandlordOther(ByVal FileNameStr As String)
        SaveHTMLFile(FileNameStr, AddressOf CreateHTML_20_LandlordOther, "HJ_SF20Landlord_DOC")
    End Sub
    ''' <summary>
    ''' ActiveId 30, 50, 60, 70 and 80 have a single layout each, with no branch on the selected
    ''' name.
    ''' </summary>
    Private Sub SaveFile_30(ByVal FileNameStr As String)
        SaveHTMLFile(FileNameStr, AddressOf CreateHTML_30, "HJ_SF30_DOC")
    End Sub
    Private Sub SaveFile_40_House(ByVal FileNameStr As String)
        SaveHTMLFile(FileNameStr, AddressOf CreateHTML_40_House, "HJ_SF40House_DOC")
    End Sub
    Private Sub SaveFile_40_Room(ByVal FileNameStr As String)
        SaveHTMLFile(FileNameStr, AddressOf CreateHTML_40_Room, "HJ_SF40Room_DOC")
    End Sub
    Private Sub SaveFile_40_Tenant(ByVal FileNameStr As String)
        SaveHTMLFile(FileNameStr, AddressOf CreateHTML_40_Tenant, "HJ_SF40Tenant_DOC")
    End Sub
    Private Sub SaveFile_40_LandlordOther(ByVal FileNameStr As String)
        SaveHTMLFile(FileNameStr, AddressOf CreateHTML_40_LandlordOther, "HJ_SF40Landlord_DOC")
    End Sub
    Private Sub SaveFile_50(ByVal FileNameStr As String)
        SaveHTMLFile(FileNameStr, AddressOf CreateHTML_50, "HJ_SF50_DOC")
    End Sub
    Private Sub SaveFile_60(ByVal FileNameStr As String)
        SaveHTMLFile(FileNameStr, AddressOf CreateHTML_60, "HJ_SF60_DOC")
    End Sub
    Private Sub SaveFile_70(ByVal FileNameStr As String)
        SaveHTMLFile(FileNameStr, AddressOf CreateHTML_70, "HJ_SF70_DOC")
    End Sub
    Private Sub SaveFile_80(ByVal FileNameStr As String)
        SaveHTMLFile(FileNameStr, AddressOf CreateHTML_80, "HJ_SF80_DOC")
    End Sub
#End Region
#Region "CreateCSVfile"
    ''修繕履歴（House、Room、Tenant、Landlord or Other　分別列印）
    Private Sub CreateCSVfile_10(ByVal FileNameStr As String)
        ' Layouts are chosen by the same first-letter rule as the document exports, so matching
        ' CSV and document layouts come from the same selection.
        Select Case NameArr(CombName.SelectedIndex).Substring(0, 1)
            Case "H"
                CreateCSVfile_10_House(FileNameStr)
            Case "R"
                CreateCSVfile_10_Room(FileNameStr)
            Case "T"  ''Tenant
                CreateCSVfile_10_Tenant(FileNameStr)
            Case Else
                CreateCSVfile_10_LandlordOther(FileNameStr)
        End Select
    End Sub

    Private Sub CreateCSVfile_10_House(ByVal FileNameStr As String)
        Dim i, j, k As Integer
        ' A local view over a copy of RecP, so the deletions below leave the shared table untouched.
        Dim TheDataView_RecP As New DataView(TheDataSet.Tables("RecP").Copy())
        ' It is called before any filter is built here, just as SaveFile_20 calls it before its
        ' dispatch.
        CheckDateTime_RecExpHistory()
        ' "HouseAll" lists every house whose House_CloseYn is False, in House_Order then name
        ' order. Any other entry is used as one House_Id.
        If NameArr(CombName.SelectedIndex) = "HouseAll" Then
            TheDataView_H.RowFilter = "House_CloseYn=False"
            TheDataView_H.Sort = "House_Order,House_Name"
        Else
            TheDataView_H.RowFilter = "House_Id='" & NameArr(CombName.SelectedIndex) & "'"
        End If
        ' The backslash before each slash makes Format write a literal "/" instead of the
        ' culture's date separator, so both bounds stay in yyyy/MM/dd form. Both ends of the
        ' period are inclusive.
        TheDataView_RecP.RowFilter = "RP_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and RP_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "'"
        TheDataView_RecP.Sort = "REC_Id,RP_Date"
        Dim HoldRecId As String = ""
        Dim TheDataView As DataView
        ' This loop keeps at most one RecP row per Rec_Id. Walking backward over the REC_Id,
        ' RP_Date sort reaches each record's latest in-period row first, and earlier rows of that
        ' record are deleted. That row is then compared with the latest row for the record in the
        ' whole RecP table; if they differ, it is deleted too. A record with two rows inside the
        ' period and a third after EndDate keeps none.
        If TheDataView_RecP.Count > 0 Then
            TheDataView = New DataView(TheDataSet.Tables("RecP"))
            ' Stepping down from the end keeps the indexes still to visit valid. A deleted row
            ' leaves the view, and only positions above it shift.
            For trNumber As Integer = TheDataView_RecP.Count - 1 To 0 Step -1
                If HoldRecId = TheDataView_RecP(trNumber)("Rec_Id").ToString Then
                    TheDataView_RecP(trNumber).Delete()
                Else
                    HoldRecId = TheDataView_RecP(trNumber)("Rec_Id").ToString
                    TheDataView.RowFilter = "Rec_Id='" & HoldRecId & "'"
                    TheDataView.Sort = "RP_Date DESC"
                    If TheDataView.Count > 1 Then
                        If TheDataView_RecP(trNumber)("RP_Id").ToString <> TheDataView(0)("RP_Id") Then
                            TheDataView_RecP(trNumber).Delete()
                        End If
                    End If
                End If
            Next
        End If

        Dim thStreamWriter As System.IO.StreamWriter = Nothing
        Dim totalRec, totalExp, RoomTotalRec, RoomTotalExp As Decimal
        Try
            ' Append is False, so an existing file is overwritten, and the text is written as
            ' UTF-8.
            thStreamWriter = New System.IO.StreamWriter(FileNameStr, False, System.Text.Encoding.UTF8)
            thStreamWriter.WriteLine(Text & " - " & MDI_Main.AddMenu_AddHouse.Text)
            ' The period line uses the date format stored in row 0 of table S. The plain
            ' yyyy/MM/dd format is swapped for its escaped form so the slashes print literally,
            ' while any other stored format reaches Format unchanged.
            thStreamWriter.WriteLine(PiorTitle.Text & ": " & Format(StartDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)) & " ~ " & Format(EndDate, IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString)))
            ' When no house matches, the file holds only the two heading lines.
            If TheDataView_H.Count > 0 Then
                RoomTotalRec = 0
                RoomTotalExp = 0
                totalRec = 0
                totalExp = 0
                TheDataView_PP.RowFilter = ""
                ' totalRec and totalExp restart for each house, and RoomTotalRec and RoomTotalExp
                ' restart for each purpose, so every row covers one purpose in one house.
                For i = 0 To TheDataView_H.Count - 1
                    totalRec = 0
                    totalExp = 0
                    thStreamWriter.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                    thStreamWriter.WriteLine("")
                    thStreamWriter.WriteLine(TheDataView_H(i)("House_Name").ToString)
                    thStreamWriter.WriteLine(My.Resources.FormTitle.String7 & ": " & TheDataView_H(i)("House_Address").ToString)
                    thStreamWriter.WriteLine("")
                    TheDataView_MG.RowFilter = "MG_Id='" & TheDataView_H(i)("MG_Id").ToString & "'"
                    ' The manager line is written only when a matching MG row exists and its name
                    ' is not blank. The company line below follows the same rule, matching
                    ' UBfield_01 to the house's MG_Id.
                    If TheDataView_MG.Count > 0 AndAlso TheDataView_MG(0)("MG_Name").ToString <> "" Then
                        thStreamWriter.WriteLine(My.Resources.FormTitle.String53 & ": " & TheDataView_MG(0)("MG_Name").ToString)
                        thStreamWriter.WriteLine("")
                    End If
                    TheDataView_MGComp.RowFilter = "UBfield_01='" & TheDataView_H(i)("MG_Id").ToString & "'"
                    If TheDataView_MGComp.Count > 0 AndAlso TheDataView_MGComp(0)("UBfield_02").ToString <> "" Then
                        thStreamWriter.WriteLine(Manager.LblCompanyName.Text & ": " & TheDataView_MGComp(0)("UBfield_02").ToString)
                        thStreamWriter.WriteLine("")
                    End If
                    ' The first block holds every purpose except PP_Bone, PP_Deposi and
                    ' PP_Account, in PP_Sort order. Its header row uses the purpose column title
                    ' and two resource strings.
                    TheDataView_PP.RowFilter = "PP_Id<>'PP_Bone' and PP_Id<>'PP_Deposi' and PP_Id<>'PP_Account'"
                    TheDataView_PP.Sort = "PP_Sort"
                    If TheDataView_PP.Count > 0 Then
                        thStreamWriter.WriteLine(Purpose.DataGridView1.Columns("PP_Name").HeaderText & "," & My.Resources.FormTitle.String42 & "," & My.Resources.FormTitle.String43)
                        For j = 0 To TheDataView_PP.Count - 1
                            RoomTotalRec = 0
                            RoomTotalExp = 0
                            If TheDataView_RecP.Count > 0 Then
                                ' Each RecP row left after the pruning names a distinct record, so
                                ' a record counts at most once per purpose. It must also belong to
                                ' this house and have Rec_Balance 0.
                                For n As Integer = 0 To TheDataView_RecP.Count - 1
                                    ' The house condition sits in parentheses, so it combines as
                                    ' one term with the Rec_Id and balance tests.
                                    TheDataView_Rec.RowFilter = "Rec_Id='" & TheDataView_RecP(n)("Rec_Id").ToString & "' and (" & MakeingHouseRoomString(TheDataView_H(i)("House_Id").ToString, "House_Id") & ") and Rec_Balance=0"
                                    If TheDataView_Rec.Count > 0 Then
                                        For k = 0 To TheDataView_Rec.Count - 1
                                            TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(k)("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP(j)("PP_Id").ToString & "'"
                                            If TheDataView_RecD.Count > 0 Then
                                                For l As Integer = 0 To TheDataView_RecD.Count - 1
                                                    ' A record whose UBfield_01 is "1" adds RD_Tax to
                                                    ' RD_Total; any other record adds RD_Total alone.
                                                    ' RD_RecOrExp True sends the amount to receipts and
                                                    ' False sends it to expenses. For example, RD_Total
                                                    ' 1000 with RD_Tax 100 adds 1100 with the flag and
                                                    ' 1000 without.
                                                    If TheDataView_Rec(k)("UBfield_01").ToString = "1" Then
                                                        If CBool(TheDataView_RecD(l)("RD_RecOrExp")) = True Then
                                                            RoomTotalRec = RoomTotalRec + CDec(TheDataView_RecD(l)("RD_Total")) + CDec(TheDataView_RecD(l)("RD_Tax"))

                                                        Else
                                                            RoomTotalExp = RoomTotalExp + CDec(TheDataView_RecD(l)("RD_Total")) + CDec(TheDataView_RecD(l)("RD_Tax"))

                                                        End If
                                                    Else
                                                        If CBool(TheDataView_RecD(l)("RD_RecOrExp")) = True Then
                                                            RoomTotalRec = RoomTotalRec + CDec(TheDataView_RecD(l)("RD_Total"))

                                                        Else
                                                            RoomTotalExp = RoomTotalExp + CDec(TheDataView_RecD(l)("RD_Total"))
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                            totalRec = totalRec + RoomTotalRec
                            totalExp = totalExp + RoomTotalExp

                            ' Commas are removed from the formatted amounts so a thousands
                            ' separator cannot split a CSV field: formatted text "1,100" is
                            ' written as 1100.
                            thStreamWriter.WriteLine(CsvField(TheDataView_PP(j)("PP_Name").ToString) & "," & CheckNegativeWithCurrence(RoomTotalRec).Replace(",", "") & "," & CheckNegativeWithCurrence(RoomTotalExp).Replace(",", ""))
                        Next
                        ' This subtotal row is written before the second block, so it sums only
                        ' the purposes above.
                        thStreamWriter.WriteLine(Received.LblSubTotalTitle.Text & "," & CheckNegativeWithCurrence(totalRec).Replace(",", "") & "," & CheckNegativeWithCurrence(totalExp).Replace(",", ""))
                        thStreamWriter.WriteLine("")
                    End If

                    ' The second block covers the three purposes left out above, in PP_Sort order,
                    ' and writes no header row.
                    TheDataView_PP.RowFilter = "PP_Id='PP_Bone' or PP_Id='PP_Deposi' or PP_Id='PP_Account' "
                    TheDataView_PP.Sort = "PP_Sort"
                    If TheDataView_PP.Count > 0 Then  '''0'''這是當租客退租後產生的收入和支出項目
                        For j = 0 To TheDataView_PP.Count - 1
                            RoomTotalRec = 0
                            RoomTotalExp = 0
                            ' Records here are chosen by their own Rec_Date within the period, not
                            ' through the pruned RecP rows. They are still limited to this house
                            ' and to Rec_Balance 0.
                            TheDataView_Rec.RowFilter = "Rec_Date>='" & Format(StartDate, "yyyy\/MM\/dd") & "' and Rec_Date<='" & Format(EndDate, "yyyy\/MM\/dd") & "' and (" & MakeingHouseRoomString(TheDataView_H(i)("House_Id").ToString, "House_Id") & ") and Rec_Balance=0"
                            If TheDataView_Rec.Count > 0 Then
                                For k = 0 To TheDataView_Rec.Count - 1
                                    TheDataView_RecD.RowFilter = "Rec_Id='" & TheDataView_Rec(k)("Rec_Id").ToString & "' and PP_Id='" & TheDataView_PP(j)("PP_Id").ToString & "'"
                                    If TheDataView_RecD.Count > 0 Then
                                        For l As Integer = 0 To TheDataView_RecD.Count - 1
                                            ' The same tax rule applies as in the first block: the
                                            ' total plus tax when UBfield_01 is "1", and the total
                                            ' alone otherwise.
                                            If TheDataView_Rec(k)("UBfield_01").ToString = "1" Then
                                                If CBool(TheDataView_RecD(l)("RD_RecOrExp")) = True Then
                                                    RoomTotalRec = RoomTotalRec + CDec(TheDataView_RecD(l)("RD_Total")) + CDec(TheDataView_RecD(l)("RD_Tax"))

                                                Else
                                                    RoomTotalExp = RoomTotalExp + CDec(TheDataView_RecD(l)("RD_Total")) + CDec(TheDataView_RecD(l)("RD_Tax"))

                                                End If
                                            Else
                                                If CBool(TheDataView_RecD(l)("RD_RecOrExp")) = True Then
                                                    RoomTotalRec = RoomTotalRec + CDec(TheDataView_RecD(l)("RD_Total"))

                                                Else
                                                    RoomTotalExp = RoomTotalExp + CDec(TheDataView_RecD(l)("RD_Total"))
                                                End If
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                            totalRec = totalRec + RoomTotalRec
                            totalExp = totalExp + RoomTotalExp
                            thStreamWriter.WriteLine(CsvField(TheDataView_PP(j)("PP_Name").ToString) & "," & CheckNegativeWithCurrence(RoomTotalRec).Replace(",", "") & "," & CheckNegativeWithCurrence(RoomTotalExp).Replace(",", ""))
                        Next
                    End If
                Next
                thStreamWriter.WriteLine("")
            End If
            ' Closing here flushes the file before the success message. The Finally block also
            ' closes the writer when an exception stops the export partway through.
            thStreamWriter.Close()
            MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Catch ex As Exception
            ' The tag HJ_10House_SCV identifies this writer in the error message, and whatever
            ' lines were already written remain in the file.
            MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_10House_SCV" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            If thStreamWriter IsNot Nothing Then thStreamWriter.Close()
        End Try
    End Sub

#End Region
End Class

' Closes an accounting period. After the user confirms, the Save handler copies per-period figures
' for houses, PP, Tax, tenants, people, accounts and the HW table into seven new tables named
' after a date-based period id. It then carries balances forward in the live T, P and A tables,
' deletes the settled receipts and the period's transfers, and moves the begin date in S to the
' period end. Every figure is read from the in-memory TheDataSet tables. Writes go through three
' shared connections: strConnP for NewPiror and the period tables, strConn for T, P, A and S, and
' strConnA for Tran and the receipt tables. The receipt ids collected early in strReport drive
' every later total and the final deletions, and the Load handler takes its default start date
' from the begin date that Save writes.
Imports System.Data.OleDb
Public Class Settlement
    ''' <summary>
    ''' Dispose closes and releases the form without touching any data; nothing is written before
    ''' the Save prompt is answered Yes.
    ''' </summary>
    Private Sub CancelBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Runs the whole close in one pass on the UI thread, stage by stage. Each stage reads
    ''' TheDataSet, writes through one of the shared connections, and some stages then call a Get
    ''' routine before the next stage starts, so the order of the stages matters.
    ''' </summary>
    Private Sub ButSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButSave.Click
        Dim Msgkey As Integer
        '<<<<<<<<<save --start ---00>>>>>>>>>>>
        Msgkey = MsgBox(My.Resources.MsgBoxGeneral.String51 + vbNewLine + vbNewLine + _
            My.Resources.MsgBoxGeneral.String89 + vbNewLine + _
            My.Resources.MsgBoxGeneral.String91, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message")
        ' Only a Yes answer proceeds; any other answer leaves every table as it was.
        If Msgkey = MsgBoxResult.Yes Then '01
            ' The Backup form's CancelBut stays disabled for the run. Both early-exit error paths
            ' turn it back on, while the path that reaches the end stops the application instead.
            Backup.CancelBut.Enabled = False
            Me.ProgressBar1.Visible = True
            ' DoEvents lets the progress bar repaint, because all the work below blocks the UI
            ' thread until it finishes.
            Application.DoEvents()

            Dim curdate As Date
            Dim enddate As Date


            ' curdate and enddate always hold the earlier and the later picker value. If the user
            ' picks the end before the start, the two are swapped, so the range filters below
            ' still work.
            If DTStart.Value <= DTEnd.Value Then
                curdate = DTStart.Value
                enddate = DTEnd.Value
            Else
                curdate = DTEnd.Value
                enddate = DTStart.Value
            End If
            ' The empty filter keeps every NP row, and sorting on PirorId is what lets Find look
            ' up an id below.
            Dim dv_NP As New DataView(TheDataSet.Tables("NP"))
            dv_NP.RowFilter = ""
            dv_NP.Sort = "PirorId"

            Dim Recordid As Integer = -1
            Dim dayOffset As Integer = 0
            Dim StrRecID As String = ""
            Do
                ' Tries the yyyyMMdd key for today, then tomorrow, and so on, until Find reports
                ' -1. If today's key and tomorrow's key already exist in NP, StrRecID ends as the
                ' key for the day after tomorrow. dayOffset is raised after the lookup, so
                ' StrRecID always holds the last key tried, which is the free one.
                StrRecID = Format(Now.AddDays(dayOffset), "yyyyMMdd")
                Recordid = dv_NP.Find(StrRecID)
                dayOffset = dayOffset + 1
            Loop Until Recordid = -1

            Try
                ' All three connections stay open for the whole close. The outer Finally closes
                ' them again on every exit, including the Exit Sub paths.
                strConnA.Open()
                strConn.Open()
                strConnP.Open()
                Dim Newcommand_NP As New OleDbCommand("INSERT INTO NewPiror(PirorId,PirorStartDate,PirorEndDate) VALUES(@PirorId,@PirorStartDate,@PirorEndDate)", strConnP)
                Newcommand_NP.Parameters.Add(New OleDbParameter("@PirorId", StrRecID))
                ' The stored start and end come straight from DTStart and DTEnd, not from the
                ' ordered curdate/enddate pair. The escaped slash in the format gives a literal
                ' '/' rather than the culture's date separator.
                Newcommand_NP.Parameters.Add(New OleDbParameter("@PirorStartDate", Format(DTStart.Value, "yyyy\/MM\/dd")))
                Newcommand_NP.Parameters.Add(New OleDbParameter("@PirorEndDate", Format(DTEnd.Value, "yyyy\/MM\/dd")))
                Try
                    ' If the insert fails, the error is shown, CancelBut is re-enabled and the
                    ' handler exits before any table is created.
                    Newcommand_NP.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 + "SM_BSC" + vbNewLine + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    Backup.CancelBut.Enabled = True
                    Exit Sub
                Finally
                    Newcommand_NP.Dispose()
                    ' GetNewPiror sits in the Finally block, so it runs both after a successful
                    ' insert and just before the error-path Exit Sub.
                    Call GetNewPiror()
                End Try

                Dim dv_H As New DataView(TheDataSet.Tables("H"))
                dv_H.Sort = "House_Order"
                Dim strPPTaxHow_Id As String = ""
                ' Builds the extra column list shared by the PP and Tax tables, with two Double
                ' columns per house in House_Order. For houses H1 and H2 it yields ",
                ' H1ReceivedAmount Double default 0, H1ExpendAmount Double default 0,
                ' H2ReceivedAmount Double default 0, H2ExpendAmount Double default 0". With no
                ' houses the string stays empty.
                If dv_H.Count > 0 Then
                    For i As Integer = 0 To dv_H.Count - 1
                        strPPTaxHow_Id = strPPTaxHow_Id + ", " + dv_H(i)("House_Id").ToString() + "ReceivedAmount Double default 0, " + dv_H(i)("House_Id").ToString() + "ExpendAmount Double default 0"
                    Next
                End If
                ' Every period table name is StrRecID followed by a suffix, so each close gets its
                ' own House, PP, Tax, T, P, A and How tables. The update statements further down
                ' must rebuild these names the same way.
                Dim Newcomm01 As New OleDbCommand("Create Table " + StrRecID + "House (House_Id char(30), House_Name char(50), House_Address char(255), MG_Name char(50), MG_CompanyName char(255))", strConnP)
                ' The leading comma in strPPTaxHow_Id is what joins the house columns onto the
                ' fixed PP_Name column.
                Dim Newcomm11 As New OleDbCommand("Create Table " + StrRecID + "PP (PP_Id char(30), PP_Name char(50)" + strPPTaxHow_Id + ")", strConnP)
                Dim Newcomm21 As New OleDbCommand("Create Table " + StrRecID + "Tax (Tax_Id char(30), Tax_Name char(50)" + strPPTaxHow_Id + ")", strConnP)
                Dim Newcomm31 As New OleDbCommand("Create Table " + StrRecID + "T (Ten_Name char(50), BeginAmount Double default 0, ReceivedAmount Double default 0, ExpendAmount Double default 0)", strConnP)
                Dim Newcomm41 As New OleDbCommand("Create Table " + StrRecID + "P (Peop_Name char(50), BeginAmount Double default 0, ReceivedAmount Double default 0, ExpendAmount Double default 0)", strConnP)
                Dim Newcomm51 As New OleDbCommand("Create Table " + StrRecID + "A (Acc_Name char(50), BeginAmount Double default 0, ReceivedAmount Double default 0, ExpendAmount Double default 0, TurnInAmount Double default 0, TurnOutAmount Double default 0)", strConnP)
                Dim Newcomm61 As New OleDbCommand("Create Table " + StrRecID + "How (How_Name char(50), ReceivedAmount Double default 0, ExpendAmount Double default 0)", strConnP)
                Try
                    ' Tables are created in order. If one fails, those created before it, and the
                    ' NewPiror row, stay in place when the handler exits.
                    Newcomm01.ExecuteNonQuery()
                    Newcomm11.ExecuteNonQuery()
                    Newcomm21.ExecuteNonQuery()
                    Newcomm31.ExecuteNonQuery()
                    Newcomm41.ExecuteNonQuery()
                    Newcomm51.ExecuteNonQuery()
                    Newcomm61.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 + "SM_BSC" + vbNewLine + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    Backup.CancelBut.Enabled = True
                    Exit Sub
                End Try
                Newcomm01.Dispose()
                Newcomm11.Dispose()
                Newcomm21.Dispose()
                Newcomm31.Dispose()
                Newcomm41.Dispose()
                Newcomm51.Dispose()
                Newcomm61.Dispose()

                ' OLE DB binds parameters by position, so the Add calls must stay in the same
                ' order as the placeholders in the SQL text.
                Dim Newcommand_House As New OleDbCommand("Insert into " + StrRecID + "House(House_Id,House_Name,House_Address,MG_Name,MG_CompanyName) values(@House_Id,@House_Name,@House_Address,@MG_Name,@MG_CompanyName)", strConnP)
                Newcommand_House.Parameters.Add("@House_Id", OleDbType.Char)
                Newcommand_House.Parameters.Add("@House_Name", OleDbType.Char)
                Newcommand_House.Parameters.Add("@House_Address", OleDbType.Char)
                Newcommand_House.Parameters.Add("@MG_Name", OleDbType.Char)
                Newcommand_House.Parameters.Add("@MG_CompanyName", OleDbType.Char)
                Dim dv_MG As New DataView(TheDataSet.Tables("MG"))
                dv_MG.Sort = "MG_Id"
                Dim dv_MGComp As New DataView(TheDataSet.Tables("MGComp"))
                ' MGComp rows are found by UBfield_01 using the house's MG_Id, and their
                ' UBfield_02 supplies the company name.
                dv_MGComp.Sort = "UBfield_01"
                Dim dv_MGRowIndex As Integer = -1
                Dim dv_MGCOMPRowIndex As Integer = -1
                If dv_H.Count > 0 Then
                    For i As Integer = 0 To dv_H.Count - 1
                        Newcommand_House.Parameters("@House_Id").Value = dv_H(i)("House_Id").ToString
                        Newcommand_House.Parameters("@House_Name").Value = dv_H(i)("House_Name").ToString
                        Newcommand_House.Parameters("@House_Address").Value = dv_H(i)("House_Address").ToString
                        ' Both lookups use the same MG_Id. Find returns -1 when no row matches.
                        dv_MGRowIndex = dv_MG.Find(dv_H(i)("MG_Id").ToString)
                        dv_MGCOMPRowIndex = dv_MGComp.Find(dv_H(i)("MG_Id").ToString)
                        ' A company name is written only when the manager row is also found.
                        ' Without a manager, both the name and the company are written as empty
                        ' strings.
                        If dv_MGRowIndex > -1 Then
                            Newcommand_House.Parameters("@MG_Name").Value = dv_MG(dv_MGRowIndex)("MG_Name").ToString
                            If dv_MGCOMPRowIndex > -1 Then
                                Newcommand_House.Parameters("@MG_CompanyName").Value = dv_MGComp(dv_MGCOMPRowIndex)("UBfield_02").ToString
                            Else
                                Newcommand_House.Parameters("@MG_CompanyName").Value = ""
                            End If
                        Else
                            Newcommand_House.Parameters("@MG_Name").Value = ""
                            Newcommand_House.Parameters("@MG_CompanyName").Value = ""
                        End If
                        Newcommand_House.ExecuteNonQuery()
                    Next
                End If
                dv_MG.Dispose()
                Newcommand_House.Dispose()

                ' The bar moves to 1 and 2 here, creeps up during the PP updates, and is then set
                ' to fixed steps from 93 to 100.
                Me.ProgressBar1.Value = 1
                Application.DoEvents()

                Dim dv_Rec As New DataView(TheDataSet.Tables("Rec"))
                Dim dv_RecD As New DataView(TheDataSet.Tables("RecD"))
                Dim dv_RecP As New DataView(TheDataSet.Tables("RecP"))

                Dim RecReceivedTotal As Decimal = 0
                Dim RecExpenTotal As Decimal = 0
                Dim NetProfitTotal As Decimal = 0
                ' Slot 0 is never filled. Every later loop starts at k = 1, and Length > 1 means
                ' at least one receipt was collected.
                Dim strReport(0) As String
                ' Only receipts with a zero balance are candidates for settlement.
                dv_Rec.RowFilter = "Rec_Balance=0"
                If dv_Rec.Count > 0 Then
                    For i As Integer = 0 To dv_Rec.Count - 1
                        dv_RecP.RowFilter = "Rec_Id='" + dv_Rec(i)("Rec_Id").ToString + "'"
                        ' With the payments sorted newest first, row 0 is the latest payment of
                        ' the receipt.
                        dv_RecP.Sort = "RP_Date DESC"
                        ' A receipt is settled only if its latest payment lies within the range.
                        ' The dates are compared as yyyy/MM/dd strings, which sort in date order.
                        ' A receipt paid once inside the range and again after enddate is skipped,
                        ' because only the later payment is tested.
                        If dv_RecP.Count > 0 AndAlso dv_RecP(0)("RP_Date").ToString >= Format(curdate, "yyyy\/MM\/dd") AndAlso dv_RecP(0)("RP_Date").ToString <= Format(enddate, "yyyy\/MM\/dd") Then
                            ' The array grows by one slot for each selected receipt, and the id
                            ' goes into the new last slot.
                            ReDim Preserve strReport(strReport.Length)
                            strReport(strReport.Length - 1) = dv_Rec(i)("Rec_Id").ToString
                        End If
                    Next
                End If
                Me.ProgressBar1.Value = 2
                Application.DoEvents()

                'for pp
                Dim dv_PP As New DataView(TheDataSet.Tables("PP"))
                If dv_PP.Count >= 0 Then
                    dv_PP.Sort = "PP_Sort"
                    ' Only PP_Id and PP_Name are inserted, in PP_Sort order. The per-house columns
                    ' keep their default 0 unless the update loop below writes them.
                    Dim Newcomm_PP As New OleDbCommand("Insert into " + StrRecID + "PP(PP_Id, PP_Name) values(@PP_Id, @PP_Name)", strConnP)
                    Newcomm_PP.Parameters.Add("@PP_Id", OleDbType.Char)
                    Newcomm_PP.Parameters.Add("@PP_Name", OleDbType.Char)

                    For i As Integer = 0 To dv_PP.Count - 1
                        Newcomm_PP.Parameters("@PP_Id").Value = dv_PP(i)("PP_Id").ToString()
                        Newcomm_PP.Parameters("@PP_Name").Value = dv_PP(i)("PP_Name").ToString()
                        Newcomm_PP.ExecuteNonQuery()
                    Next
                    Newcomm_PP.Dispose()
                End If

                ' Without houses or settled receipts, no update runs and every house column of the
                ' PP table stays 0.
                If dv_H.Count > 0 AndAlso strReport.Length > 1 Then
                    ' The text is left empty here because the column names differ per house; it is
                    ' set inside the loop, while the parameters are reused.
                    Dim updateH As New OleDbCommand("", strConnP)
                    updateH.Parameters.Add("@ReceivedAmount", OleDbType.Double)
                    updateH.Parameters.Add("@ExpendAmount", OleDbType.Double)
                    updateH.Parameters.Add("@PP_Id", OleDbType.Char)

                    For i As Integer = 0 To dv_H.Count - 1
                        If dv_PP.Count >= 0 Then
                            dv_PP.Sort = "PP_Sort"
                            For j As Integer = 0 To dv_PP.Count - 1
                                ' The totals are reset for each house and PP pair, so each cell of
                                ' the PP table gets its own sums.
                                RecReceivedTotal = 0
                                NetProfitTotal = 0
                                If strReport.Length > 1 Then
                                    For k As Integer = 1 To strReport.Length - 1
                                        ' A receipt counts for this house only if it passes the
                                        ' house condition built by MakeingHouseRoomString and
                                        ' carries the current report id.
                                        dv_Rec.RowFilter = "(" + ModuleFunction.MakeingHouseRoomString(dv_H(i)("House_Id").ToString, "House_Id") + ") and Rec_Id='" + strReport(k) + "'"
                                        If dv_Rec.Count > 0 Then
                                            ' Only the detail lines of this receipt for the
                                            ' current PP_Id are summed.
                                            dv_RecD.RowFilter = "Rec_Id='" + strReport(k) + "' and PP_Id='" + dv_PP(j)("PP_Id").ToString + "'"
                                            If dv_RecD.Count > 0 Then
                                                For p As Integer = 0 To dv_RecD.Count - 1
                                                    ' When the receipt's UBfield_01 is "1", the tax is
                                                    ' added to the line total; otherwise only RD_Total
                                                    ' counts. RD_RecOrExp picks the side: true adds to
                                                    ' the received sum, false subtracts from the expend
                                                    ' sum.
                                                    If dv_Rec(0)("UBfield_01").ToString = "1" Then
                                                        If dv_RecD(p)("RD_RecOrExp") Then
                                                            RecReceivedTotal = RecReceivedTotal + (CDec(dv_RecD(p)("RD_Total")) + CDec(dv_RecD(p)("RD_Tax")))
                                                        Else
                                                            ' Expenses are subtracted, so ExpendAmount is stored
                                                            ' as a negative sum for positive totals. A line with
                                                            ' total 100 and tax 5 on a flag-"1" receipt moves it
                                                            ' from 0 to -105.
                                                            NetProfitTotal = NetProfitTotal - (CDec(dv_RecD(p)("RD_Total")) + CDec(dv_RecD(p)("RD_Tax")))
                                                        End If
                                                    Else
                                                        If dv_RecD(p)("RD_RecOrExp") Then
                                                            RecReceivedTotal = RecReceivedTotal + CDec(dv_RecD(p)("RD_Total"))
                                                        Else
                                                            NetProfitTotal = NetProfitTotal - CDec(dv_RecD(p)("RD_Total"))
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Next
                                End If
                                ' The SET columns are named after the current house, matching the
                                ' columns added when the table was created. The three values fill
                                ' the placeholders by position: received, expend, then PP_Id.
                                updateH.CommandText = "Update " + StrRecID + "PP set " + dv_H(i)("House_Id").ToString + "ReceivedAmount=@ReceivedAmount, " + dv_H(i)("House_Id").ToString + "ExpendAmount=@ExpendAmount where PP_Id=@PP_Id"
                                updateH.Parameters("@ReceivedAmount").Value = RecReceivedTotal
                                updateH.Parameters("@ExpendAmount").Value = NetProfitTotal
                                updateH.Parameters("@PP_Id").Value = dv_PP(j)("PP_Id").ToString
                                updateH.ExecuteNonQuery()
                                ' The bar advances by one for each house and PP pair but is held
                                ' below 93, so large data sets do not overrun the next fixed step.
                                If ProgressBar1.Value < 93 Then
                                    ProgressBar1.Value += 1
                                    Application.DoEvents()
                                End If
                            Next
                        End If
                    Next
                    updateH.Dispose()
                End If
                dv_PP.Dispose()
                ' Forces the bar to 93 however many pairs were processed.
                ProgressBar1.Value = 93
                Application.DoEvents()

                'for Tax
                Dim dv_Tax As New DataView(TheDataSet.Tables("Tax"))
                If dv_Tax.Count >= 0 Then
                    ' Tax rows are inserted with id and name only. The per-house columns start at
                    ' 0.
                    Dim Newcomm_Tax As New OleDbCommand("Insert into " + StrRecID + "Tax(Tax_Id, Tax_Name) values(@Tax_Id, @Tax_Name)", strConnP)
                    Newcomm_Tax.Parameters.Add("@Tax_Id", OleDbType.Char)
                    Newcomm_Tax.Parameters.Add("@Tax_Name", OleDbType.Char)

                    For i As Integer = 0 To dv_Tax.Count - 1
                        Newcomm_Tax.Parameters("@Tax_Id").Value = dv_Tax(i)("Tax_Id").ToString()
                        Newcomm_Tax.Parameters("@Tax_Name").Value = dv_Tax(i)("Tax_Name").ToString()
                        Newcomm_Tax.ExecuteNonQuery()
                    Next
                    Newcomm_Tax.Dispose()
                End If
                ' This loop runs whenever houses exist. With no settled receipts, it writes 0 into
                ' every house column of every tax row.
                If dv_H.Count > 0 Then
                    Dim updatetax As New OleDbCommand("", strConnP)
                    updatetax.Parameters.Add("@ReceivedAmount", OleDbType.Double)
                    updatetax.Parameters.Add("@ExpendAmount", OleDbType.Double)
                    updatetax.Parameters.Add("@Tax_Id", OleDbType.Char)

                    For i As Integer = 0 To dv_H.Count - 1
                        If dv_Tax.Count >= 0 Then
                            For j As Integer = 0 To dv_Tax.Count - 1
                                RecReceivedTotal = 0
                                NetProfitTotal = 0
                                If strReport.Length > 1 Then
                                    For k As Integer = 1 To strReport.Length - 1
                                        dv_Rec.RowFilter = "(" + ModuleFunction.MakeingHouseRoomString(dv_H(i)("House_Id").ToString, "House_Id") + ") and Rec_Id='" + strReport(k) + "'"
                                        If dv_Rec.Count > 0 Then
                                            dv_RecD.RowFilter = "Rec_Id='" + strReport(k) + "' and Tax_Id='" + dv_Tax(j)("Tax_Id").ToString + "'"
                                            If dv_RecD.Count > 0 Then
                                                For p As Integer = 0 To dv_RecD.Count - 1
                                                    ' Only RD_Tax of detail lines carrying this Tax_Id
                                                    ' is counted, whatever the receipt's UBfield_01
                                                    ' flag. Expense tax is subtracted, as in the PP
                                                    ' loop.
                                                    If dv_RecD(p)("RD_RecOrExp") Then
                                                        RecReceivedTotal = RecReceivedTotal + CDec(dv_RecD(p)("RD_Tax"))
                                                    Else
                                                        NetProfitTotal = NetProfitTotal - CDec(dv_RecD(p)("RD_Tax"))
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Next
                                End If
                                ' Built the same way as the PP update: house-named columns and
                                ' positional values, with Tax_Id last.
                                updatetax.CommandText = "Update " + StrRecID + "Tax set " + dv_H(i)("House_Id").ToString + "ReceivedAmount=@ReceivedAmount, " + dv_H(i)("House_Id").ToString + "ExpendAmount=@ExpendAmount where Tax_Id=@Tax_Id"
                                updatetax.Parameters("@ReceivedAmount").Value = RecReceivedTotal
                                updatetax.Parameters("@ExpendAmount").Value = NetProfitTotal
                                updatetax.Parameters("@Tax_Id").Value = dv_Tax(j)("Tax_Id").ToString
                                updatetax.ExecuteNonQuery()
                            Next
                        End If
                    Next
                    updatetax.Dispose()
                End If
                dv_Tax.Dispose()
                ProgressBar1.Value = 94
                Application.DoEvents()

                'for Tenament
                Dim Newcommand_T As New OleDbCommand("Insert into " + StrRecID + "T(Ten_Name, BeginAmount, ReceivedAmount, ExpendAmount) values(@Ten_Name, @BeginAmount, @ReceivedAmount, @ExpendAmount)", strConnP)
                Newcommand_T.Parameters.Add("@Ten_Name", OleDbType.Char)
                Newcommand_T.Parameters.Add("@BeginAmount", OleDbType.Char)
                Newcommand_T.Parameters.Add("@ReceivedAmount", OleDbType.Char)
                Newcommand_T.Parameters.Add("@ExpendAmount", OleDbType.Char)
                Dim dv_T As New DataView(TheDataSet.Tables("T"))
                If dv_T.Count > 0 Then
                    For i As Integer = 0 To dv_T.Count - 1
                        NetProfitTotal = 0
                        RecReceivedTotal = 0
                        If strReport.Length > 1 Then
                            For k As Integer = 1 To strReport.Length - 1
                                ' A receipt belongs to a tenant when its Rec_From equals the
                                ' tenant's Ten_Id and it is one of the settled receipts.
                                dv_Rec.RowFilter = "Rec_From='" + dv_T(i)("Ten_Id").ToString + "' and Rec_Id='" + strReport(k) + "'"
                                If dv_Rec.Count > 0 Then
                                    ' Only detail lines with PP_Id 'PP_Account' feed tenant
                                    ' totals.
                                    dv_RecD.RowFilter = "Rec_Id='" + strReport(k) + "' and PP_Id='PP_Account'"
                                    If dv_RecD.Count > 0 Then
                                        For p As Integer = 0 To dv_RecD.Count - 1
                                            ' The sign of RD_Total picks the side, and negative
                                            ' totals are negated, so both sums come out
                                            ' non-negative. Totals of 200 and -50 give received
                                            ' 200 and expend 50, unlike the negative expend sums
                                            ' in the PP and Tax tables.
                                            If CDec(dv_RecD(p)("RD_Total")) >= 0 Then
                                                RecReceivedTotal += CDec(dv_RecD(p)("RD_Total"))
                                            Else
                                                NetProfitTotal -= CDec(dv_RecD(p)("RD_Total"))
                                            End If
                                        Next
                                    End If
                                End If
                            Next
                        End If
                        ' The period row stores Ten_Company as the name. BeginAmount is the begin
                        ' balance from before this close, because the carry-forward runs only
                        ' after this loop.
                        Newcommand_T.Parameters("@Ten_Name").Value = dv_T(i)("Ten_Company").ToString
                        Newcommand_T.Parameters("@BeginAmount").Value = CDec(dv_T(i)("Ten_BeginBalance"))
                        Newcommand_T.Parameters("@ReceivedAmount").Value = RecReceivedTotal
                        Newcommand_T.Parameters("@ExpendAmount").Value = NetProfitTotal
                        Newcommand_T.ExecuteNonQuery()

                    Next

                End If
                Newcommand_T.Dispose()
                '<<<<<<<<<<<<<<<<<<<<<update Ten table>>>>>>>>>>>>>>>>>>>
                Dim Newcommand_Tupdate As New OleDbCommand("Update T set Ten_BeginBalance=@Ten_BeginBalance, Ten_Balance=@Ten_Balance where Ten_Id=@Ten_Id", strConn)
                Newcommand_Tupdate.Parameters.Add("@Ten_BeginBalance", OleDbType.Double)
                Newcommand_Tupdate.Parameters.Add("@Ten_Balance", OleDbType.Double)
                Newcommand_Tupdate.Parameters.Add("@Ten_Id", OleDbType.Char)

                dv_T.RowFilter = ""
                If dv_T.Count > 0 Then
                    For i As Integer = 0 To dv_T.Count - 1
                        ' The values come from the in-memory T rows as loaded, not from the
                        ' database.
                        Newcommand_Tupdate.Parameters("@Ten_BeginBalance").Value = CDec(dv_T(i)("Ten_Balance").ToString)
                        Newcommand_Tupdate.Parameters("@Ten_Balance").Value = CDec(dv_T(i)("Ten_Balance").ToString)
                        Newcommand_Tupdate.Parameters("@Ten_Id").Value = dv_T(i)("Ten_Id").ToString
                        Newcommand_Tupdate.ExecuteNonQuery()
                    Next
                End If
                Newcommand_Tupdate.Dispose()
                ' GetTenant is called only after all tenant updates are written.
                Call GetTenant()

                dv_T.Dispose()
                ProgressBar1.Value = 95
                Application.DoEvents()

                'for Peop
                Dim Newcommand_P As New OleDbCommand("Insert into " + StrRecID + "P(Peop_Name, BeginAmount, ReceivedAmount, ExpendAmount) values(@Peop_Name, @BeginAmount, @ReceivedAmount, @ExpendAmount)", strConnP)
                Newcommand_P.Parameters.Add("@Peop_Name", OleDbType.Char)
                Newcommand_P.Parameters.Add("@BeginAmount", OleDbType.Char)
                Newcommand_P.Parameters.Add("@ReceivedAmount", OleDbType.Char)
                Newcommand_P.Parameters.Add("@ExpendAmount", OleDbType.Char)
                Dim dv_P As New DataView(TheDataSet.Tables("P"))
                dv_P.RowFilter = ""
                If dv_P.Count > 0 Then
                    dv_RecP.RowFilter = ""
                    dv_RecP.Sort = "Rec_Id"
                    Dim Rec02 As Integer = -1
                    For i As Integer = 0 To dv_P.Count - 1
                        NetProfitTotal = 0
                        RecReceivedTotal = 0
                        If strReport.Length > 1 Then
                            For k As Integer = 1 To strReport.Length - 1
                                ' The filter combines the person's id with one settled receipt id
                                ' at a time.
                                dv_Rec.RowFilter = "Rec_From='" + dv_P(i)("Peop_Id").ToString + "' and Rec_Id='" + strReport(k) + "'"
                                If dv_Rec.Count > 0 Then
                                    dv_RecD.RowFilter = "Rec_Id='" + strReport(k) + "' and PP_Id='PP_Account'"
                                    If dv_RecD.Count > 0 Then
                                        For p As Integer = 0 To dv_RecD.Count - 1
                                            If CDec(dv_RecD(p)("RD_Total")) >= 0 Then
                                                RecReceivedTotal += CDec(dv_RecD(p)("RD_Total"))
                                            Else
                                                NetProfitTotal -= CDec(dv_RecD(p)("RD_Total"))
                                            End If
                                        Next
                                    End If
                                End If
                            Next
                        End If
                        Newcommand_P.Parameters("@Peop_Name").Value = dv_P(i)("Peop_Name").ToString
                        ' BeginAmount is the pre-close begin balance; the carry-forward below
                        ' replaces it afterwards.
                        Newcommand_P.Parameters("@BeginAmount").Value = CDec(dv_P(i)("Peop_BeginBalance"))
                        Newcommand_P.Parameters("@ReceivedAmount").Value = RecReceivedTotal
                        Newcommand_P.Parameters("@ExpendAmount").Value = NetProfitTotal
                        Newcommand_P.ExecuteNonQuery()
                    Next
                End If
                Newcommand_P.Dispose()
                ProgressBar1.Value = 96
                Application.DoEvents()

                'update People information 
                Dim Newcommand_Pupdate As New OleDbCommand("Update P set Peop_BeginBalance=@Peop_BeginBalance, Peop_Balance=@Peop_Balance where Peop_Id=@Peop_Id", strConn)
                Newcommand_Pupdate.Parameters.Add("@Peop_BeginBalance", OleDbType.Double)
                Newcommand_Pupdate.Parameters.Add("@Peop_Balance", OleDbType.Double)
                Newcommand_Pupdate.Parameters.Add("@Peop_Id", OleDbType.Char)

                dv_P.RowFilter = ""
                If dv_P.Count > 0 Then
                    For i As Integer = 0 To dv_P.Count - 1
                        ' People carry forward as tenants do: the current balance becomes the new begin
                        ' balance, and Peop_Balance is written back unchanged.
                        Newcommand_Pupdate.Parameters("@Peop_BeginBalance").Value = CDec(dv_P(i)("Peop_Balance"))
                        Newcommand_Pupdate.Parameters("@Peop_Balance").Value = CDec(dv_P(i)("Peop_Balance"))
                        Newcommand_Pupdate.Parameters("@Peop_Id").Value = dv_P(i)("Peop_Id").ToString
                        Newcommand_Pupdate.ExecuteNonQuery()
                    Next

                End If
                Newcommand_Pupdate.Dispose()
                dv_P.Dispose()
                Call GetPeople()

                ProgressBar1.Value = 97
                Application.DoEvents()

                'for Acc2
                Dim OutAmount As Decimal = 0
                Dim IntAmount As Decimal = 0
                Dim InitialListAmount As Decimal

                ' Each account gets one period row, and its live balance is updated right after
                ' that row is inserted.
                Dim Newcommand_A As New OleDbCommand("Insert into " + StrRecID + "A(Acc_Name, BeginAmount, ReceivedAmount, ExpendAmount, TurnInAmount, TurnOutAmount) values(@Acc_Name, @BeginAmount, @ReceivedAmount, @ExpendAmount, @TurnInAmount, @TurnOutAmount)", strConnP)
                Newcommand_A.Parameters.Add("@Acc_Name", OleDbType.Char)
                Newcommand_A.Parameters.Add("@BeginAmount", OleDbType.Char)
                Newcommand_A.Parameters.Add("@ReceivedAmount", OleDbType.Char)
                Newcommand_A.Parameters.Add("@ExpendAmount", OleDbType.Char)
                Newcommand_A.Parameters.Add("@TurnInAmount", OleDbType.Char)
                Newcommand_A.Parameters.Add("@TurnOutAmount", OleDbType.Char)


                ' Only Acc_Balance changes in A; no begin balance is kept for accounts.
                Dim Newcommand_Aupdate As New OleDbCommand("Update A  set Acc_Balance=@Acc_Balance where Acc_Id=@Acc_Id", strConn)
                Newcommand_Aupdate.Parameters.Add("@Acc_Balance", OleDbType.Double)
                Newcommand_Aupdate.Parameters.Add("@Acc_Id", OleDbType.Char)

                Dim dv_Account As New DataView(TheDataSet.Tables("A"))
                Dim dv_Tran As New DataView(TheDataSet.Tables("Tran"))
                If dv_Account.Count > 0 Then
                    For i As Integer = 0 To dv_Account.Count - 1
                        ' The account's current balance serves as the period's begin amount.
                        InitialListAmount = CDec(dv_Account(i)("Acc_Balance"))
                        NetProfitTotal = 0
                        RecReceivedTotal = 0
                        If strReport.Length > 1 Then
                            For k As Integer = 1 To strReport.Length - 1
                                ' Payment rows of settled receipts made through this account.
                                ' RP_ReceExp is split by sign, and negatives are negated into the
                                ' expend sum.
                                dv_RecP.RowFilter = "Rec_Id='" + strReport(k) + "' and Acc_Id='" + dv_Account(i)("Acc_Id").ToString + "'"
                                If dv_RecP.Count > 0 Then
                                    For j As Integer = 0 To dv_RecP.Count - 1
                                        If CDec(dv_RecP(j)("RP_ReceExp")) >= 0 Then
                                            RecReceivedTotal += CDec(dv_RecP(j)("RP_ReceExp"))
                                        Else
                                            NetProfitTotal -= CDec(dv_RecP(j)("RP_ReceExp"))
                                        End If
                                    Next
                                End If
                            Next
                        End If
                        IntAmount = 0
                        ' Transfers are taken by date range alone, not by settled receipts.
                        ' IntAmount sums the transfers leaving this account (Tran_FromAccount),
                        ' with dates compared as yyyy/MM/dd strings.
                        dv_Tran.RowFilter = "(Tran_Date>='" + Format(curdate, "yyyy\/MM\/dd") + "' and Tran_Date<='" + Format(enddate, "yyyy\/MM\/dd") + "') and Tran_FromAccount='" + dv_Account(i)("Acc_Id").ToString() + "'"
                        If dv_Tran.Count > 0 Then
                            For k As Integer = 0 To dv_Tran.Count - 1
                                IntAmount = IntAmount + CDec(dv_Tran(k)("Tran_Amount"))
                            Next
                        End If
                        OutAmount = 0
                        ' OutAmount sums the transfers arriving at this account (Tran_ToAccount).
                        dv_Tran.RowFilter = "(Tran_Date>='" + Format(curdate, "yyyy\/MM\/dd") + "' and Tran_Date<='" + Format(enddate, "yyyy\/MM\/dd") + "') and Tran_ToAccount='" + dv_Account(i)("Acc_Id").ToString() + "'"
                        If dv_Tran.Count > 0 Then
                            For k As Integer = 0 To dv_Tran.Count - 1
                                OutAmount = OutAmount + CDec(dv_Tran(k)("Tran_Amount"))
                            Next
                        End If
                        Newcommand_A.Parameters("@Acc_Name").Value = dv_Account(i)("Acc_Name").ToString
                        Newcommand_A.Parameters("@BeginAmount").Value = InitialListAmount
                        Newcommand_A.Parameters("@ReceivedAmount").Value = RecReceivedTotal
                        Newcommand_A.Parameters("@ExpendAmount").Value = NetProfitTotal
                        ' TurnInAmount receives the incoming sum, held in OutAmount, and
                        ' TurnOutAmount receives the outgoing sum, held in IntAmount.
                        Newcommand_A.Parameters("@TurnInAmount").Value = OutAmount
                        Newcommand_A.Parameters("@TurnOutAmount").Value = IntAmount
                        Newcommand_A.ExecuteNonQuery()

                        ' New balance = begin + received - expend + incoming - outgoing. Begin
                        ' 1000, received 300, expend 50, incoming 200 and outgoing 100 give 1350.
                        Newcommand_Aupdate.Parameters("@Acc_Balance").Value = InitialListAmount + RecReceivedTotal - NetProfitTotal + OutAmount - IntAmount
                        Newcommand_Aupdate.Parameters("@Acc_Id").Value = dv_Account(i)("Acc_Id").ToString
                        Newcommand_Aupdate.ExecuteNonQuery()
                    Next
                End If
                dv_Account.Dispose()
                dv_Tran.Dispose()
                Newcommand_A.Dispose()
                Newcommand_Aupdate.Dispose()
                ' GetAccount runs after every account row is inserted and its balance updated.
                Call GetAccount()
                ProgressBar1.Value = 98
                Application.DoEvents()

                'for How
                Dim Newcommand_How As New OleDbCommand("Insert into " + StrRecID + "How(How_Name, ReceivedAmount, ExpendAmount) values(@How_Name, @ReceivedAmount, @ExpendAmount)", strConnP)
                Newcommand_How.Parameters.Add("@How_Name", OleDbType.Char)
                Newcommand_How.Parameters.Add("@ReceivedAmount", OleDbType.Char)
                Newcommand_How.Parameters.Add("@ExpendAmount", OleDbType.Char)
                ' Rows come from the HW table. Each row's How_Id is matched against the HW_Id of
                ' payment rows.
                Dim dv_How As New DataView(TheDataSet.Tables("HW"))
                dv_How.RowFilter = ""
                If dv_How.Count > 0 Then
                    For i As Integer = 0 To dv_How.Count - 1
                        NetProfitTotal = 0
                        RecReceivedTotal = 0
                        If strReport.Length > 1 Then
                            For k As Integer = 1 To strReport.Length - 1
                                ' Same sign split as the accounts: non-negative RP_ReceExp values
                                ' are received, and negative ones are negated into the expend sum.
                                dv_RecP.RowFilter = "Rec_Id='" + strReport(k) + "' and HW_Id='" + dv_How(i)("How_Id").ToString + "'"
                                If dv_RecP.Count > 0 Then
                                    For j As Integer = 0 To dv_RecP.Count - 1
                                        If CDec(dv_RecP(j)("RP_ReceExp")) >= 0 Then
                                            RecReceivedTotal += CDec(dv_RecP(j)("RP_ReceExp"))
                                        Else
                                            NetProfitTotal -= CDec(dv_RecP(j)("RP_ReceExp"))
                                        End If
                                    Next
                                End If
                            Next
                        End If
                        Newcommand_How.Parameters("@How_Name").Value = dv_How(i)("How_Name").ToString
                        Newcommand_How.Parameters("@ReceivedAmount").Value = RecReceivedTotal
                        Newcommand_How.Parameters("@ExpendAmount").Value = NetProfitTotal
                        Newcommand_How.ExecuteNonQuery()
                    Next
                End If
                Newcommand_How.Dispose()
                dv_How.Dispose()
                Call GetPaymentType()
                ProgressBar1.Value = 99
                Application.DoEvents()

                'Delete REC table.
                Dim command_Delete_Tran As New OleDbCommand("Delete From Tran where Tran_Date>='" + Format(curdate, "yyyy\/MM\/dd") + "' and Tran_Date<='" + Format(enddate, "yyyy\/MM\/dd") + "'", strConnA)
                ' The receipt, detail and payment deletes are run once for each settled receipt
                ' id.
                Dim Command_Delete_Rec As New OleDbCommand("Delete From Rec where Rec_Id=@Rec_Id", strConnA)
                Command_Delete_Rec.Parameters.Add("@Rec_Id", OleDbType.Char)
                Dim Command_Delete_RecD As New OleDbCommand("Delete From RecD where Rec_Id=@Rec_Id", strConnA)
                Command_Delete_RecD.Parameters.Add("@Rec_Id", OleDbType.Char)
                Dim Command_Delete_RecP As New OleDbCommand("Delete From RecP where Rec_Id=@Rec_Id", strConnA)
                Command_Delete_RecP.Parameters.Add("@Rec_Id", OleDbType.Char)

                Dim command_update_S As New OleDbCommand("Update S Set BeginDate=@BeginDate", strConn)
                ' Setting BeginDate to the period end means the next Load proposes the day after
                ' it as the new start.
                command_update_S.Parameters.Add(New OleDbParameter("@BeginDate", Format(enddate, "yyyy\/MM\/dd")))

                Try
                    ' Transfers go first, then each receipt with its details and payments, and the
                    ' begin date last. A failure stops the remaining statements in this block.
                    command_Delete_Tran.ExecuteNonQuery()
                    If strReport.Length > 1 Then
                        For k As Integer = 1 To strReport.Length - 1
                            Command_Delete_Rec.Parameters("@Rec_Id").Value = strReport(k)
                            Command_Delete_Rec.ExecuteNonQuery()
                            Command_Delete_RecD.Parameters("@Rec_Id").Value = strReport(k)
                            Command_Delete_RecD.ExecuteNonQuery()
                            Command_Delete_RecP.Parameters("@Rec_Id").Value = strReport(k)
                            Command_Delete_RecP.ExecuteNonQuery()
                        Next
                    End If
                    command_update_S.ExecuteNonQuery()
                Catch ex As Exception
                    ' The error is shown, but the code continues: the period tables and balance
                    ' updates already written stay, and the handler still reaches the completion
                    ' message.
                    MsgBox(My.Resources.MsgBoxGeneral.String31 + "SM_BSC_D" + vbNewLine + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    ' The Get calls in Finally run whether or not the deletions succeeded.
                    Call GetTransfer()
                    Call GetReceive()
                    Call GetReceiveDetail()
                    Call GetReceivePayment()
                    Call Getsystem()
                End Try


                ' The connections are closed here, and the outer Finally calls Close again;
                ' closing an already closed OleDbConnection raises no error.
                strConn.Close()
                strConnA.Close()
                strConnP.Close()
                dv_Rec.Dispose()
                dv_RecD.Dispose()
                dv_RecP.Dispose()
                dv_H.Dispose()
                PrograssBarMessage.Dispose()

                ProgressBar1.Value = 100
                Application.DoEvents()
                ' After this message the End statement stops the whole application, so the form is
                ' never shown again after a close.
                MsgBox(My.Resources.MsgBoxGeneral.String76, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                End
            Finally
                ' Whatever ends the close early, the three shared connections are closed again.
                strConn.Close()
                strConnA.Close()
                strConnP.Close()
            End Try
        End If '01
    End Sub
    ''' <summary>
    ''' The form caption is taken from the Yearly menu item. Row 0 of the S table must exist, since
    ''' both the date format and the begin date are read from it.
    ''' </summary>
    Private Sub Settlement_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = MDI_Main.FileMenu_Yearly.Text
        DTStart.CustomFormat = CStr(TheDataSet.Tables("S").Rows(0)("Dateformat"))
        DTEnd.CustomFormat = CStr(TheDataSet.Tables("S").Rows(0)("Dateformat"))
        ' With no begin date stored, for example before any close has run, the start picker shows
        ' today.
        If TheDataSet.Tables("S").Rows(0)("BeginDate").ToString = "" Then
            DTStart.Value = Today
        Else
            ' The start picker shows the day after the last settled period end; DTEnd always
            ' starts at today.
            DTStart.Value = TranslateDate(TheDataSet.Tables("S").Rows(0)("BeginDate").ToString).AddDays(1)
        End If
        DTEnd.Value = Today
    End Sub
    Private Sub HelpBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpBut.Click
        ' Help opens through ModuleFunction.DisplayMCTAweb.
        ModuleFunction.DisplayMCTAweb()
    End Sub
    ''' <summary>
    ''' Acts only when the screen runs above 96 DPI, the standard 100% scaling.
    ''' </summary>
    Private Sub Settlement_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        'this code work for dpi like 125% or 150% 
        If (e.Graphics.DpiX > 96) Then
            If Me.Font.Size >= 7.0F Then '显示字体大于7时才缩小显示
                ' Only direct children of the form get the smaller font. Label9 inside Panel1
                ' keeps its own. This runs on every paint and sets only a font that is missing.
                For Each ctl As Object In Me.Controls
                    ' ctl is typed Object, so its Font is reached by late binding at run time.
                    ' Each control gets a new 6.5-point font in the form's font family.
                    If ctl.Font.Size <> 6.5 Then ctl.Font = New Font(Me.Font.Name, 6.5F)
                Next
            End If
        End If
    End Sub
End Class

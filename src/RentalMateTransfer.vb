' Imports a RentalMate backup into this program's database. The backup is read through the Jet
' provider, and its Detail and History tables become one new house, one P row, one tenant and one
' rental record per Detail row, plus receipt rows built from each tenant's History rows. The user
' picks the file through ButChangePath, and ButGo does the whole transfer in one pass. It loads
' the source into a DataSet and generates ids that collide neither with rows already in the shared
' TheDataSet tables nor with ids issued earlier in the same run. It writes through the shared
' strConn and strConnA connections using parameterized commands that are built once and reused for
' every row. Once both source tables have loaded, a summary of rows read and written is shown and
' the application then terminates, even if writing failed part way.
Imports Microsoft.Office.Interop
Public Class RentalMateTransfer

    ''' <summary>
    ''' Uses the text of the MDI_Main help-menu item as the window title, so the caption always
    ''' matches that menu entry.
    ''' </summary>
    Private Sub RentalMateTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = MDI_Main.HelpMenu_RentalMateTransfer.Text
    End Sub

    ''' <summary>
    ''' Disposing the form closes it without opening or touching either database.
    ''' </summary>
    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Drives the whole import. Nothing is written unless the chosen file exists and both source
    ''' tables load. Once they have loaded, the Finally block always shows the summary and then ends
    ''' the application, so this form is the last thing the program does in that session.
    ''' </summary>
    Private Sub ButGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButGo.Click

        ' An empty path or a missing file falls to the Else branch at the bottom and only shows a
        ' warning.
        If TxtBackupPath.Text <> "" AndAlso System.IO.File.Exists(TxtBackupPath.Text) = True Then
            ' Uses the Jet 4.0 OLE DB provider, so the backup must be a Jet database file; the
            ' chosen path is placed into the connection string as it stands.
            Dim MDconn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TxtBackupPath.Text & ";")
            Dim MDds As New DataSet
            Dim MDda As OleDb.OleDbDataAdapter

            Try
                ' Both tables are read fully into memory. The same adapter variable is reused for
                ' the second query, so only the History adapter is still referenced when it is
                ' disposed later.
                MDda = New OleDb.OleDbDataAdapter("select * from Detail", MDconn)
                MDda.Fill(MDds, "RentalMateDetail")

                MDda = New OleDb.OleDbDataAdapter("select * from History", MDconn)
                MDda.Fill(MDds, "RentalMateHistory")
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String11 & ex.Message, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                MDconn.Dispose()
                MDds.Dispose()
                Exit Sub
            End Try

            ' These totals feed the final summary as rows read, independent of how many rows are
            ' actually written.
            Dim DetailData As New DataView(MDds.Tables("RentalMateDetail"))
            Dim DetailDataCount As Long = DetailData.Count

            Dim HistoryData As New DataView(MDds.Tables("RentalMateHistory"))
            Dim HistoryDataCount As Long = HistoryData.Count

            ' Counters of tenants and receipts actually inserted, reported next to the totals
            ' read.
            Dim Ten_Count As Long = 0
            Dim Receive_Count As Long = 0

            Try
                ' With no Detail rows nothing is inserted, not even the house, and the summary
                ' reports zero written.
                If DetailData.Count > 0 Then

                    ''House
                    Dim checkView As New DataView(TheDataSet.Tables("H"))
                    Dim HId As String = ""
                    Dim ifind As Long = 0
                    checkView.RowFilter = ""
                    checkView.Sort = "House_Id"
                    ' Tries "H" + month + day + counter until Find returns -1. With month 3 and
                    ' day 5 the candidates are "H351", "H352", and so on. Month and day are not
                    ' zero-padded, so month 1 day 11 and month 11 day 1 share the prefix "H111";
                    ' the Find check still keeps the ids distinct.
                    Do
                        ifind = ifind + 1
                        HId = "H" & Now.Month & Now.Day & ifind.ToString
                        ' The 30-character guard ends the search with an empty id, and the If
                        ' below then skips the rest of the import.
                        If HId.Length > 30 Then
                            MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                            HId = ""
                            Exit Do
                        End If
                        ' DataView.Find on the sorted key returns the row index, or -1 when no row
                        ' has that id.
                        Select Case checkView.Find(HId)
                            Case Is = -1
                                Exit Do
                        End Select
                    Loop

                    If HId <> "" Then
                        ' Both shared connections stay open for the whole import and are closed in
                        ' Finally, even when an insert throws.
                        strConn.Open()
                        strConnA.Open()
                        ' Every imported tenant and receipt is attached to this single new house.
                        ' The same generated value is used for both House_Id and House_UserId, and
                        ' MG_Id, like the other ten-zero ids below, is written as fixed text.
                        Dim Mycomm As New OleDb.OleDbCommand("INSERT INTO H ([House_Id],[House_UserId],[House_Name],[House_Order],[House_CloseYn],[MG_Id]) VALUES(@House_Id,@House_UserId,@House_Name,@House_Order,False,@MG_Id)", strConn)
                        Mycomm.Parameters.Add(New OleDb.OleDbParameter("@House_Id", HId))
                        Mycomm.Parameters.Add(New OleDb.OleDbParameter("@House_UserId", HId))
                        Mycomm.Parameters.Add(New OleDb.OleDbParameter("@House_Name", "RentalMate"))
                        Mycomm.Parameters.Add(New OleDb.OleDbParameter("@House_Order", 0))
                        Mycomm.Parameters.Add(New OleDb.OleDbParameter("@MG_Id", "0000000000"))
                        Mycomm.ExecuteNonQuery()

                        ''Other 
                        Dim Peop_Id As String
                        Dim TheProtection2 As New OleDb.OleDbCommand("Insert Into P(Peop_Id,Peop_Name,Peop_DeleteYN) values(@Peop_Id,@Peop_Name,False)", strConn)
                        TheProtection2.Parameters.Clear()
                        ' The P row's id is "L" + the house id, so house "H351" gives "LH351",
                        ' which cannot collide as long as the house id is new.
                        Peop_Id = "L" & HId
                        TheProtection2.Parameters.Add(New OleDb.OleDbParameter("@Peop_Id", Peop_Id))
                        TheProtection2.Parameters.Add(New OleDb.OleDbParameter("@Peop_Name", "RentalMate"))
                        TheProtection2.ExecuteNonQuery()

                        ''Tenant
                        Dim checkTenant As New DataView(TheDataSet.Tables("T"))
                        Dim Ten_Id As String = ""
                        checkTenant.RowFilter = ""
                        checkTenant.Sort = "Ten_Id"
                        Dim usedTenIds As New List(Of String)

                        ' OLE DB binds parameters by position, not by name, so each Add below must
                        ' follow the column order in the SQL. That is why the parameter named
                        ' "@TheId" still fills Ten_Id.
                        Dim AddTenantComm As New OleDb.OleDbCommand("INSERT INTO T([Ten_Id],[Ten_UserId],[Ten_Company],[Ten_Tel],[Ten_Mobile]) VALUES(@Ten_Id,@Ten_UserId,@Ten_Company,@Ten_Tel,@Ten_Mobile)", strConn)

                        AddTenantComm.Parameters.Add(New OleDb.OleDbParameter("@TheId", OleDb.OleDbType.Char))
                        AddTenantComm.Parameters.Add(New OleDb.OleDbParameter("@Ten_UserId", OleDb.OleDbType.Char))
                        AddTenantComm.Parameters.Add(New OleDb.OleDbParameter("@Ten_Company", OleDb.OleDbType.Char))
                        AddTenantComm.Parameters.Add(New OleDb.OleDbParameter("@Ten_Tel", OleDb.OleDbType.Char))
                        AddTenantComm.Parameters.Add(New OleDb.OleDbParameter("@Ten_Mobile", OleDb.OleDbType.Char))


                        ''History
                        Dim CheckHDRecord As New DataView(TheDataSet.Tables("HR"))
                        CheckHDRecord.RowFilter = ""
                        CheckHDRecord.Sort = "HR_Id"
                        Dim usedHRIds As New List(Of String)

                        Dim strTemp As String = ""
                        ' The rental-record, receipt, receipt-detail, receipt-payment and update
                        ' commands run on strConnA, while the house, P and tenant inserts go
                        ' through strConn.
                        Dim AddTRComm As New OleDb.OleDbCommand("INSERT INTO [HR](HR_Id,Ten_Id,House_Id,HR_Date,HR_StopDate,HR_Rental,HR_RentalUnit,HR_Payment,HR_CloseYn,HR_Memo,HW_Id,Acc_Id) VALUES(@HR_Id,@Ten_Id,@House_Id,@HR_Date,@HR_StopDate,@HR_Rental,@HR_RentalUnit,@HR_Payment,@HR_CloseYn,@HR_Memo,@HW_Id,@Acc_Id)", strConnA)
                        AddTRComm.Parameters.Add(New OleDb.OleDbParameter("@HR_Id", OleDb.OleDbType.Char))
                        AddTRComm.Parameters.Add(New OleDb.OleDbParameter("@Ten_Id", OleDb.OleDbType.Char))
                        AddTRComm.Parameters.Add(New OleDb.OleDbParameter("@House_Id", OleDb.OleDbType.Char))
                        AddTRComm.Parameters.Add(New OleDb.OleDbParameter("@HR_Date", OleDb.OleDbType.Char))
                        AddTRComm.Parameters.Add(New OleDb.OleDbParameter("@HR_StopDate", OleDb.OleDbType.Char))
                        AddTRComm.Parameters.Add(New OleDb.OleDbParameter("@HR_Rental", OleDb.OleDbType.Double))
                        AddTRComm.Parameters.Add(New OleDb.OleDbParameter("@HR_RentalUnit", OleDb.OleDbType.Integer))
                        AddTRComm.Parameters.Add(New OleDb.OleDbParameter("@HR_Payment", OleDb.OleDbType.Double))
                        AddTRComm.Parameters.Add(New OleDb.OleDbParameter("@HR_CloseYn", OleDb.OleDbType.Boolean))
                        AddTRComm.Parameters.Add(New OleDb.OleDbParameter("@HR_Memo", OleDb.OleDbType.Char))
                        AddTRComm.Parameters.Add(New OleDb.OleDbParameter("@HW_Id", OleDb.OleDbType.Char))
                        AddTRComm.Parameters.Add(New OleDb.OleDbParameter("@Acc_Id", OleDb.OleDbType.Char))

                        ''Receive Table
                        Dim CheckRecord As New DataView(TheDataSet.Tables("Rec"))
                        CheckRecord.Sort = "Rec_Id"
                        Dim RecId As String = ""
                        ' Rec_Balance and Rec_Tax are written as 0 for every imported receipt, and
                        ' Rec_From holds the new tenant id.
                        Dim AddReceiveComm As New OleDb.OleDbCommand("INSERT INTO [Rec](Rec_Id,Rec_Date,Rec_From,House_Id,Rec_Received,Rec_Expend,Rec_Truly,Rec_Balance,Rec_Memo,Rec_Tax,HR_Id) VALUES (@Rec_Id,@Rec_Date,@Rec_From,@House_Id,@Rec_Received,@Rec_Expend,@Rec_Truly,@Rec_Balance,@Rec_Memo,@Rec_Tax,@HR_Id)", strConnA)

                        AddReceiveComm.Parameters.Add(New OleDb.OleDbParameter("@Rec_Id", OleDb.OleDbType.Char))
                        AddReceiveComm.Parameters.Add(New OleDb.OleDbParameter("@Rec_Date", OleDb.OleDbType.Char))
                        AddReceiveComm.Parameters.Add(New OleDb.OleDbParameter("@Rec_From", OleDb.OleDbType.Char))
                        AddReceiveComm.Parameters.Add(New OleDb.OleDbParameter("@House_Id", OleDb.OleDbType.Char))
                        AddReceiveComm.Parameters.Add(New OleDb.OleDbParameter("@Rec_Received", OleDb.OleDbType.Double))
                        AddReceiveComm.Parameters.Add(New OleDb.OleDbParameter("@Rec_Expend", OleDb.OleDbType.Double))
                        AddReceiveComm.Parameters.Add(New OleDb.OleDbParameter("@Rec_Truly", OleDb.OleDbType.Double))
                        AddReceiveComm.Parameters.Add(New OleDb.OleDbParameter("@Rec_Balance", OleDb.OleDbType.Double))
                        AddReceiveComm.Parameters.Add(New OleDb.OleDbParameter("@Rec_Memo", OleDb.OleDbType.Char))
                        AddReceiveComm.Parameters.Add(New OleDb.OleDbParameter("@Rec_Tax", OleDb.OleDbType.Double))
                        AddReceiveComm.Parameters.Add(New OleDb.OleDbParameter("@HR_Id", OleDb.OleDbType.Char))

                        ''RecD
                        Dim AddReceiveDComm As New OleDb.OleDbCommand("INSERT INTO [RecD](Rec_Id,RD_Id,PP_Id,RD_Amount,RD_Tax,Tax_Id,RD_Total, RD_From,RD_To,RD_RecOrExp,RD_Memo) VALUES (@Rec_Id,@RD_Id,@PP_Id,@RD_Amount,@RD_Tax,@Tax_Id,@RD_Total, @RD_From,@RD_To,@RD_RecOrExp,@RD_Memo)", strConnA)

                        AddReceiveDComm.Parameters.Add(New OleDb.OleDbParameter("@Rec_Id", OleDb.OleDbType.Char))
                        AddReceiveDComm.Parameters.Add(New OleDb.OleDbParameter("@RD_Id", OleDb.OleDbType.Char))
                        AddReceiveDComm.Parameters.Add(New OleDb.OleDbParameter("@PP_Id", OleDb.OleDbType.Char))
                        AddReceiveDComm.Parameters.Add(New OleDb.OleDbParameter("@RD_Amount", OleDb.OleDbType.Double))
                        AddReceiveDComm.Parameters.Add(New OleDb.OleDbParameter("@RD_Tax", OleDb.OleDbType.Double))
                        AddReceiveDComm.Parameters.Add(New OleDb.OleDbParameter("@Tax_Id", OleDb.OleDbType.Char))
                        AddReceiveDComm.Parameters.Add(New OleDb.OleDbParameter("@RD_Total", OleDb.OleDbType.Double))
                        AddReceiveDComm.Parameters.Add(New OleDb.OleDbParameter("@RD_From", OleDb.OleDbType.Char))
                        AddReceiveDComm.Parameters.Add(New OleDb.OleDbParameter("@RD_To", OleDb.OleDbType.Char))
                        AddReceiveDComm.Parameters.Add(New OleDb.OleDbParameter("@RD_RecOrExp", OleDb.OleDbType.Boolean))
                        AddReceiveDComm.Parameters.Add(New OleDb.OleDbParameter("@RD_Memo", OleDb.OleDbType.Char))

                        ''RecP
                        Dim AddReceivePComm As New OleDb.OleDbCommand("INSERT INTO [RecP](Rec_Id,RP_Id,HW_Id,RP_ReceExp,Acc_Id,RP_Date) VALUES (@Rec_Id,@RP_Id,@HW_Id,@RP_ReceExp,@Acc_Id,@RP_Date)", strConnA)

                        AddReceivePComm.Parameters.Add(New OleDb.OleDbParameter("@Rec_Id", OleDb.OleDbType.Char))
                        AddReceivePComm.Parameters.Add(New OleDb.OleDbParameter("@RP_Id", OleDb.OleDbType.Char))
                        AddReceivePComm.Parameters.Add(New OleDb.OleDbParameter("@HW_Id", OleDb.OleDbType.Char))
                        AddReceivePComm.Parameters.Add(New OleDb.OleDbParameter("@RP_ReceExp", OleDb.OleDbType.Double))
                        AddReceivePComm.Parameters.Add(New OleDb.OleDbParameter("@Acc_Id", OleDb.OleDbType.Char))
                        AddReceivePComm.Parameters.Add(New OleDb.OleDbParameter("@RP_Date", OleDb.OleDbType.Char))

                        ''update Hr
                        Dim UpdateHR As New OleDb.OleDbCommand("Update HR Set HR_KeepBone=@HR_KeepBone,HR_LastPaymentDate=@HR_LastPaymentDate where HR_Id=@HR_Id", strConnA)
                        UpdateHR.Parameters.Add(New OleDb.OleDbParameter("@HR_KeepBone", OleDb.OleDbType.Double))
                        UpdateHR.Parameters.Add(New OleDb.OleDbParameter("@HR_LastPaymentDate", OleDb.OleDbType.Char))
                        UpdateHR.Parameters.Add(New OleDb.OleDbParameter("@HR_Id", OleDb.OleDbType.Char))

                        ' Per-tenant accumulators, reset before each tenant's history: BoneSum is
                        ' the running deposit balance and LastSum the last day covered by rent.
                        Dim BoneSum As Decimal = 0
                        Dim LastSum As Date
                        ' Each Detail row yields at most one tenant and one rental record.
                        For i As Integer = 0 To DetailData.Count - 1
                            ifind = 0
                            ' The preferred tenant id is "T" + the source tenant number, e.g.
                            ' tenant number 12 gives "T12".
                            Ten_Id = "T" & DetailData(i).Item("DTenantNo").ToString
                            ' If that id is over 30 characters, already in T, or already used in
                            ' this run, a dated fallback "T" + month + day + counter is searched
                            ' instead. If even that exceeds 30 characters the id becomes empty.
                            If Ten_Id.Length > 30 OrElse checkTenant.Find(Ten_Id) > -1 OrElse usedTenIds.Contains(Ten_Id) Then
                                Do
                                    ifind = ifind + 1
                                    Ten_Id = "T" & Now.Month & Now.Day & ifind.ToString
                                    If Ten_Id.Length > 30 Then
                                        Ten_Id = ""
                                        Exit Do
                                    End If
                                Loop Until checkTenant.Find(Ten_Id) = -1 AndAlso Not usedTenIds.Contains(Ten_Id)
                            End If


                            ' A row left without an id is skipped without a message and is not
                            ' counted in Ten_Count.
                            If Ten_Id <> "" Then

                                AddTenantComm.Parameters("@TheId").Value = Ten_Id
                                ' The source tenant number is kept as Ten_UserId even when the key
                                ' itself had to be replaced by a fallback id.
                                AddTenantComm.Parameters("@Ten_UserId").Value = DetailData(i).Item("DTenantNo").ToString
                                AddTenantComm.Parameters("@Ten_Company").Value = DetailData(i).Item("DName").ToString
                                AddTenantComm.Parameters("@Ten_Tel").Value = DetailData(i).Item("DTelephone1").ToString
                                AddTenantComm.Parameters("@Ten_Mobile").Value = DetailData(i).Item("DTelephone2").ToString
                                AddTenantComm.ExecuteNonQuery()
                                ' Recording the id immediately after the insert stops later Detail
                                ' rows from choosing it again.
                                usedTenIds.Add(Ten_Id)

                                Ten_Count = Ten_Count + 1
                                ifind = 0
                                ' The preferred rental-record id is "HR" + tenant id, e.g.
                                ' "HRT12". The fallback includes the year as well as month and
                                ' day, again capped at 30 characters.
                                strTemp = "HR" & Ten_Id
                                If strTemp.Length > 30 OrElse CheckHDRecord.Find(strTemp) > -1 OrElse usedHRIds.Contains(strTemp) Then
                                    Do
                                        ifind = ifind + 1
                                        strTemp = "HR" & Now.Year & Now.Month & Now.Day & ifind.ToString
                                        If strTemp.Length > 30 Then
                                            strTemp = ""
                                            Exit Do
                                        End If
                                    Loop Until CheckHDRecord.Find(strTemp) = -1 AndAlso Not usedHRIds.Contains(strTemp)
                                End If

                                If strTemp <> "" Then
                                    AddTRComm.Parameters("@HR_Id").Value = strTemp
                                    AddTRComm.Parameters("@Ten_Id").Value = Ten_Id
                                    AddTRComm.Parameters("@House_Id").Value = HId
                                    ' Dates are stored as text; the escaped slash makes the
                                    ' separator a literal "/" regardless of the current culture's
                                    ' date separator.
                                    AddTRComm.Parameters("@HR_Date").Value = Format(CDate(DetailData(i).Item("DStartDate")), "yyyy\/MM\/dd")
                                    ' When the leave date equals the start date, the stop date is
                                    ' written as an empty string instead of a date.
                                    If DetailData(i).Item("DLeftDate") = DetailData(i).Item("DStartDate") Then
                                        AddTRComm.Parameters("@HR_StopDate").Value = ""
                                    Else
                                        AddTRComm.Parameters("@HR_StopDate").Value = Format(CDate(DetailData(i).Item("DLeftDate")), "yyyy\/MM\/dd")
                                    End If

                                    ' Negative source amounts are stored as their absolute value.
                                    AddTRComm.Parameters("@HR_Rental").Value = Math.Abs(CDec(DetailData(i).Item("DRental")))
                                    ' Remaps the source base code 0→1, 1→2, 2→0. Any other value
                                    ' assigns nothing here, so the reused parameter keeps whatever
                                    ' the previous tenant's row set.
                                    Select Case CInt(DetailData(i).Item("DBase"))
                                        Case Is = 0
                                            AddTRComm.Parameters("@HR_RentalUnit").Value = 1
                                        Case Is = 1
                                            AddTRComm.Parameters("@HR_RentalUnit").Value = 2
                                        Case Is = 2
                                            AddTRComm.Parameters("@HR_RentalUnit").Value = 0
                                    End Select

                                    ' CInt rounds a fractional payment day to the nearest integer,
                                    ' with halves going to the even number.
                                    AddTRComm.Parameters("@HR_Payment").Value = CInt(DetailData(i).Item("DDay"))
                                    AddTRComm.Parameters("@HR_CloseYn").Value = CBool(DetailData(i).Item("DDiscontinue"))
                                    AddTRComm.Parameters("@HR_Memo").Value = DetailData(i).Item("DOthers").ToString

                                    ' HW_Id and Acc_Id receive the same fixed ten-zero text as the
                                    ' house's MG_Id.
                                    AddTRComm.Parameters("@HW_Id").Value = "0000000000"
                                    AddTRComm.Parameters("@Acc_Id").Value = "0000000000"

                                    AddTRComm.ExecuteNonQuery()
                                    usedHRIds.Add(strTemp)

                                    ' Date assigned Nothing is the Date default (year 1,
                                    ' midnight), and the checks below treat that value as "no rent
                                    ' period seen yet".
                                    BoneSum = 0
                                    LastSum = Nothing
                                    Dim TrueOutput As Decimal = 0

                                    ''Receive
                                    HistoryData.RowFilter = "DTenantNo='" & DetailData(i).Item("DTenantNo").ToString.Replace("'", "''") & "'"

                                    ' A tenant without history gets no receipts, and UpdateHR is
                                    ' not run for it, so HR_KeepBone and HR_LastPaymentDate are
                                    ' not set.
                                    If HistoryData.Count > 0 Then

                                        For j As Integer = 0 To HistoryData.Count - 1
                                            RecId = HistoryData(j).Item("HReceivedNo").ToString
                                            ' Receipt ids are taken straight from the source
                                            ' HReceivedNo, and the Rec, RecD and RecP inserts for
                                            ' this row all depend on the id being absent from
                                            ' TheDataSet.
                                            If CheckRecord.Find(RecId) = -1 Then
                                                AddReceiveComm.Parameters("@Rec_Id").Value = RecId
                                                AddReceiveComm.Parameters("@Rec_Date").Value = Format(CDate(HistoryData(j).Item("HPaymentDate")), "yyyy\/MM\/dd")
                                                AddReceiveComm.Parameters("@Rec_From").Value = Ten_Id
                                                AddReceiveComm.Parameters("@House_Id").Value = HId
                                                AddReceiveComm.Parameters("@Rec_Received").Value = Math.Abs(CDec(HistoryData(j).Item("HReceive")))
                                                AddReceiveComm.Parameters("@Rec_Expend").Value = Math.Abs(CDec(HistoryData(j).Item("HPay")))
                                                ' The net amount is |received| − |paid|: receiving
                                                ' 500 and paying 200 gives 300, while receiving 0
                                                ' and paying 200 gives −200.
                                                TrueOutput = Math.Abs(CDec(HistoryData(j).Item("HReceive"))) - Math.Abs(CDec(HistoryData(j).Item("HPay")))

                                                AddReceiveComm.Parameters("@Rec_Truly").Value = TrueOutput

                                                AddReceiveComm.Parameters("@Rec_Balance").Value = 0
                                                AddReceiveComm.Parameters("@Rec_Memo").Value = HistoryData(j).Item("HNotes").ToString
                                                AddReceiveComm.Parameters("@Rec_Tax").Value = 0
                                                AddReceiveComm.Parameters("@HR_Id").Value = strTemp

                                                AddReceiveComm.ExecuteNonQuery()

                                                AddReceiveDComm.Parameters("@Rec_Id").Value = RecId
                                                AddReceiveDComm.Parameters("@RD_Id").Value = 0

                                                ' HPurpose 0–2 set RD_RecOrExp True and 3–5 set it
                                                ' False. Within each group the codes map to rent,
                                                ' deposit and other in that order. Only rent rows
                                                ' get a period and memo; the others store empty
                                                ' strings. A value outside 0–5 leaves the previous
                                                ' row's settings on the reused parameters.
                                                Select Case CInt(HistoryData(j).Item("HPurpose"))
                                                    Case 0
                                                        AddReceiveDComm.Parameters("@PP_Id").Value = "PP_Rental"  ''租金(出款)
                                                        AddReceiveDComm.Parameters("@RD_RecOrExp").Value = True
                                                        AddReceiveDComm.Parameters("@RD_From").Value = Format(CDate(HistoryData(j).Item("HFromDate")), "yyyy\/MM\/dd")
                                                        AddReceiveDComm.Parameters("@RD_To").Value = Format(CDate(HistoryData(j).Item("HToDate")), "yyyy\/MM\/dd")
                                                        ' The memo joins a label from the Add_Received form
                                                        ' with the period, formatted by the Dateformat
                                                        ' setting in the first row of the S table.
                                                        AddReceiveDComm.Parameters("@RD_Memo").Value = Add_Received.LblPirorTitle.Text & " " & Format(CDate(HistoryData(j).Item("HFromDate")), TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString) & " ~ " & Format(CDate(HistoryData(j).Item("HToDate")), TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)

                                                        ' For purpose 0, LastSum ends up as the latest
                                                        ' HToDate among this tenant's rows.
                                                        If LastSum = Nothing Then
                                                            LastSum = CDate(HistoryData(j).Item("HToDate"))
                                                        ElseIf CDate(HistoryData(j).Item("HToDate")) > LastSum Then
                                                            LastSum = CDate(HistoryData(j).Item("HToDate"))
                                                        End If
                                                    Case 1
                                                        AddReceiveDComm.Parameters("@PP_Id").Value = "PP_Bone"  ''押金(出款)
                                                        AddReceiveDComm.Parameters("@RD_RecOrExp").Value = True
                                                        AddReceiveDComm.Parameters("@RD_From").Value = ""
                                                        AddReceiveDComm.Parameters("@RD_To").Value = ""
                                                        AddReceiveDComm.Parameters("@RD_Memo").Value = ""
                                                        ' Purpose 1 adds the received amount to the deposit
                                                        ' balance and purpose 4 subtracts the paid amount.
                                                        ' Receiving 1000 and later paying out 400 therefore
                                                        ' leaves 600.
                                                        BoneSum = BoneSum + Math.Abs(CDec(HistoryData(j).Item("HReceive")))
                                                    Case 2
                                                        AddReceiveDComm.Parameters("@PP_Id").Value = "PP_Others"  ''雜項(出款)
                                                        AddReceiveDComm.Parameters("@RD_RecOrExp").Value = True
                                                        AddReceiveDComm.Parameters("@RD_From").Value = ""
                                                        AddReceiveDComm.Parameters("@RD_To").Value = ""
                                                        AddReceiveDComm.Parameters("@RD_Memo").Value = ""
                                                    Case 3
                                                        AddReceiveDComm.Parameters("@PP_Id").Value = "PP_Rental"  ''租金 單位(進款)
                                                        AddReceiveDComm.Parameters("@RD_RecOrExp").Value = False
                                                        AddReceiveDComm.Parameters("@RD_From").Value = Format(CDate(HistoryData(j).Item("HFromDate")), "yyyy\/MM\/dd")
                                                        AddReceiveDComm.Parameters("@RD_To").Value = Format(CDate(HistoryData(j).Item("HToDate")), "yyyy\/MM\/dd")
                                                        AddReceiveDComm.Parameters("@RD_Memo").Value = Add_Received.LblPirorTitle.Text & " " & Format(CDate(HistoryData(j).Item("HFromDate")), TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString) & " ~ " & Format(CDate(HistoryData(j).Item("HToDate")), TheDataSet.Tables("S").Rows(0).Item("Dateformat").ToString)

                                                        ' For purpose 3, LastSum moves back to the day
                                                        ' before HFromDate whenever that is earlier than its
                                                        ' current value. A period starting on the 10th with
                                                        ' no earlier value gives the 9th.
                                                        If LastSum = Nothing Then
                                                            LastSum = CDate(HistoryData(j).Item("HFromDate")).AddDays(-1)
                                                        ElseIf LastSum > CDate(HistoryData(j).Item("HFromDate")) Then
                                                            LastSum = CDate(HistoryData(j).Item("HFromDate")).AddDays(-1)
                                                        End If
                                                    Case 4
                                                        AddReceiveDComm.Parameters("@PP_Id").Value = "PP_Bone"  ''押金(進款)
                                                        AddReceiveDComm.Parameters("@RD_RecOrExp").Value = False
                                                        AddReceiveDComm.Parameters("@RD_From").Value = ""
                                                        AddReceiveDComm.Parameters("@RD_To").Value = ""
                                                        AddReceiveDComm.Parameters("@RD_Memo").Value = ""
                                                        BoneSum = BoneSum - Math.Abs(CDec(HistoryData(j).Item("HPay")))
                                                    Case 5
                                                        AddReceiveDComm.Parameters("@PP_Id").Value = "PP_Others"  ''雜項(進款)
                                                        AddReceiveDComm.Parameters("@RD_RecOrExp").Value = False
                                                        AddReceiveDComm.Parameters("@RD_From").Value = ""
                                                        AddReceiveDComm.Parameters("@RD_To").Value = ""
                                                        AddReceiveDComm.Parameters("@RD_Memo").Value = ""
                                                End Select

                                                ' Amount and total hold the absolute net value while
                                                ' RecP keeps the sign, so a −200 net is stored as
                                                ' 200 here and as −200 in RP_ReceExp.
                                                AddReceiveDComm.Parameters("@RD_Amount").Value = Math.Abs(TrueOutput)
                                                AddReceiveDComm.Parameters("@RD_Tax").Value = 0
                                                AddReceiveDComm.Parameters("@Tax_Id").Value = "0"
                                                AddReceiveDComm.Parameters("@RD_Total").Value = Math.Abs(TrueOutput)

                                                AddReceiveDComm.ExecuteNonQuery()

                                                AddReceivePComm.Parameters("@Rec_Id").Value = RecId
                                                AddReceivePComm.Parameters("@RP_Id").Value = "0"
                                                AddReceivePComm.Parameters("@HW_Id").Value = "0000000000"
                                                AddReceivePComm.Parameters("@RP_ReceExp").Value = TrueOutput
                                                AddReceivePComm.Parameters("@Acc_Id").Value = "0000000000"
                                                AddReceivePComm.Parameters("@RP_Date").Value = Format(CDate(HistoryData(j).Item("HPaymentDate")), "yyyy\/MM\/dd")

                                                AddReceivePComm.ExecuteNonQuery()
                                                ' Counts only receipts that were actually written,
                                                ' for the summary.
                                                Receive_Count = Receive_Count + 1
                                            End If
                                        Next
                                        ' The deposit balance can be negative if more deposit was
                                        ' paid out than received in the imported rows.
                                        UpdateHR.Parameters("@HR_KeepBone").Value = BoneSum

                                        ' With no rent row seen, the paid-up date is an empty
                                        ' string. Otherwise it is the day after LastSum, so a rent
                                        ' period ending on the 31st of a month gives the 1st of
                                        ' the next.
                                        If LastSum = Nothing Then
                                            UpdateHR.Parameters("@HR_LastPaymentDate").Value = ""
                                        Else
                                            Dim tmpDate As Date = LastSum.AddDays(1)
                                            UpdateHR.Parameters("@HR_LastPaymentDate").Value = Format(tmpDate, "yyyy\/MM\/dd")
                                        End If
                                        UpdateHR.Parameters("@HR_Id").Value = strTemp
                                        UpdateHR.ExecuteNonQuery()
                                    End If
                                End If
                            End If
                        Next
                        ' Commands and views are released only on the normal path; after an
                        ' exception they are left for garbage collection.
                        Mycomm.Dispose()
                        AddTenantComm.Dispose()
                        AddTRComm.Dispose()
                        checkTenant.Dispose()
                        CheckHDRecord.Dispose()

                        AddReceiveComm.Dispose()
                        CheckRecord.Dispose()
                        AddReceiveDComm.Dispose()
                        AddReceivePComm.Dispose()
                        UpdateHR.Dispose()
                    End If
                    checkView.Dispose()
                End If
                ' The source connection and dataset are released here only when no write failed.
                MDconn.Dispose()
                MDda.Dispose()
                MDds.Dispose()
            Catch ex As Exception
                ' Any failure while writing shows the error and continues into Finally. Rows
                ' already inserted remain, because these commands run without a transaction.
                MsgBox(My.Resources.MsgBoxGeneral.String11 & ex.Message, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
            Finally
                ' Runs on success and failure alike, closing both shared connections before the
                ' summary is shown.
                strConn.Close()
                strConnA.Close()

                ' The summary pairs Detail and History rows read with tenants and receipts
                ' inserted, labelled with texts taken from MDI_Main's tab and menu.
                Dim MsgBoxString As String = My.Resources.MsgBoxGeneral.String113 & "" & MDI_Main.TabTenant.Text & ": " & CStr(DetailDataCount) & vbCrLf & My.Resources.MsgBoxGeneral.String113 & MDI_Main.AddMenu_Receive.Text & ": " & CStr(HistoryDataCount) & vbCrLf & My.Resources.MsgBoxGeneral.String114 & MDI_Main.TabTenant.Text & ": " & CStr(Ten_Count) & vbCrLf
                MsgBoxString &= My.Resources.MsgBoxGeneral.String114 & MDI_Main.AddMenu_Receive.Text & ": " & CStr(Receive_Count) & vbCrLf & My.Resources.MsgBoxGeneral.String112 & My.Resources.MsgBoxGeneral.String83

                ' After this message is dismissed, the End statement that follows terminates the
                ' whole application, so no later code in the program runs.
                MsgBox(MsgBoxString, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                End
            End Try
        Else
            ' A missing or empty path only warns, leaving the form open so another file can be
            ' chosen.
            MsgBox(My.Resources.MsgBoxGeneral.String43, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            Exit Sub
        End If

    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        ' Help is handled entirely by DisplayMCTAweb.
        DisplayMCTAweb()
    End Sub

    ''' <summary>
    ''' On displays above 96 DPI, when the form font is at least 7 pt, each direct child control is
    ''' given a 6.5 pt font in the form's font family. The size check avoids creating new Font
    ''' objects on every repaint, and only Me.Controls is iterated, not controls nested inside
    ''' containers.
    ''' </summary>
    Private Sub Backup_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size >= 7 Then
                For Each c In Me.Controls
                    If c.Font.Size <> 6.5 Then c.Font = New Font(Me.Font.Name, 6.5)
                Next
            End If
        End If
    End Sub

    Private Sub ButChangePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButChangePath.Click
        ' Only an OK result replaces the path, so cancelling the dialog keeps the previous text.
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            TxtBackupPath.Text = OpenFileDialog1.FileName
        End If
    End Sub

End Class

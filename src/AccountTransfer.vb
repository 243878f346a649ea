' Edits one money transfer between two accounts, either a new row or an existing one found by its
' id. Loading picks a blank form or one filled from the cached "Tran" table. Both paths rebuild
' the two account lists and the parallel arrays of ids and balances. Any change to either list or
' to the amount recomputes a preview of both balances. Saving checks the id, writes through an
' OleDb insert or update on the shared connection, then resets the form for a new entry or closes
' it.
Imports System.Data.OleDb
Imports System.IO

Public Class AccountTransfer
    Public UpdateId As String = ""  'Verify if it is a update or insert
    ''' <summary>
    ''' Account and Amount are indexed by item position in both combo boxes, which are filled in the
    ''' same order, so Account(i) is the id and Amount(i) the current balance of the account shown
    ''' at item i.
    ''' </summary>
    Dim Account() As String
    Dim Amount() As Decimal
    ''' <summary>
    ''' Holds the last id read from the settings file, or a date-based default; SeprateStr turns it
    ''' into the id offered for a new transfer.
    ''' </summary>
    Dim IdStr As String = ""

    Private Sub AccountTransfer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = MDI_Main.AddMenu_Transfer.Text
        ' The date format comes from the first row of table "S", so that table must have at least
        ' one row.
        DateTimePicker1.CustomFormat = TheDataSet.Tables("S").Rows(0).Item("Dateformat")
        ' Determine New or Update 
        If UpdateId = "" Then
            CleanDataRow()
        Else
            FillInDataRow()
        End If

    End Sub

    Private Sub CleanDataRow()
        Try
            ' Index 1 is the second line of the file; a missing file or one with fewer than two
            ' lines throws and falls through to the default id.
            Dim AllStartData() As String = System.IO.File.ReadAllLines(Application.StartupPath & "\AN.mta")
            IdStr = AllStartData(1)
        Catch ex As Exception
            ' Year, month and day are joined without padding, so months and days below 10 add a
            ' single digit.
            IdStr = "AT" & Now.Year & Now.Month & Now.Day & "_01"
        End Try

        TxtId.Enabled = True
        TxtId.Text = SeprateStr(IdStr, "Tran")
        DateTimePicker1.Value = Today
        ' Empty ids match no account, so both lists fall back to index 0.
        PutInCombaccount("", "")

        ' Tag holds the parsed numeric amount, and Text only displays it.
        TxtAmount.Tag = Decimal.Zero
        TxtAmount.Text = FormatNumber(TxtAmount.Tag, DecimalsInt)
        TxtMemo.Text = ""
        ButDeleteMe.Enabled = False
    End Sub

    Private Sub FillInDataRow()
        Dim Dv As New DataView(TheDataSet.Tables("Tran"))
        ' Single quotes are doubled so that an id containing one stays inside the filter literal.
        Dv.RowFilter = "Tran_Id='" & UpdateId.Replace("'", "''") & "'"
        If Dv.Count > 0 Then
            TxtId.Text = UpdateId
            DateTimePicker1.Value = TranslateDate(Dv(0)("Tran_Date").ToString)
            PutInCombaccount(Dv(0)("Tran_FromAccount").ToString, Dv(0)("Tran_ToAccount").ToString)
            PutInCombaccount(Dv(0)("Tran_FromAccount").ToString, Dv(0)("Tran_ToAccount").ToString)
            ' The balances built by CountAccountBalance already include this stored transfer, so
            ' it is backed out here: the source gets the amount back and the destination loses it.
            ' CountBalance then applies the possibly edited amount again. Example: a source at 400
            ' after a stored transfer of 100 is backed out to 500, and a preview with 100 shows
            ' 400 again instead of 300.
            Amount(CombAccountFrom.SelectedIndex) += CDec(Dv(0)("Tran_Amount"))
            Amount(CombAccountTo.SelectedIndex) -= CDec(Dv(0)("Tran_Amount"))
            TxtAmount.Tag = Rounding45(Dv(0)("Tran_Amount"))
            ' Setting Text fires TxtAmount_TextChanged, which parses the amount into Tag again and
            ' calls CountBalance with the adjusted Amount values.
            TxtAmount.Text = FormatNumber(TxtAmount.Tag, DecimalsInt)
            TxtMemo.Text = Dv(0)("Tran_Memo").ToString
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Dv.Dispose()
            Me.Dispose()
        End If
        Dv.Dispose()
        ButDeleteMe.Enabled = True
    End Sub

    Private Sub PutInCombaccount(ByVal SelectIdFrom As String, ByVal SelectIdTo As String)
        CombAccountFrom.Items.Clear()
        CombAccountTo.Items.Clear()
        Dim SelectIndexFrom As Integer = 0
        Dim SelectIndexTo As Integer = 0

        Dim Dv As New DataView(TheDataSet.Tables("A"))
        Dv.Sort = "Acc_Sort"
        ' ReDim takes an upper bound, so each array gets one slot more than there are accounts;
        ' the last slot is never filled here.
        ReDim Account(Dv.Count)
        ReDim Amount(Dv.Count)
        If Dv.Count > 0 Then
            For CountNum = 0 To Dv.Count - 1
                CombAccountFrom.Items.Add(Dv(CountNum)("Acc_Name").ToString)
                CombAccountTo.Items.Add(Dv(CountNum)("Acc_Name").ToString)

                If SelectIdFrom = Dv(CountNum)("Acc_Id").ToString Then
                    SelectIndexFrom = CountNum
                End If

                If SelectIdTo = Dv(CountNum)("Acc_Id").ToString Then
                    SelectIndexTo = CountNum
                End If
                Account(CountNum) = Dv(CountNum)("Acc_Id").ToString
                ' The balance is the opening Acc_Balance plus the receipts and transfers that
                ' CountAccountBalance sums for the account.
                Amount(CountNum) = CDec(Dv(CountNum)("Acc_Balance")) + CountAccountBalance(Dv(CountNum)("Acc_Id"))
            Next
            ' Setting SelectedIndex fires CountBalance. While the To list is still at -1 after
            ' Clear, the guard skips it, so the preview is computed once both lists are set.
            CombAccountFrom.SelectedIndex = SelectIndexFrom
            CombAccountTo.SelectedIndex = SelectIndexTo
        End If
        Dv.Dispose()
    End Sub

    ''' <summary>
    ''' Adds every RP_ReceExp row for the account, plus transfers into it, minus transfers out of
    ''' it. Example: receipts 100 and -30, one transfer in of 50 and one out of 20 give 100.
    ''' </summary>
    Private Function CountAccountBalance(ByVal AccId As String) As Decimal
        CountAccountBalance = Decimal.Zero
        Dim DvRecp As New DataView(TheDataSet.Tables("RecP"))
        DvRecp.RowFilter = "Acc_Id='" & AccId.Replace("'", "''") & "'"
        If DvRecp.Count > 0 Then
            For CountNum = 0 To DvRecp.Count - 1
                CountAccountBalance += CDec(DvRecp(CountNum)("RP_ReceExp"))
            Next
        End If
        DvRecp.Dispose()

        Dim DvTran As New DataView(TheDataSet.Tables("Tran"))
        DvTran.RowFilter = "Tran_ToAccount='" & AccId.Replace("'", "''") & "'"
        If DvTran.Count > 0 Then
            For CountNum = 0 To DvTran.Count - 1
                CountAccountBalance += CDec(DvTran(CountNum)("Tran_Amount"))
            Next
        End If

        DvTran.RowFilter = "Tran_FromAccount='" & AccId.Replace("'", "''") & "'"
        If DvTran.Count > 0 Then
            For CountNum = 0 To DvTran.Count - 1
                CountAccountBalance -= CDec(DvTran(CountNum)("Tran_Amount"))
            Next
        End If

        DvTran.Dispose()
    End Function

    Private Sub SaveBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        SaveMe()
    End Sub

    Private Sub SaveMe()
        'Verify if it is a update or insert
        If UpdateId = "" Then
            If AddnewTransfer() = True Then
                MsgBox(My.Resources.MsgBoxGeneral.String33, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                MDI_Main.CheckforReload()
                CleanDataRow()
            End If
        Else
            If UpdateTransfer() = True Then
                MDI_Main.CheckforReload()
                Me.Dispose()
            End If
        End If
    End Sub

    Private Function AddnewTransfer() As Boolean
        Dim CheckingMeg As String = ""
        'prepare Id
        If TxtId.Text.Trim = "" Then
            CheckingMeg &= My.Resources.MsgBoxGeneral.String5 & vbCrLf & vbCrLf
        Else
            Dim Dv As New DataView(TheDataSet.Tables("Tran"))
            Dv.RowFilter = "Tran_Id='" & TxtId.Text.Replace("'", "''") & "'"
            If Dv.Count > 0 Then
                CheckingMeg &= My.Resources.MsgBoxGeneral.String64 & vbCrLf & vbCrLf
            End If
            Dv.Dispose()
        End If

        If CheckingMeg <> "" Then
            MsgBox(CheckingMeg, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            Return False
        End If

        ' OleDb binds parameters by position and ignores their names, so the Parameters.Add calls
        ' must follow the order of the placeholders in the SQL.
        Dim cmdA As New OleDb.OleDbCommand("Insert into [Tran](Tran_Id, Tran_Date, Tran_FromAccount, Tran_ToAccount, Tran_Memo, Tran_Amount) values(@tran_Id, @tran_Date, @Tran_FromAccount, @Tran_ToAccount, @Tran_Memo, @Tran_Amount)", strConnA)
        cmdA.Parameters.Add(New OleDbParameter("@Tran_Id", TxtId.Text))
        ' The backslash makes "/" a literal slash, so the stored text is yyyy/MM/dd whatever the
        ' culture's date separator is.
        cmdA.Parameters.Add(New OleDbParameter("@Tran_Date", Format(DateTimePicker1.Value, "yyyy\/MM\/dd")))
        cmdA.Parameters.Add(New OleDbParameter("@Tran_FromAccount", CType(Account(CombAccountFrom.SelectedIndex), String)))
        cmdA.Parameters.Add(New OleDbParameter("@Tran_ToAccount", CType(Account(CombAccountTo.SelectedIndex), String)))
        cmdA.Parameters.Add(New OleDbParameter("@Tran_Memo", TxtMemo.Text))
        ' Tag, not Text, supplies the rounded numeric amount.
        cmdA.Parameters.Add(New OleDbParameter("@Tran_Amount", TxtAmount.Tag))
        Try
            strConnA.Open()
            cmdA.ExecuteNonQuery()

            'save new Id
            ' The second line of AN.mta keeps the last id used. CleanDataRow reads it back to offer
            ' the next id.
            SaveLastId(1, TxtId.Text)

            ' Runs only after the insert and id save succeed; on an exception the message carries
            ' the tag AT_AT and nothing is refreshed.
            getTransfer()
            Return True
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "AT_AT" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Return False
        Finally
            strConnA.Close()
            cmdA.Dispose()
        End Try
    End Function

    Private Function UpdateTransfer() As Boolean
        Dim CheckingMeg As String = ""
        'prepare Id
        If TxtId.Text.Trim = "" Then
            CheckingMeg &= My.Resources.MsgBoxGeneral.String5 & vbCrLf & vbCrLf
        ElseIf TxtId.Text.Trim <> UpdateId Then
            Dim Dv As New DataView(TheDataSet.Tables("Tran"))
            Dv.RowFilter = "Tran_Id='" & TxtId.Text.Replace("'", "''") & "'"
            If Dv.Count > 0 Then
                CheckingMeg &= My.Resources.MsgBoxGeneral.String64 & vbCrLf & vbCrLf
            End If
            Dv.Dispose()
        End If
        If CheckingMeg <> "" Then
            MsgBox(CheckingMeg, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            Return False
        End If

        ' The WHERE placeholder comes last in the SQL, so the original id is added last; the new
        ' id may differ from it, which renames the row.
        Dim cmdA As New OleDb.OleDbCommand("UPDATE [Tran] SET Tran_Id=@New_Id, Tran_Date=@tran_Date, Tran_FromAccount=@Tran_FromAccount, Tran_ToAccount=@Tran_ToAccount, Tran_Memo=@Tran_Memo, Tran_Amount=@Tran_Amount WHERE [Tran_Id] = @Tran_Id", strConnA)
        cmdA.Parameters.Add(New OleDbParameter("@New_Id", TxtId.Text))
        cmdA.Parameters.Add(New OleDbParameter("@Tran_Date", Format(DateTimePicker1.Value, "yyyy\/MM\/dd")))
        cmdA.Parameters.Add(New OleDbParameter("@Tran_FromAccount", CType(Account(CombAccountFrom.SelectedIndex), String)))
        cmdA.Parameters.Add(New OleDbParameter("@Tran_ToAccount", CType(Account(CombAccountTo.SelectedIndex), String)))
        cmdA.Parameters.Add(New OleDbParameter("@Tran_Memo", TxtMemo.Text))
        cmdA.Parameters.Add(New OleDbParameter("@Tran_Amount", TxtAmount.Tag))
        cmdA.Parameters.Add(New OleDbParameter("@Tran_Id", CType(UpdateId, String)))

        Try
            strConnA.Open()
            cmdA.ExecuteNonQuery()

            getTransfer()
            Return True
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "AT_UT" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Return False
        Finally
            strConnA.Close()
            cmdA.Dispose()
        End Try
    End Function

    Private Sub CombAccountTo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombAccountTo.SelectedIndexChanged, CombAccountFrom.SelectedIndexChanged
        CountBalance()
    End Sub

    Private Sub CountBalance()
        If CombAccountTo.SelectedIndex >= 0 AndAlso CombAccountFrom.SelectedIndex >= 0 Then
            ' If both sides are the same account there is no net change, so the balances are shown
            ' as they are. Otherwise, with source 500, destination 200 and amount 50, the preview
            ' shows 450 and 250.
            If CombAccountTo.SelectedIndex <> CombAccountFrom.SelectedIndex Then
                BalanceTo.Tag = Amount(CombAccountTo.SelectedIndex) + TxtAmount.Tag
                BalanceFrom.Tag = Amount(CombAccountFrom.SelectedIndex) - TxtAmount.Tag
            Else
                BalanceTo.Tag = Amount(CombAccountTo.SelectedIndex)
                BalanceFrom.Tag = Amount(CombAccountFrom.SelectedIndex)
            End If
            BalanceTo.Text = CheckNegative(BalanceTo.Tag)
            BalanceFrom.Text = CheckNegative(BalanceFrom.Tag)
        End If
    End Sub

    Private Sub CancelBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Dispose()
    End Sub

    Private Sub ButDeleteMe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButDeleteMe.Click
        ' The delete routine takes an array of ids; this form passes only the one it was opened
        ' with.
        Dim TheDelBuilding(0) As String
        TheDelBuilding(0) = UpdateId
        ModuleDelete.DeleteAccountTransfer(TheDelBuilding)
        Me.Dispose()
    End Sub

    Private Sub TxtAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtAmount.TextChanged
        ' Non-numeric or negative text warns and counts as zero; empty text counts as zero without
        ' a warning.
        If IsNumeric(sender.Text) AndAlso CDec(sender.Text) >= 0 Then
            sender.Tag = Rounding45(sender.Text)
        ElseIf sender.Text = "" Then
            sender.Tag = Decimal.Zero
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String39, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            sender.Tag = Decimal.Zero
        End If
        CountBalance()
    End Sub

    Private Sub TxtAmount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAmount.LostFocus
        ' Rewriting Text from Tag fires TextChanged once more, which parses the formatted value
        ' back into Tag.
        sender.Text = FormatNumber(sender.tag, DecimalsInt)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DisplayMCTAweb()
    End Sub

    Private Sub AccountTransfer_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Above 96 DPI, with a form font of at least 7, each control in Me.Controls gets the
        ' form's font family at size 6.5. The inner check skips controls already at 6.5, so later
        ' paints make no further changes.
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            For Each myControl In Me.Controls
                If myControl.Font.Size <> 6.5 Then myControl.Font = New System.Drawing.Font(Font.Name, 6.5)
            Next
        End If
    End Sub

End Class

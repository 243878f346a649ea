' Edits one row of table P, with its name, email, note, closed flag and balance, and links it to a
' row of table HW and a row of table A. A caller sets UpdateId, leaving it empty for a new row,
' and then calls FindingDataRow. That call fills the fields from the cached TheDataSet and builds
' both combo boxes. Saving trims and checks the name, then runs a parameterised INSERT or UPDATE
' on the shared strConn connection, opening and closing it around the command, and asks the main
' window to reload. Each combo box maps its items to Ids through a private array with the same
' index.
Imports System.Data.OleDb

Public Class Add_Target
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empty means a new row is being added; otherwise it holds the Peop_Id being edited.
    ''' AddNewDataRow overwrites it with the newly generated Id.
    ''' </summary>
    Public UpdateId As String = ""

    ''' <summary>
    ''' Index i here matches item i of CombHow: HW(i) is its How_Id and HA(i) its
    ''' How_DefaultAccount. ReDim with DV.Count creates one slot more than there are items.
    ''' </summary>
    Private HW() As String
    Private HA() As String
    ''' <summary>
    ''' Index i here matches item i of CombAccount and holds its Acc_Id.
    ''' </summary>
    Private A() As String

    Private Sub Add_Target_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Runs on every activation, so the name box has focus each time the form comes to the
        ' front.
        TxtName.Focus()
    End Sub

    ''' <summary>
    ''' Must run after UpdateId is set and before any save, because it fills HW and A, which the
    ''' save reads by combo index.
    ''' </summary>
    Public Sub FindingDataRow()
        LblBalance.Tag = 0
        If UpdateId = "" Then
            Me.Text = MDI_Main.AddNewMenu.Text & " " & MDI_Main.EditMenu_Target.Text
            TxtName.Enabled = True
            CheckClosed.Enabled = True

            TxtName.Text = ""
            Txtemail.Text = ""
            Txtmemo.Text = ""
            CheckClosed.Checked = False
            CheckClosed.Tag = CheckClosed.Checked
            LblBalance.Tag = CDec(0)
            LblBalance.Text = FormatNumber(LblBalance.Tag, DecimalsInt)

            FillInPyament("")
            FillInaAccount("")
        Else
            Me.Text = MDI_Main.EditMenu.Text & MDI_Main.EditMenu_Target.Text

            Dim DV As New DataView(TheDataSet.Tables("P"))
            ' The lookup uses the cached table, not the database. If no row is found, a message is
            ' shown and the form closes.
            DV.RowFilter = "Peop_Id='" & UpdateId & "'"
            If DV.Count > 0 Then
                ' Peop_DeleteYn decides whether the name and closed flag may be changed. New rows
                ' are inserted with True, so they stay editable.
                TxtName.Enabled = CBool(DV(0)("Peop_DeleteYn"))
                CheckClosed.Enabled = CBool(DV(0)("Peop_DeleteYn"))

                TxtName.Text = DV(0)("Peop_Name").ToString
                Txtemail.Text = DV(0)("Peop_Email").ToString
                Txtmemo.Text = DV(0)("Peop_Note").ToString
                ' Tag keeps the loaded closed flag, so CheckClosed_CheckedChanged can tell a real
                ' change from the starting value.
                CheckClosed.Tag = CBool(DV(0)("Peop_CloseYn"))
                CheckClosed.Checked = CheckClosed.Tag
                ' Peop_Balance is the whole balance, the opening balance included.
                LblBalance.Tag = CDec(DV(0)("Peop_Balance"))
                LblBalance.Text = CheckNegative(LblBalance.Tag)

                FillInPyament(DV(0)("HW_Id").ToString)
                FillInaAccount(DV(0)("Acc_Id").ToString)
            Else
                MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Me.Close()
            End If
            DV.Dispose()
        End If
    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        SaveMe()
    End Sub

    Private Sub SaveMe()
        Dim EStr As String = ""

        ' The name is trimmed in place, so outer spaces are not stored and a name of only spaces
        ' counts as empty.
        TxtName.Text = TxtName.Text.Trim

        If TxtName.Text = "" Then EStr = My.Resources.MsgBoxGeneral.String5
        '-----------------------------
        'Start to create or update record
        If EStr = "" Then
            If UpdateId = "" Then
                AddNewDataRow()
            Else
                UpdateDataRow()
            End If
            '----------------------------
            'Allow form to be reload
            MDI_Main.CheckforReload()
            '----------------------------------------
            'Finished
            Me.Close()
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String5, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub AddNewDataRow()
        Dim NewCommand As OleDbCommand
        Dim CounterWord As Long = 0
        Dim ADR As New DataView(TheDataSet.Tables("P"))
        Do
            CounterWord += 1
            ' The Id is "P" followed by year, month and day (not zero padded) and then a counter.
            ' The loop tries counter 1, 2, 3 and so on until no cached row of P has that Id. So
            ' with counters 1 and 2 already cached for today, the new row gets counter 3.
            UpdateId = "P" & Now.Year & Now.Month & Now.Day & CounterWord.ToString
            If UpdateId.Length > 30 Then
                MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Me.Close()
            End If
            ADR.RowFilter = "Peop_Id='" & UpdateId & "'"
        Loop Until ADR.Count = 0
        ADR.Dispose()

        ' OleDb binds parameters by position, not by name, so the Add calls must follow the order
        ' of the placeholders in VALUES. Peop_DeleteYN is written as a literal True.
        NewCommand = New OleDbCommand("INSERT INTO P(Peop_Id,Peop_Name,Peop_Email,Peop_CloseYn,Peop_Note,Peop_Balance,Peop_DeleteYN,HW_Id,Acc_Id) VALUES(@Peop_Id,@Peop_Name,@Peop_Email,@Peop_CloseYnYn,@Peop_Note,@Peop_Balance,True,@HW_Id,@Acc_Id)", strConn)
        NewCommand.Parameters.Add(New OleDbParameter("@Peop_Id", UpdateId))
        NewCommand.Parameters.Add(New OleDbParameter("@Peop_Name", TxtName.Text))
        NewCommand.Parameters.Add(New OleDbParameter("@Peop_Email", Txtemail.Text))
        NewCommand.Parameters.Add(New OleDbParameter("@Peop_CloseYn", CheckClosed.Checked))
        NewCommand.Parameters.Add(New OleDbParameter("@Peop_Note", Txtmemo.Text))
        NewCommand.Parameters.Add(New OleDbParameter("@Peop_Balance", LblBalance.Tag))
        ' The selected combo index picks the Id from the arrays filled by FillInPyament and
        ' FillInaAccount.
        NewCommand.Parameters.Add(New OleDbParameter("@HW_Id", HW(CombHow.SelectedIndex)))
        NewCommand.Parameters.Add(New OleDbParameter("@Acc_Id", A(CombAccount.SelectedIndex)))

        Try
            strConn.Open()
            NewCommand.ExecuteNonQuery()
        Catch EdataEXP As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "AT_ANDR" & vbCrLf & EdataEXP.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            '-------------------------------
            'Do the clean up operation
            NewCommand.Dispose()
            strConn.Close()
            ' These steps run in Finally, so disposal, closing and GetPeople happen whether or not
            ' the insert succeeded. AT_ANDR in the error text marks where the failure came from.
            GetPeople()
        End Try
    End Sub

    Private Sub UpdateDataRow()
        ' Binding is positional here too, so Peop_Id is added last to match its placeholder at the
        ' end of the WHERE clause. The balance written is the value FindingDataRow loaded into
        ' LblBalance.Tag.
        Dim updateCommand As New OleDbCommand("Update P Set Peop_Name=@Peop_Name,Peop_Email=@Peop_Email,Peop_CloseYn=@Peop_CloseYnYn,Peop_Balance=@Peop_Balance,Peop_Note=@Peop_Note,HW_Id=@HW_Id,Acc_Id=@Acc_Id where Peop_Id=@Peop_Id", strConn)
        updateCommand.Parameters.Add(New OleDbParameter("@Peop_Name", TxtName.Text))
        updateCommand.Parameters.Add(New OleDbParameter("@Peop_Email", Txtemail.Text))
        updateCommand.Parameters.Add(New OleDbParameter("@Peop_CloseYn", CheckClosed.Checked))
        updateCommand.Parameters.Add(New OleDbParameter("@Peop_Balance", LblBalance.Tag))
        updateCommand.Parameters.Add(New OleDbParameter("@Peop_Note", Txtmemo.Text))
        updateCommand.Parameters.Add(New OleDbParameter("@HW_Id", HW(CombHow.SelectedIndex)))
        updateCommand.Parameters.Add(New OleDbParameter("@Acc_Id", A(CombAccount.SelectedIndex)))
        updateCommand.Parameters.Add(New OleDbParameter("@Peop_Id", UpdateId))

        Try
            strConn.Open()
            updateCommand.ExecuteNonQuery()
        Catch UdataEXP As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "AT_UPDR" & vbCrLf & UdataEXP.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            '-------------------------------
            'Do the clean up operation
            updateCommand.Dispose()
            strConn.Close()
            GetPeople()

            Me.Close()
        End Try

    End Sub

    Private Sub CheckClosed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckClosed.CheckedChanged
        ' This acts only when the box differs from the loaded value and is being checked. If any
        ' RecD row has this Id in PP_Id, a warning is shown and the box is unchecked again.
        If CheckClosed.Checked <> CheckClosed.Tag Then
            If CheckClosed.Checked = True Then
                Dim dataV As New DataView(TheDataSet.Tables("RecD"))
                dataV.RowFilter = "PP_Id='" & UpdateId & "'"
                If dataV.Count > 0 Then
                    MsgBox(My.Resources.MsgBoxGeneral.String7 & vbCrLf & My.Resources.MsgBoxGeneral.String79, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                    ' Unchecking raises this handler again, but the inner branch then sees an
                    ' unchecked box and does nothing.
                    CheckClosed.Checked = False
                End If
                dataV.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Text such as (12.5) or -12.5 counts as negative. The signs and brackets are removed, 12.5
    ''' passes IsNumeric, and Tag gets Rounding45 of -12.5. Empty text gives 0, and any other text
    ''' shows a message and also gives 0. The result is kept in the sender's Tag, not in its text.
    ''' </summary>
    Private Sub TxtBeginBalance_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim negative As Boolean = False
        Dim TxtTheText As String = sender.Text
        If TxtTheText.IndexOf("(") >= 0 OrElse TxtTheText.IndexOf(")") >= 0 OrElse TxtTheText.IndexOf("-") >= 0 Then
            negative = True

            TxtTheText = TxtTheText.Replace("-", "")
            TxtTheText = TxtTheText.Replace("(", "")
            TxtTheText = TxtTheText.Replace(")", "")
        Else
            negative = False
        End If

        If IsNumeric(TxtTheText) Then
            If negative Then
                sender.Tag = Rounding45(0 - CDec(TxtTheText))
            Else
                sender.Tag = Rounding45(CDec(TxtTheText))
            End If
        ElseIf TxtTheText = "" Then
            sender.Tag = CDec(0)
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String40, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            sender.Tag = CDec(0)
        End If
    End Sub

    Private Sub ButAddPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddPP.Click
        ' The current Id is read before the dialog because FillInPyament rebuilds the list.
        ' Passing the Id back reselects the same entry even if added items moved its index.
        Dim originalID As String = HW(CombHow.SelectedIndex)
        PaymentType.ShowDialog()
        FillInPyament(originalID)
    End Sub

    Private Sub ButAddH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddH.Click
        ' The Id is saved before the dialog for the same reason, so FillInaAccount can reselect it
        ' after rebuilding.
        Dim originalID As String = A(CombAccount.SelectedIndex)
        Account.ShowDialog()
        FillInaAccount(originalID)
    End Sub

    '------------------------------------
    'Combobox processing codes 
    Private Sub FillInPyament(ByVal TheSelectionId As String)
        ' Lists the HW rows in How_Sort order, adding each name to CombHow and storing its Id and
        ' default account at the same index.
        Dim index As Long = -1
        Dim DV As New DataView(TheDataSet.Tables("HW"))

        DV.Sort = "How_Sort"

        ReDim HW(DV.Count)
        ReDim HA(DV.Count)

        CombHow.Items.Clear()

        If DV.Count > 0 Then
            For counter As Integer = 0 To DV.Count - 1
                CombHow.Items.Add(DV(counter)("How_Name").ToString)
                HW(counter) = DV(counter)("How_Id").ToString
                HA(counter) = DV(counter)("How_DefaultAccount").ToString

                '---------------------------------------
                'Finding selection ID
                If DV(counter)("How_Id").ToString = TheSelectionId Then
                    index = counter
                End If
            Next
        End If

        '-----------------------------------------------
        'The default value
        If TheSelectionId = "" Then
            ' An empty Id selects the first item. An Id that is not in the list shows a message
            ' and also falls back to the first item.
            index = 0
        ElseIf TheSelectionId <> "" AndAlso index = -1 Then
            MsgBox(My.Resources.MsgBoxGeneral.String98, MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
            index = 0
        End If
        CombHow.SelectedIndex = index
        DV.Dispose()
    End Sub

    Private Sub FillInaAccount(ByVal TheSelectionId As String)
        Dim DV As New DataView(TheDataSet.Tables("A"))
        ' Only open accounts are listed. A target linked to a closed account therefore gets the
        ' not-found message, and the first open account is selected instead.
        DV.RowFilter = "Acc_CloseYn=False"
        DV.Sort = "Acc_Sort"

        ReDim A(DV.Count)
        Dim index As Integer = -1
        CombAccount.Items.Clear()
        If DV.Count > 0 Then
            For counter As Integer = 0 To DV.Count - 1
                CombAccount.Items.Add(DV(counter)("Acc_Name").ToString)
                A(counter) = DV(counter)("Acc_Id").ToString
                '---------------------------------------------
                'Find the selection ID
                If DV(counter)("Acc_Id").ToString = TheSelectionId Then
                    index = counter
                End If
            Next
        End If
        '--------------------------------------------
        'Dealing with the problem, no match id can be find in the table
        If TheSelectionId = "" Then
            index = 0
        ElseIf TheSelectionId <> "" AndAlso index = -1 Then
            MsgBox(My.Resources.MsgBoxGeneral.String97, MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
            index = 0
        End If
        CombAccount.SelectedIndex = index
        DV.Dispose()
    End Sub

    Private Sub HelpBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Add_Target_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        '----------------------------------------
        'Do dpi aware check
        If e.Graphics.DpiX <= 96 OrElse Me.Font.Size < 7 Then Exit Sub

        'Do dpi aware
        Dim x As Object
        For Each x In Me.Controls
            x.Font = New Font(Me.Font.Name, 6.5)
        Next
    End Sub

    Private Sub Add_Target_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' In the Basic and Trial_Basic editions the account label, combo and add button are
        ' hidden. FillInaAccount still fills the combo, and saving still writes the selected
        ' Acc_Id.
        If CurrentAppVersion = "Basic" OrElse CurrentAppVersion = "Trial_Basic" Then
            Label5.Visible = False
            CombAccount.Visible = False
            ButAddH.Visible = False
        End If
    End Sub
End Class

' Lets the user create or edit one account row in table A. The caller sets UpdateId (empty for a
' new account) and calls FindingDataRow to fill the controls from the in-memory TheDataSet.
' SaveBut runs SaveMe, which checks that number and name are filled, then inserts or updates
' through OleDb on the shared strConn, reloads accounts with GetAccount and closes the form.
' TxtBalance keeps the parsed decimal in its Tag while its Text shows the formatted value.
' CheckClosed.Tag keeps the stored closed flag, so the checkbox handler reacts only to a change
' the user makes.
Imports System.Data.OleDb

Public Class Add_Account
    ''' <summary>
    ''' Empty means add mode; otherwise it holds the Acc_Id being edited. AddNewDataRow overwrites
    ''' it with the newly generated id.
    ''' </summary>
    Public UpdateId As String = ""
    Private Sub Add_Account_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        TxtNumber.Focus()
    End Sub
    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        SaveMe()
    End Sub
    Private Sub SaveMe()
        ' If either field is blank after trimming, the save stops with a message and the form
        ' stays open.
        If TxtNumber.Text.Trim = "" Or TxtName.Text.Trim = "" Then
            MsgBox(My.Resources.MsgBoxGeneral.String5, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
            Exit Sub
        End If
        If UpdateId = "" Then
            AddNewDataRow()
        Else
            UpdateDataRow()
        End If
        ' Both branches close the form in their Finally blocks, so this runs after Me.Close has
        ' been called.
        MDI_Main.CheckforReload()
    End Sub
    ''' <summary>
    ''' Call this after setting UpdateId and before showing the form. Add mode resets every control;
    ''' edit mode copies the matching row of table A.
    ''' </summary>
    Public Sub FindingDataRow()
        If UpdateId = "" Then
            Me.Text = MDI_Main.AddNewMenu.Text & " " & MDI_Main.SettingsMenu_ManagerAccount.Text
            TxtNumber.Enabled = True
            TxtName.Enabled = True
            CheckClosed.Enabled = True
            TxtNumber.Text = ""
            TxtName.Text = ""
            Txtmemo.Text = ""
            ' The Tag holds a Decimal, and the save commands pass it as the balance parameter
            ' value.
            TxtBalance.Tag = 0D
            TxtBalance.Text = FormatNumber(TxtBalance.Tag, DecimalsInt)
            CheckClosed.Checked = False
        Else
            Me.Text = MDI_Main.EditMenu.Text & " " & MDI_Main.SettingsMenu_ManagerAccount.Text
            Dim MyView As New DataView(TheDataSet.Tables("A"))
            MyView.RowFilter = "Acc_Id='" & UpdateId & "'"
            If MyView.Count > 0 Then
                TxtNumber.Text = MyView(0)("ACC_Number").ToString
                TxtName.Text = MyView(0)("ACC_Name").ToString
                Txtmemo.Text = MyView(0)("ACC_Detail").ToString
                ' The Tag is set before Checked, so the CheckedChanged event raised here sees
                ' equal values and runs no checks.
                CheckClosed.Tag = CBool(MyView(0)("ACC_CloseYn"))
                CheckClosed.Checked = CheckClosed.Tag
                TxtBalance.Tag = Rounding45(MyView(0)("ACC_Balance"))
                TxtBalance.Text = CheckNegative(TxtBalance.Tag)
                ' ACC_DeleteYN decides whether number, name and closed flag can be changed; memo
                ' and balance stay editable either way.
                TxtNumber.Enabled = MyView(0)("ACC_DeleteYN")
                TxtName.Enabled = MyView(0)("ACC_DeleteYN")
                CheckClosed.Enabled = MyView(0)("ACC_DeleteYN")
            Else
                MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
                Me.Close()
            End If
            MyView.Dispose()
        End If
    End Sub
    Private Sub UpdateDataRow()
        ' OleDb binds parameters by position, not by name, so the Add calls below must follow the
        ' placeholder order in this SQL.
        Dim Mycmd2 As New OleDbCommand("update A set Acc_Number=@AccNumber,Acc_Name=@AccName,Acc_Detail=@AccDetail,Acc_CloseYn=@AccCloseYn,Acc_Balance=@AccBalance where Acc_Id=@AccId", strConn)
        Mycmd2.Parameters.Add(New OleDbParameter("@AccNumber", TxtNumber.Text))
        Mycmd2.Parameters.Add(New OleDbParameter("@AccName", TxtName.Text))
        Mycmd2.Parameters.Add(New OleDbParameter("@AccDetail", Txtmemo.Text))
        Mycmd2.Parameters.Add(New OleDbParameter("@AccCloseYn", CheckClosed.Checked))
        Mycmd2.Parameters.Add(New OleDbParameter("@AccBalance", TxtBalance.Tag))
        Mycmd2.Parameters.Add(New OleDbParameter("@AccId", UpdateId))
        Try
            strConn.Open()
            Mycmd2.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "ADC_UDR" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
        Finally
            strConn.Close()
            Mycmd2.Dispose()
            GetAccount()
            Me.Close()
        End Try

    End Sub
    Private Sub AddNewDataRow()
        Dim Count As Long
        Dim MyView As New DataView(TheDataSet.Tables("A"))
        Do
            Count += 1
            ' Month and day are not zero-padded. For example, with Count 1, month 3 and day 12,
            ' the id is "A", then the year, then "3121".
            UpdateId = "A" & Now.Year & Now.Month & Now.Day & Count.ToString
            ' An id longer than 30 characters shows a message and calls Close.
            If UpdateId.Length > 30 Then
                MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
                Me.Close()
            End If
            MyView.RowFilter = "Acc_Id='" & UpdateId & "'"
        Loop While MyView.Count <> 0
        MyView.Dispose()
        ' Acc_DeleteYn is always written as True. Because binding is positional, the placeholder
        ' @AccDelete receives the memo text added last.
        Dim mycmd2 As New OleDbCommand("Insert into A(Acc_Id,Acc_Number,Acc_Name,Acc_DeleteYn,Acc_CloseYn,Acc_Balance,Acc_Detail) values(@AccId,@AccNumber,@AccName,True,@AccCloseYn,@AccBalance,@AccDelete)", strConn)
        mycmd2.Parameters.Add(New OleDbParameter("@AccId", UpdateId))
        mycmd2.Parameters.Add(New OleDbParameter("@AccNumber", TxtNumber.Text))
        mycmd2.Parameters.Add(New OleDbParameter("@AccName", TxtName.Text))
        mycmd2.Parameters.Add(New OleDbParameter("@AccCloseYn", CheckClosed.Checked))
        mycmd2.Parameters.Add(New OleDbParameter("@AccBalance", TxtBalance.Tag))
        mycmd2.Parameters.Add(New OleDbParameter("@AccDetail", Txtmemo.Text))
        Try
            strConn.Open()
            mycmd2.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "ADC_ANDR" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
        Finally
            strConn.Close()
            mycmd2.Dispose()
            GetAccount()
            Me.Close()
        End Try

    End Sub
    ''' <summary>
    ''' This runs only in edit mode, when the user checks the box and the stored flag was unchecked.
    ''' It looks for RecP rows, Tran rows from or to this account, and open HR rows. If any exist,
    ''' it shows a warning and unchecks the box.
    ''' </summary>
    Private Sub CheckClosed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckClosed.CheckedChanged
        If UpdateId <> "" Then
            If CheckClosed.Checked <> CheckClosed.Tag Then
                If CheckClosed.Checked = True Then
                    Dim theMsg As String = ""
                    Dim MyView As New DataView(TheDataSet.Tables("RecP"))
                    MyView.RowFilter = "Acc_Id='" & UpdateId & "'"
                    If MyView.Count > 0 Then
                        ' All three checks assign the same text, so one message appears however
                        ' many of them match.
                        theMsg = My.Resources.MsgBoxGeneral.String7 & vbCrLf & My.Resources.MsgBoxGeneral.String79 & vbCrLf
                    End If
                    MyView.Dispose()
                    Dim MyView1 As New DataView(TheDataSet.Tables("Tran"))
                    MyView1.RowFilter = "Tran_FromAccount='" & UpdateId & "' or Tran_ToAccount='" & UpdateId & "'"
                    If MyView1.Count > 0 Then
                        theMsg = My.Resources.MsgBoxGeneral.String7 & vbCrLf & My.Resources.MsgBoxGeneral.String79 & vbCrLf
                    End If
                    MyView1.Dispose()
                    Dim MyView2 As New DataView(TheDataSet.Tables("HR"))
                    MyView2.RowFilter = "Acc_Id='" & UpdateId & "' and HR_CloseYN=false"
                    If MyView2.Count > 0 Then
                        theMsg = My.Resources.MsgBoxGeneral.String7 & vbCrLf & My.Resources.MsgBoxGeneral.String79 & vbCrLf
                    End If
                    MyView2.Dispose()
                    If Not theMsg = "" Then
                        MsgBox(theMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
                        ' Unchecking raises this handler again, but with Checked False the inner
                        ' test stops it at once.
                        CheckClosed.Checked = False
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Any "(", ")" or "-" anywhere marks the value negative, and all of them are removed. For
    ''' example, "(1,234.5)" becomes "1,234.5", and Tag becomes Rounding45(-1234.5). An empty box
    ''' gives 0. Other text shows a message, sets 0 and leaves the typed text until focus leaves.
    ''' </summary>
    Private Sub TxtBalance_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtBalance.TextChanged
        Dim Minus As Boolean = False
        Dim MyStr As String = sender.Text
        If MyStr.IndexOf("(") >= 0 OrElse MyStr.IndexOf(")") >= 0 OrElse MyStr.IndexOf("-") >= 0 Then
            Minus = True
            MyStr = MyStr.Replace("-", "")
            MyStr = MyStr.Replace("(", "")
            MyStr = MyStr.Replace(")", "")
        Else
            Minus = False
        End If
        If IsNumeric(MyStr) Then
            If Minus Then
                sender.Tag = Rounding45(0 - CDec(MyStr))
            Else
                sender.Tag = Rounding45(CDec(MyStr))
            End If
        ElseIf MyStr = "" Then
            sender.Tag = 0D
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String40, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
            sender.Tag = 0D
        End If
    End Sub
    Private Sub TxtBalance_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBalance.LostFocus
        ' Rewriting Text from the Tag raises TextChanged again, which parses the formatted text
        ' back into the Tag.
        sender.Text = CheckNegative(sender.tag)
    End Sub
    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub
    ''' <summary>
    ''' On each paint, when DPI is above 96 and the form's font is at least 7 points, every control
    ''' not already at 6.5 points gets a new 6.5-point font with the form's font name.
    ''' </summary>
    Private Sub Add_Account_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size >= 7 Then
                For Each NewFont As Object In Me.Controls
                    If NewFont.Font.Size <> 6.5 Then NewFont.Font = New Font(Me.Font.Name, 6.5)
                Next
            End If
        End If
    End Sub

    Private Sub Add_Account_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class

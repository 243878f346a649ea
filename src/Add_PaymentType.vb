Imports System.Data.OleDb
Public Class Add_PaymentType
    ''' <summary>
    ''' An empty value means the form adds a new entry, and any other value means it edits one. In
    ''' mode 0 it holds the How_Id of the HW row. In modes 1 and 2, after Save, it holds the trimmed
    ''' text for the caller to read once the form closes.
    ''' </summary>
    Public UpdateId As String = ""
    ''' <summary>
    ''' Selects the mode. Mode 0 reads and writes the HW table. Modes 1 and 2 write nothing and only
    ''' return the typed text, using title text taken from Add_Equipment or from House_Inspection's
    ''' first grid column.
    ''' </summary>
    Public AreaInt As Integer = 0
    ''' <summary>
    ''' Set UpdateId and AreaInt before calling this, and call it before the form is shown, because
    ''' it sets the caption, the label and the starting text from them.
    ''' </summary>
    Public Sub FindingDataRow()
        If UpdateId = "" Then
            TxtName.Text = ""
            ' A value outside 0 to 2 matches no case, so the caption and labels keep their
            ' designer values.
            Select Case AreaInt
                Case 0
                    Me.Text = MDI_Main.AddNewMenu.Text & " " & MDI_Main.EditMenu_Payment.Text
                    Label1.Text = MDI_Main.EditMenu_Payment.Text
                    Label9.Visible = True
                Case 1
                    Me.Text = MDI_Main.AddNewMenu.Text & " " & Add_Equipment.LblEquAreaTital.Text
                    Label1.Text = Add_Equipment.LblEquAreaTital.Text
                    Label9.Visible = False
                Case 2
                    Me.Text = MDI_Main.AddNewMenu.Text & " " & House_Inspection.DataGridView1.Columns(0).HeaderText
                    Label1.Text = House_Inspection.DataGridView1.Columns(0).HeaderText
                    Label9.Visible = False
            End Select
        Else
            Select Case AreaInt
                Case 0
                    Me.Text = MDI_Main.EditMenu.Text & " " & MDI_Main.EditMenu_Payment.Text
                    Label1.Text = MDI_Main.EditMenu_Payment.Text
                    Label9.Visible = True
                    Dim Dv As New DataView(TheDataSet.Tables("HW"))
                    ' Looks the row up in the in-memory TheDataSet copy, not in the database; only
                    ' the first match is used.
                    Dv.RowFilter = "How_Id='" & UpdateId & "'"
                    If Dv.Count > 0 Then
                        TxtName.Text = Dv(0)("How_Name").ToString
                    Else
                        MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                        Dv.Dispose()
                        Me.Close()
                    End If
                    Dv.Dispose()
                Case 1
                    Me.Text = MDI_Main.EditMenu.Text & " " & Add_Equipment.LblEquAreaTital.Text
                    Label1.Text = Add_Equipment.LblEquAreaTital.Text
                    ' In modes 1 and 2 the caller passes the current value itself in UpdateId, so
                    ' it is shown directly for editing.
                    TxtName.Text = UpdateId
                    Label9.Visible = False
                Case 2
                    Me.Text = MDI_Main.EditMenu.Text & " " & House_Inspection.DataGridView1.Columns(0).HeaderText
                    Label1.Text = House_Inspection.DataGridView1.Columns(0).HeaderText
                    TxtName.Text = UpdateId
                    Label9.Visible = False
            End Select
        End If
    End Sub
    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        Call SaveMe()
    End Sub
    Private Sub SaveMe()
        ' Input that is blank or only whitespace is rejected and the form stays open; otherwise
        ' UpdateId decides between insert and update.
        If TxtName.Text.Trim = "" Then
            MsgBox(My.Resources.MsgBoxGeneral.String5, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
        Else
            If UpdateId = "" Then
                Call AddNewDataRow()
            Else
                Call UpdateDataRow()
            End If
        End If
    End Sub
    Private Sub AddNewDataRow()
        Select Case AreaInt
            Case 0
                Dim Counter As Long = 0
                Dim Cmd As OleDbCommand
                Dim Dv As New DataView(TheDataSet.Tables("HW"))
                ' Builds candidate ids such as "HW" + year + month + day + "1", with no zero
                ' padding, and raises the counter until no row in the in-memory HW table has that
                ' id.
                Do
                    Counter += 1
                    UpdateId = "HW" & Now.Year & Now.Month & Now.Day & Counter.ToString
                    ' Ids longer than 30 characters trigger a message before the form is closed.
                    If UpdateId.Length > 30 Then
                        MsgBox(My.Resources.MsgBoxGeneral.String65, 0 + 16 + 0, "ALVERO RentalGuy Message")
                        Me.Close()
                    End If
                    Dv.RowFilter = "How_Id='" & UpdateId & "'"
                Loop Until Dv.Count = 0
                Dv.Dispose()
                ' New rows get How_DeleteYn set to true and an empty How_DefaultAccount.
                Cmd = New OleDbCommand("INSERT INTO HW(How_Id,How_Name,How_DeleteYn,How_DefaultAccount) VALUES(@HowId,@HowName,true,'')", strConn)
                ' OleDb binds parameters by position, not by name, so they must be added in the
                ' order the placeholders appear in the SQL.
                Cmd.Parameters.Add(New OleDbParameter("@HowId", UpdateId))
                Cmd.Parameters.Add(New OleDbParameter("@HowName", TxtName.Text))
                Try
                    strConn.Open()
                    Cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "APT_ANDR" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    Cmd.Dispose()
                    strConn.Close()
                    Call GetPaymentType()
                    Me.Close()
                End Try
            Case 1
                ' Nothing is stored in these modes; the trimmed text is handed back through
                ' UpdateId.
                UpdateId = TxtName.Text.Trim
                Me.Close()
            Case 2
                UpdateId = TxtName.Text.Trim
                Me.Close()
        End Select
    End Sub
    Private Sub UpdateDataRow()
        Select Case AreaInt
            Case 0
                Dim Cmd As New OleDbCommand("Update HW Set How_Name=@HowName where How_Id=@HowId", strConn)
                ' Parameters are added name first and id second to match the placeholder order in
                ' the UPDATE statement.
                Cmd.Parameters.Add(New OleDbParameter("@HowName", TxtName.Text))
                Cmd.Parameters.Add(New OleDbParameter("@HowId", UpdateId))
                Try
                    strConn.Open()
                    Cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "APT_UPDR" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    Cmd.Dispose()
                    strConn.Close()
                    Call GetPaymentType()
                    Me.Close()
                End Try
            Case 1
                UpdateId = TxtName.Text.Trim
                Me.Close()
            Case 2
                UpdateId = TxtName.Text.Trim
                Me.Close()
        End Select
    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        ' Clearing UpdateId lets the caller tell a cancel apart from a saved value in modes 1 and
        ' 2.
        UpdateId = ""
        Me.Close()
    End Sub
    Private Sub Add_PaymentType_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Puts the cursor in the name box each time the form is activated.
        TxtName.Focus()
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        Call DisplayMCTAweb()
    End Sub

    Private Sub Add_PaymentType_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' If DPI setting is above 96, shrink the control fonts
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size >= 7 Then
                Dim Ctrl
                ' Only direct children in Me.Controls are changed, so controls nested inside
                ' containers keep their fonts. The 6.5 check avoids creating a new Font on every
                ' repaint once a control has already been resized.
                For Each Ctrl In Me.Controls
                    If Ctrl.Font.Size <> 6.5 Then Ctrl.Font = New Font(Me.Font.Name, 6.5)
                Next
            End If
        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub Add_PaymentType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class

''' <summary>
''' Form for adding a room to a house or editing an existing room, working against the in-memory
''' tables of TheDataSet and the OleDb connection strConn. The caller sets HouseId, and UpdateId
''' when editing, then calls FindingDataRow to fill the controls before the form is used. Saving
''' checks the name, then either inserts into table R through AddNewDataRow or updates it through
''' UpdateDataRow, and calls GetRoom in both cases. TxtRental keeps its parsed decimal in Tag while
''' Text holds the formatted display, and CheckClosed.Tag keeps the closed flag as loaded so that a
''' change made by the user can be detected.
''' </summary>
Public Class Add_Room
    Public HouseId As String = ""
    ''' <summary>
    ''' An empty value means add mode. AddNewDataRow overwrites it with the generated room id.
    ''' </summary>
    Public UpdateId As String = ""
    Private Title As String = ""

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Loads the unit list and the house name, and when UpdateId is set also loads the room's
    ''' stored values. It must run after HouseId and UpdateId are assigned.
    ''' </summary>
    Public Sub FindingDataRow()
        Dim I As Integer
        Dim V As DataView
        Dim Index As Integer
        Dim DVH As DataView
        Dim DVR As DataView
        Dim IndexH As Integer
        Dim IndexR As Integer

        CombUnit.Items.Clear()
        For I = 0 To UnitStr.Length - 1
            CombUnit.Items.Add(UnitStr(I))
        Next
        ' UnitStr needs at least one entry, or setting index 0 throws.
        CombUnit.SelectedIndex = 0
        
        If UpdateId = "" Then
            Me.Text = MDI_Main.AddNewMenu.Text & " " & My.Resources.FormTitle.String4

            V = New DataView(TheDataSet.Tables("H"))
            V.Sort = "House_Id"
            ' Find on the sorted view returns -1 when the house id is absent, in which case the
            ' label keeps its previous text.
            Index = V.Find(HouseId)
            If Index > -1 Then
                LblHouseName.Text = V(Index).Item("House_Name").ToString
            End If
            V.Dispose()

            TxtName.Text = ""

            ' Tag is set before Text because assigning Text raises TextChanged, which parses the
            ' formatted text back into Tag.
            TxtRental.Tag = 0D
            TxtRental.Text = FormatNumber(TxtRental.Tag, DecimalsInt)
            Txtmemo.Text = ""
            CheckClosed.Checked = False
            ' Recording the starting state lets CheckedChanged tell a user change from the initial
            ' load.
            CheckClosed.Tag = CheckClosed.Checked
        Else
            Me.Text = MDI_Main.EditMenu.Text & " " & My.Resources.FormTitle.String4
            DVH = New DataView(TheDataSet.Tables("H"))
            DVH.Sort = "House_Id"
            IndexH = DVH.Find(HouseId)
            If IndexH > -1 Then
                LblHouseName.Text = DVH(IndexH).Item("House_Name").ToString
            End If
            DVH.Dispose()

            DVR = New DataView(TheDataSet.Tables("R"))
            DVR.RowFilter = ""
            DVR.Sort = "Room_Id"
            IndexR = DVR.Find(UpdateId)
            If IndexR > -1 Then
                ' Keeps the loaded name so SaveMe can compare it with the edited name.
                TxtName.Tag = DVR(IndexR).Item("Room_name").ToString
                TxtName.Text = DVR(IndexR).Item("Room_name").ToString
                Txtmemo.Text = DVR(IndexR).Item("Room_Memo").ToString
                CheckClosed.Tag = CBool(DVR(IndexR).Item("Room_CloseYn").ToString)
                ' Tag already equals the value being set, so the CheckedChanged handler skips its
                ' checks during loading.
                CheckClosed.Checked = CheckClosed.Tag

                TxtRental.Tag = Rounding45(DVR(IndexR).Item("Room_DefaultRental"))
                TxtRental.Text = FormatNumber(TxtRental.Tag, DecimalsInt)

                ' The stored unit is a combo index, so it must fall within the range of UnitStr.
                CombUnit.SelectedIndex = DVR(IndexR).Item("Room_DefaultRentalUnit")
            End If
            DVR.Dispose()
        End If
    End Sub

    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        SaveMe()
    End Sub
    Private Sub SaveMe()
        Dim S As String = ""

        ' A name made only of spaces counts as empty.
        If TxtName.Text.Trim = "" Then S = My.Resources.MsgBoxGeneral.String5

        If S = "" Then
            If UpdateId = "" Then
                ' If the insert fails, UpdateId is cleared so the form stays in add mode instead
                ' of keeping the generated id.
                If AddNewDataRow() Then Me.Close() Else UpdateId = ""
            Else
                If UpdateDataRow() Then
                    ' The tree views are rebuilt only when the room name differs from the loaded
                    ' name.
                    If TxtName.Tag <> TxtName.Text Then
                        MDI_Main.FillInTreeViewHouse("House_Order, House_Name")
                        MDI_Main.FillInTreeViewTenant("Ten_Order,Ten_Company")
                        MDI_Main.CheckforReload()
                    End If
                    Me.Close()
                End If
            End If
        Else
            MsgBox(S, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
        End If
    End Sub
    Private Function UpdateDataRow() As Boolean
        ' OleDb binds parameters by position, so they are added in the same order as the
        ' placeholders.
        Dim TempCmd As New OleDb.OleDbCommand("update R set Room_Name=@RoomName,Room_DefaultRental=@RoomRental,Room_DefaultRentalUnit=@RoomRentalUnit,Room_Memo=@RoomMemo,Room_CloseYn=@RoomCloseYn where Room_Id=@Room_Id", strConn)

        TempCmd.Parameters.Add(New OleDb.OleDbParameter("@RoomName", TxtName.Text))
        TempCmd.Parameters.Add(New OleDb.OleDbParameter("@RoomRental", TxtRental.Tag))
        TempCmd.Parameters.Add(New OleDb.OleDbParameter("@RoomRentalUnit", CombUnit.SelectedIndex))
        TempCmd.Parameters.Add(New OleDb.OleDbParameter("@RoomMemo", Txtmemo.Text))
        TempCmd.Parameters.Add(New OleDb.OleDbParameter("@RoomCloseYn", CheckClosed.Checked))
        TempCmd.Parameters.Add(New OleDb.OleDbParameter("@Room_Id", UpdateId))

        Try
            strConn.Open()
            TempCmd.ExecuteNonQuery()
            Return True

        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "AR_UDR" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Return False
        Finally
            strConn.Close()
            TempCmd.Dispose()
            ' The Finally block runs after success and after failure alike, so the connection is
            ' closed and GetRoom is called either way.
            GetRoom()
        End Try
    End Function

    Private Function AddNewDataRow() As Boolean
        Dim Result As Long = 0
        Dim V As DataView = New DataView(TheDataSet.Tables("R"))
        Dim Index As Integer = -1
        V.Sort = "Room_Id"
        ' Builds ids as "R" followed by month, day and a counter, without padding. For example, on
        ' March 7 the first try is "R371"; if that id is already in the loaded R table, the next
        ' try is "R372". Uniqueness is checked only against the dataset in memory.
        Do
            Result += 1
            UpdateId = "R" & (Now.Month & Now.Day & Result.ToString)

            ' The loop gives up once the id grows longer than 30 characters.
            If UpdateId.Length > 30 Then
                MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Return False
            End If

            Index = V.Find(UpdateId)
        Loop Until Index = -1

        ' New rooms are always inserted open with order 0. The checkbox value is not written on
        ' insert.
        Dim TempCommand As New OleDb.OleDbCommand("INSERT INTO R([House_Id],[Room_Id],[Room_DefaultRental],[Room_DefaultRentalUnit],[Room_Name],[Room_Memo],[Room_CloseYn],[Room_Order]) VALUES(@House_Id,@Room_Id,@RoomRental,@RoomRentalUnit,@Room_Name,@Room_Memo,false,0)", strConn)

        TempCommand.Parameters.Add(New OleDb.OleDbParameter("@House_Id", HouseId))
        TempCommand.Parameters.Add(New OleDb.OleDbParameter("@Room_Id", UpdateId))
        TempCommand.Parameters.Add(New OleDb.OleDbParameter("@RoomRental", TxtRental.Tag))
        TempCommand.Parameters.Add(New OleDb.OleDbParameter("@RoomRentalUnit", CombUnit.SelectedIndex))
        TempCommand.Parameters.Add(New OleDb.OleDbParameter("@Room_Name", TxtName.Text))
        TempCommand.Parameters.Add(New OleDb.OleDbParameter("@Room_Memo", Txtmemo.Text))

        Try
            strConn.Open()
            TempCommand.ExecuteNonQuery()
            TempCommand.Dispose()
            Return True

        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "AR_ANDR" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Return False

        Finally
            strConn.Close()
            TempCommand.Dispose()
            V.Dispose()
            GetRoom()
        End Try
    End Function

    ''' <summary>
    ''' This check applies only when the user ticks the box while editing an open room. If matching
    ''' open HR rows or any Rec rows exist for UpdateId, it warns and unticks the box. Unticking
    ''' raises this event again, which then exits because Checked is False.
    ''' </summary>
    Private Sub CheckClosed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckClosed.CheckedChanged
        If CheckClosed.Checked Then
            If CheckClosed.Tag <> CheckClosed.Checked AndAlso UpdateId <> "" Then
                Dim V As DataView = New DataView(TheDataSet.Tables("HR"))
                V.RowFilter = "House_Id='" & UpdateId & "' and HR_CloseYn=False"
                If V.Count > 0 Then
                    MsgBox(My.Resources.MsgBoxGeneral.String7 & vbNewLine & My.Resources.MsgBoxGeneral.String79, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                    CheckClosed.Checked = False
                Else
                    Dim DVR As DataView = New DataView(TheDataSet.Tables("Rec"))
                    DVR.RowFilter = "House_Id='" & UpdateId & "'"
                    If DVR.Count > 0 Then
                        MsgBox(My.Resources.MsgBoxGeneral.String7 & vbNewLine & My.Resources.MsgBoxGeneral.String79, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                        CheckClosed.Checked = False
                    End If
                    DVR.Dispose()
                End If
                V.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Puts focus on the name box each time the form is activated.
    ''' </summary>
    Private Sub Add_Room_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        TxtName.Focus()
    End Sub

    Private Sub TxtRental_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRental.TextChanged
        ' Every edit parses the text. Valid non-negative numbers are rounded into Tag, empty text
        ' gives 0 without a message, and anything else, such as a lone "-", shows a warning and
        ' stores 0.
        If IsNumeric(sender.Text) AndAlso CDec(sender.Text) >= 0 Then
            sender.Tag = Rounding45(CDec(sender.Text))
        ElseIf sender.Text = "" Then
            sender.Tag = 0D
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String39, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            sender.Tag = 0D
        End If
    End Sub

    Private Sub TxtRental_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRental.LostFocus
        ' On leaving the box, the text is rebuilt from Tag, so invalid input is shown as a
        ' formatted zero.
        sender.Text = FormatNumber(sender.Tag, DecimalsInt)
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Add_Room_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Above 96 DPI, with a form font of at least 7 pt, every control placed directly on the
        ' form gets a 6.5 pt font once.
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size >= 7 Then
                Dim aControl As Object
                For Each aControl In Me.Controls
                    If aControl.Font.Size <> 6.5 Then aControl.Font = New Font(Me.Font.Name, 6.5F)
                Next
            End If
        End If
    End Sub
End Class

' Shows one row of table T, selected by Ten_Id, in an edit form, lists the table HR rows linked to
' it, and writes edits back through OleDb. FindingDataRow loads the row into the controls and
' calls TenantRental, which rebuilds the grid and then calls CheckButton to set which buttons are
' enabled. SaveBut.Tag is shared as an unsaved-changes flag: True means the controls match the
' data and False means there are edits. Edit handlers set it to False, and loading or saving sets
' it back to True. CheckSave uses this flag before the Rental_Detail dialog opens, and
' ButUp/ButDown write a new HR_Order for every listed row.
Imports System.Data
Imports System.Data.OleDb
Public Class Ten_Detail
    ''' <summary>
    ''' Ten_Id of the row being shown; FindingDataRow looks it up and SaveTenantDetail uses it as
    ''' the WHERE key of the UPDATE.
    ''' </summary>
    Public UpdateId As String = ""
    Public HouseId As String = ""
    Public FromTenantTreeview As Boolean = True

    Private Sub Ten_Detail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, TableLayoutPanel3.Click, TableLayoutPanel1.Click, TableLayoutPanel2.Click, TableLayoutPanel8.Click, TableLayoutPanel1.Click
        ' A click on the form background or on one of the listed layout panels moves focus off any
        ' text box and onto the save button.
        SaveBut.Focus()
    End Sub

    Private Sub Ten_Detail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The form starts with no pending edits, so CheckSave will not prompt until a control
        ' changes.
        SaveBut.Tag = True
    End Sub


    ''' <summary>
    ''' Fills every control from the row whose Ten_Id equals UpdateId and resets the unsaved-changes
    ''' flag. If the id is not found, a message is shown and the first row in Ten_Id order is used
    ''' instead, with UpdateId changed to match. If table T is empty, no control is filled.
    ''' </summary>
    Sub FindingDataRow()
        Dim TenantDv As DataView = New DataView(TheDataSet.Tables("T"))
        TenantDv.Sort = "Ten_Id"
        ' DataView.Find needs the Sort set above; it returns the row index in sorted order or -1
        ' when no row matches.
        Dim HRIndex = TenantDv.Find(UpdateId)
        If UpdateId <> "" Then
            If HRIndex = -1 Then
                MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                If TenantDv.Count > 0 Then
                    UpdateId = TenantDv(0)("Ten_Id").ToString
                    HRIndex = 0
                End If

            End If
        End If

        If HRIndex > -1 Then
            ' The tenant rows are loaded before the text fields, and the grid selection is cleared
            ' afterwards. As a result, CheckButton starts with Edit, Delete, Up and Down disabled.
            LblTitle.Text = TenantDv(HRIndex)("Ten_Company").ToString & " - " & My.Resources.FormTitle.String5
            TenantRental()
            DataGridView1.ClearSelection()
            TxtId.Text = TenantDv(HRIndex)("Ten_UserId").ToString
            ' The Tag values keep the loaded values. SaveTenantDetail compares against them to
            ' decide whether to check Ten_UserId for uniqueness and whether calendar titles must
            ' be rewritten.
            TxtId.Tag = TenantDv(HRIndex)("Ten_UserId").ToString
            TxtCompany.Tag = TenantDv(HRIndex)("Ten_Company").ToString
            TxtCompany.Text = TenantDv(HRIndex)("Ten_Company").ToString
            TxtTel.Text = TenantDv(HRIndex)("Ten_Tel").ToString
            TxtMobile.Text = TenantDv(HRIndex)("Ten_Mobile").ToString
            TxtName.Text = TenantDv(HRIndex)("Ten_Name").ToString
            Txtemail.Text = TenantDv(HRIndex)("Ten_Email").ToString
            TxtMemo.Text = TenantDv(HRIndex)("Ten_Memo").ToString
            ' Ten_Colour is stored as a signed ARGB integer. For example, -16776961 is 0xFF0000FF,
            ' which is opaque blue.
            LblColour.BackColor = System.Drawing.Color.FromArgb(CInt(TenantDv(HRIndex)("Ten_Colour").ToString))
            LblColour.Tag = LblColour.BackColor.ToArgb

            ' Tag is assigned before Checked, so the CheckedChanged handler sees Checked equal to
            ' Tag and skips its warnings and its dirty marking during a load.
            CheckClosed.Tag = CBool(TenantDv(HRIndex)("Ten_CloseYn"))
            CheckClosed.Checked = CBool(TenantDv(HRIndex)("Ten_CloseYn"))

            TxtTel02.Text = TenantDv(HRIndex)("UBfield_01").ToString
            TxtOccupation.Text = TenantDv(HRIndex)("UBfield_02").ToString
            TxtRelation.Text = TenantDv(HRIndex)("UBfield_03").ToString

            ' A row marked closed cannot get new HR rows, so the add button follows the checkbox.
            If CheckClosed.Checked = True Then
                ButAddHouse.Enabled = False
            Else
                ButAddHouse.Enabled = True
            End If
            Dim myBalance As Decimal = CDec(TenantDv(HRIndex)("Ten_balance"))
            ' The label shows the text from CheckNegative. The raw Decimal goes into Tag, because
            ' the UPDATE sends Tag and not the label text as Ten_Balance.
            LblAccountBalance.Text = CheckNegative(myBalance)
            LblAccountBalance.Tag = myBalance
            Dim i As Integer
            Dim myTotal As Decimal = 0
            Dim myKeepDV = New DataView(TheDataSet.Tables("HR"))
            ' Sums HR_KeepBone over all HR rows linked to this Ten_Id. For example, rows holding
            ' 100 and 50 give 150.
            myKeepDV.RowFilter = "Ten_Id='" & UpdateId & "'"
            If myKeepDV.Count > 0 Then
                For i = 0 To myKeepDV.Count - 1
                    myTotal += myKeepDV(i)("HR_KeepBone")
                Next
            End If
            LblBoneKept.Text = CheckNegative(myTotal)

            myTotal = 0
            ' The same filter is applied again, and HR_KeepDeposit is summed over the same linked
            ' rows.
            myKeepDV.RowFilter = "Ten_Id='" & UpdateId & "'"
            If myKeepDV.Count > 0 Then
                For i = 0 To myKeepDV.Count - 1
                    myTotal += myKeepDV(i)("HR_KeepDeposit")
                Next
            End If

            LblDepositKept.Text = CheckNegative(myTotal)
            myKeepDV.Dispose()
        End If
        TxtId.Focus()
        TenantDv.Dispose()
        SaveBut.Tag = True
    End Sub

    ''' <summary>
    ''' Rebuilds the grid with one row per HR entry whose Ten_Id is UpdateId, ordered by HR_Order
    ''' and then by newest HR_Date. Grid row i matches view row i, which ButUp and ButDown depend on
    ''' when they write HR_Order.
    ''' </summary>
    Private Sub TenantRental()
        Dim HRDv As DataView
        HRDv = New DataView(TheDataSet.Tables("HR"))
        HRDv.RowFilter = "Ten_Id = '" & UpdateId & "'"
        DataGridView1.Rows.Clear()
        If HRDv.Count > 0 Then
            HRDv.Sort = "HR_Order,HR_Date DESC"
            Dim pos As Integer = -1
            Dim pos2 As Integer = -1
            Dim ParentHouse As New DataView(TheDataSet.Tables("H"))
            ParentHouse.Sort = "House_Id"
            Dim ChildRoom As New DataView(TheDataSet.Tables("R"))
            ChildRoom.Sort = "Room_Id"
            Dim HouseIDChild As String
            For i = 0 To HRDv.Count - 1
                DataGridView1.Rows.Add()
                DataGridView1.Rows(i).Cells("HR_Id").Value = HRDv(i)("HR_Id").ToString
                DataGridView1.Rows(i).Cells("HR_CloseYn").Value = HRDv(i)("HR_CloseYn")

                If HRDv(i)("HR_LastPaymentdate").ToString <> "" Then
                    ' The shown date is one day before HR_LastPaymentdate. When the format setting
                    ' is yyyy/MM/dd, the slashes are escaped so they print as literal slashes and
                    ' not as the culture's date separator.
                    DataGridView1.Rows(i).Cells("TheDate").Value = Format(CDate(TranslateDate(HRDv(i)("HR_LastPaymentdate").ToString)).AddDays(-1), _
                         IIf(TheDataSet.Tables("S").Rows(0)("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables("S").Rows(0)("Dateformat").ToString))

                End If


                ' The sign is dropped for display. With DecimalsInt = 2, a rental of -500 appears
                ' as "500.00 / " followed by the unit text.
                If CDec(HRDv(i)("HR_Rental")) >= 0 Then
                    DataGridView1.Rows(i).Cells("Rental").Value = FormatNumber(CDec(HRDv(i)("HR_Rental")), DecimalsInt) & " / " & UnitSimpleStr2(CInt(HRDv(i)("HR_RentalUnit").ToString))
                Else
                    DataGridView1.Rows(i).Cells("Rental").Value = FormatNumber(Math.Abs(CDec(HRDv(i)("HR_Rental"))), DecimalsInt) & " / " & UnitSimpleStr2(CInt(HRDv(i)("HR_RentalUnit").ToString))
                End If
                HouseIDChild = HRDv(i)("House_Id").ToString
                ' House_Id may hold a Room_Id. If it is found in table R, the room name becomes
                ' the suffix, and the room's own House_Id is used to look up the parent in table
                ' H.
                pos2 = ChildRoom.Find(HRDv(i)("House_Id").ToString)
                If pos2 > -1 Then
                    DataGridView1.Rows(i).Cells("RentalHouse").Value = " - " & ChildRoom(pos2)("Room_Name").ToString
                    DataGridView1.Rows(i).Cells("House_Id").Value = ChildRoom(pos2)("Room_Id").ToString
                    HouseIDChild = ChildRoom(pos2)("House_Id").ToString
                End If
                pos = ParentHouse.Find(HouseIDChild)
                If pos > -1 Then
                    ' This produces "HouseName - RoomName" for a room, or just the house name. The
                    ' hidden House_Id cell keeps the id stored on the HR row.
                    DataGridView1.Rows(i).Cells("RentalHouse").Value = ParentHouse(pos)("House_Name").ToString & DataGridView1.Rows(i).Cells("RentalHouse").Value
                    DataGridView1.Rows(i).Cells("House_Id").Value = (HRDv(i)("House_Id").ToString)
                Else
                    ' If no parent row is found, the raw id is shown and the House_Id cell is set
                    ' to "Deleted". EditHR checks for that value to open Rental_Detail read-only.
                    DataGridView1.Rows(i).Cells("RentalHouse").Value = HouseIDChild
                    DataGridView1.Rows(i).Cells("House_Id").Value = "Deleted"

                End If

                If CBool(HRDv(i)("HR_CloseYn")) = True Then
                    DataGridView1.Rows(i).Cells("ClosePic").Value = "X"
                Else
                    DataGridView1.Rows(i).Cells("ClosePic").Value = ""
                End If

                'Bone
                DataGridView1.Rows(i).Cells("Bond").Value = CheckNegative(CDec(HRDv(i)("HR_KeepBone")))
                DataGridView1.Rows(i).Cells("HR_KeepDeposit").Value = CheckNegative(CDec(HRDv(i)("HR_KeepDeposit")))


            Next
            ChildRoom.Dispose()
            ParentHouse.Dispose()
        End If

        HRDv.Dispose()

        ' The grid was just rebuilt, so the button states are refreshed to match the new row count
        ' and selection.
        CheckButton()
    End Sub


    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        CheckButton()
    End Sub

    ''' <summary>
    ''' Parses signed text into sender.Tag as a Decimal and marks the form dirty. Any "(", ")" or
    ''' "-" anywhere makes the number negative after all three are stripped. For example, "(150)"
    ''' and "-150" give -150, "1-2" gives -12, an empty string gives 0, and non-numeric text shows a
    ''' message and gives 0.
    ''' </summary>
    Private Sub TxtBeginBalance_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim NegativeNo As Boolean = False
        Dim StrNumber As String = sender.Text
        If (StrNumber.IndexOf("(") >= 0 OrElse StrNumber.IndexOf(")") >= 0 OrElse StrNumber.IndexOf("-") >= 0) Then
            NegativeNo = True
            StrNumber = StrNumber.Replace("-", "")
            StrNumber = StrNumber.Replace("(", "")
            StrNumber = StrNumber.Replace(")", "")
        Else
            NegativeNo = False
        End If
        If IsNumeric(StrNumber) Then
            If NegativeNo Then
                sender.Tag = Decimal.Zero - CDec(StrNumber)
            Else
                sender.Tag = CDec(StrNumber)
            End If
        Else
            If StrNumber = "" Then
                sender.Tag = Decimal.Zero
            Else
                MsgBox(My.Resources.MsgBoxGeneral.String40, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                sender.Tag = Decimal.Zero
            End If
        End If
        SaveBut.Tag = False
    End Sub

    ''' <summary>
    ''' Up is enabled only when the selected row has a row above it, and Down only when it has a row
    ''' below it. With one row or none, both are disabled. Edit and Delete depend only on whether
    ''' any row is selected.
    ''' </summary>
    Private Sub CheckButton()
        If DataGridView1.RowCount <= 1 Then
            ButDown.Enabled = False
            ButUp.Enabled = False
        ElseIf DataGridView1.SelectedRows.Count > 0 Then
            Dim CurrentIndex As Integer = DataGridView1.SelectedRows(0).Index
            If CurrentIndex = 0 Then
                ButDown.Enabled = True
                ButUp.Enabled = False
            ElseIf CurrentIndex = DataGridView1.RowCount - 1 Then
                ButDown.Enabled = False
                ButUp.Enabled = True
            Else
                ButDown.Enabled = True
                ButUp.Enabled = True
            End If
        Else
            ButDown.Enabled = False
            ButUp.Enabled = False
        End If
        If DataGridView1.SelectedRows.Count > 0 Then

            ButEdit.Enabled = True
            ButMin.Enabled = True

        Else
            ButEdit.Enabled = False
            ButMin.Enabled = False

        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        SaveTenantDetail(True)
    End Sub

    ''' <summary>
    ''' Validates, then updates the row of table T keyed by UpdateId. On success it rewrites the
    ''' matching calendar titles and asks MDI_Main to refresh its tree views. MsgYn controls only
    ''' the success message. On a validation failure, the form stays marked dirty.
    ''' </summary>
    Sub SaveTenantDetail(ByVal MsgYn As Boolean)

        Dim ErrString As String = ""
        SaveBut.Tag = True
        ' The trimmed values are written back into the boxes, so the checks and the saved values
        ' both use the trimmed text.
        TxtId.Text = TxtId.Text.Trim
        TxtCompany.Text = TxtCompany.Text.Trim
        ' An empty company and an empty Ten_UserId each append the same message, so both being
        ' empty shows it twice.
        If TxtCompany.Text = "" Then
            ErrString = My.Resources.MsgBoxGeneral.String5 & vbCrLf & vbCrLf
        End If

        If TxtId.Text = "" Then
            ErrString += My.Resources.MsgBoxGeneral.String5 & vbCrLf & vbCrLf
        ElseIf TxtId.Text <> TxtId.Tag Then
            Dim TenantDv As DataView = New DataView(TheDataSet.Tables("T"))
            TenantDv.Sort = "Ten_UserId"
            Dim HRIndex = TenantDv.Find(TxtId.Text)
            If HRIndex > -1 Then
                ErrString += My.Resources.MsgBoxGeneral.String64 & vbCrLf & vbCrLf
            End If
            TenantDv.Dispose()
        End If

        If ErrString = "" Then
            Dim com As New OleDbCommand("UPDATE [T] SET [Ten_UserId] = @Ten_UserId ,[Ten_Name] = @Ten_Name,[Ten_Tel] = @Ten_Tel,[Ten_Mobile] = @Ten_Mobile,[Ten_Email] = @Ten_Email,[Ten_Memo] = @Ten_Memo,[Ten_Company] = @Ten_Company,[Ten_CloseYn]=@Ten_CloseYn,Ten_Balance=@Ten_Balance,Ten_Colour=@Ten_Colour,UBfield_01=@UBfield_01,UBfield_02=@UBfield_02,UBfield_03=@UBfield_03 WHERE [Ten_Id] = @Ten_Id", strConn)
            ' OleDb binds parameters by position, not by name. These Add calls must stay in the
            ' same order as the placeholders in the SQL, with @Ten_Id last.
            com.Parameters.Add(New OleDbParameter("@Ten_UserId", TxtId.Text))
            com.Parameters.Add(New OleDbParameter("@Ten_Name", TxtName.Text))
            com.Parameters.Add(New OleDbParameter("@Ten_Tel", TxtTel.Text))
            com.Parameters.Add(New OleDbParameter("@Ten_Mobile", TxtMobile.Text))
            com.Parameters.Add(New OleDbParameter("@Ten_Email", Txtemail.Text))
            com.Parameters.Add(New OleDbParameter("@Ten_Memo", TxtMemo.Text))
            com.Parameters.Add(New OleDbParameter("@Ten_Company", TxtCompany.Text))
            com.Parameters.Add(New OleDbParameter("@Ten_CloseYn", CheckClosed.Checked))
            ' The balance is written back from the Tag set at load time; no control on this form
            ' edits it.
            com.Parameters.Add(New OleDbParameter("@Ten_Balance", LblAccountBalance.Tag))
            com.Parameters.Add(New OleDbParameter("@Ten_Colour", LblColour.BackColor.ToArgb))
            com.Parameters.Add(New OleDbParameter("@UBfield_01", TxtTel02.Text))
            com.Parameters.Add(New OleDbParameter("@UBfield_02", TxtOccupation.Text))
            com.Parameters.Add(New OleDbParameter("@UBfield_03", TxtRelation.Text))

            com.Parameters.Add(New OleDbParameter("@Ten_Id", UpdateId))
            Try
                strConn.Open()
                com.ExecuteNonQuery()
                strConn.Close()
                ' The new Ten_UserId becomes the comparison base, so a second save without changes
                ' skips the duplicate check.
                TxtId.Tag = TxtId.Text
                com.Dispose()
                If MsgYn Then
                    MsgBox(My.Resources.MsgBoxGeneral.String33, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                End If


                GetTenant()
                ' A new company text or colour means the calendar titles and both tree views may
                ' show old data. If only the closed flag changed, just the tenant tree is rebuilt.
                If TxtCompany.Tag <> TxtCompany.Text OrElse LblColour.Tag <> LblColour.BackColor.ToArgb Then
                    If DataGridView1.RowCount > 0 Then
                        Dim myEveDv As DataView = New DataView(TheDataSet.Tables("CE"))
                        Dim comEve As New OleDbCommand("update Even set CE_Title = @CE_Title where CE_Id=@CE_Id", strConnC)
                        comEve.Parameters.Add(New OleDbParameter("@CE_Title", OleDbType.Char))
                        comEve.Parameters.Add(New OleDbParameter("@CE_Id", OleDbType.Char))

                        strConnC.Open()
                        Try
                            For i0 = 0 To DataGridView1.RowCount - 1
                                ' For each listed HR_Id, events in table CE whose CE_Refence
                                ' equals that id are found, and the old company text in their
                                ' titles is replaced with the new one. For example, old "ABC" and
                                ' new "ABC2" turn "Rent ABC" into "Rent ABC2".
                                myEveDv.RowFilter = "CE_Refence='" & DataGridView1.Rows(i0).Cells("HR_Id").Value & "'"
                                If myEveDv.Count > 0 Then
                                    For i = 0 To myEveDv.Count - 1
                                        comEve.Parameters("@CE_Title").Value = myEveDv(i)("CE_Title").ToString.Replace(CStr(TxtCompany.Tag), TxtCompany.Text)

                                        comEve.Parameters("@CE_Id").Value = myEveDv(i)("CE_Id").ToString
                                        comEve.ExecuteNonQuery()
                                    Next
                                End If
                            Next
                        Finally
                            ' The calendar connection is closed in Finally, so a failed event
                            ' update does not leave it open. The error then reaches the outer
                            ' Catch.
                            strConnC.Close()

                            comEve.Dispose()
                        End Try
                        myEveDv.Dispose()
                        GetCalendarEven()
                    End If
                    MDI_Main.FillInTreeViewHouse("House_Order, House_Name")
                    MDI_Main.FillInTreeViewTenant("Ten_Order,Ten_Company")
                    MDI_Main.CheckforReload()
                Else
                    If CheckClosed.Tag <> CheckClosed.Checked Then
                        MDI_Main.FillInTreeViewTenant("Ten_Order,Ten_Company")
                        MDI_Main.CheckforReload()
                    End If
                End If
            Catch ex As Exception
                ' "TD_SBC2" marks this catch in the message text, so the failing spot can be told
                ' apart from the other error messages.
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "TD_SBC2" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                strConn.Close()
                com.Dispose()
            End Try
        Else
            SaveBut.Tag = False
            MsgBox(ErrString, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
        End If

    End Sub

    ''' <summary>
    ''' Writes a copy of the image scaled to fit in 200 by 200 pixels while keeping its aspect
    ''' ratio. An 800x400 image becomes 200x100, and a 300x600 image becomes 100x200. An image below
    ''' 200 on both sides keeps its size, for example 150x120.
    ''' </summary>
    Private Sub SaveAsIMage(ByVal OriganPath As String, ByVal TargetPath As String)
        Dim ImageO = New System.Drawing.Bitmap(OriganPath)
        Dim Residuting As System.Drawing.Bitmap
        Dim NewHeight As Integer
        Dim NewWidth As Integer
        If ImageO.Width < 200 And ImageO.Height < 200 Then
            NewWidth = ImageO.Width
            NewHeight = ImageO.Height
        ElseIf ImageO.Width >= ImageO.Height Then
            NewWidth = 200
            ' The Double result is converted to Integer by VB's implicit rounding. For example,
            ' 333x100 gives a height of 100*(200/333) = 60.06, which becomes 60.
            NewHeight = ImageO.Height * (200 / ImageO.Width)
        ElseIf ImageO.Height > ImageO.Width Then
            NewHeight = 200
            NewWidth = ImageO.Width * (200 / ImageO.Height)
        End If
        Residuting = New System.Drawing.Bitmap(ImageO, NewWidth, NewHeight)
        ImageO.Dispose()


        ' Backslashes are turned into the platform's directory separator before saving.
        Residuting.Save(TargetPath.Replace("\"c, IO.Path.DirectorySeparatorChar))
        Residuting.Dispose()
    End Sub
    Private Sub TxtCompany_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCompany.TextChanged, _
        TxtName.TextChanged, TxtTel.TextChanged, TxtMobile.TextChanged, Txtemail.TextChanged, TxtMemo.TextChanged, _
        TxtId.TextChanged, TxtOccupation.TextChanged, TxtTel02.TextChanged, TxtRelation.TextChanged
        ' Any edit in these text boxes marks the form dirty, so CheckSave will prompt.
        SaveBut.Tag = False
    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        ' Cancel reloads every control from the DataSet, which drops unsaved edits and resets the
        ' flag.
        FindingDataRow()
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        EditHR()

    End Sub
    ''' <summary>
    ''' Opens Rental_Detail for the first selected HR row, read-only if its house is marked
    ''' "Deleted". Pending edits are settled first, and the grid is rebuilt after the dialog closes.
    ''' </summary>
    Private Sub EditHR()
        If DataGridView1.SelectedRows.Count > 0 Then
            Rental_Detail.UpdateId = DataGridView1.SelectedRows(0).Cells("HR_Id").Value
            If DataGridView1.SelectedRows(0).Cells("House_Id").Value = "Deleted" Then
                Rental_Detail.Panel2.Enabled = False
                Rental_Detail.SaveBut.Enabled = False
            Else
                Rental_Detail.Panel2.Enabled = True
                Rental_Detail.SaveBut.Enabled = True
            End If
            CheckSave()

            Rental_Detail.ShowDialog()
            TenantRental()
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    Private Sub ButAddHouse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButAddHouse.Click
        Dim HRDv As DataView = New DataView(TheDataSet.Tables("HR"))
        ' The new HR row is tied to this record through LblTenant.Tag, and the company text is
        ' passed for display.
        Rental_Detail.LblTenant.Tag = UpdateId
        Rental_Detail.LblTenant.Text = TxtCompany.Text
        CheckSave()
        Rental_Detail.ShowDialog()
        TenantRental()
    End Sub
    ''' <summary>
    ''' If there are unsaved edits, asks the user. Yes saves them and No reloads the row, so the
    ''' form is clean before a dialog opens.
    ''' </summary>
    Private Sub CheckSave()
        If Not SaveBut.Tag Then
            If MsgBox(My.Resources.MsgBoxGeneral.String46, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                SaveTenantDetail(True)
            Else
                FindingDataRow()
            End If
        End If

    End Sub
    Private Sub ButMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButMin.Click
        If DataGridView1.SelectedRows.Count > 0 Then
            ' Collects the HR_Id of every selected row, not just the first, for
            ' CheckforDeleteRental.
            Dim UIDArray(DataGridView1.SelectedRows.Count - 1) As String
            For i As Integer = 0 To DataGridView1.SelectedRows.Count - 1
                UIDArray(i) = DataGridView1.SelectedRows(i).Cells("HR_Id").Value
            Next
            CheckforDeleteRental(UIDArray)
        Else
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        End If
    End Sub

    ''' <summary>
    ''' Acts only on a change made by the user, since loads set Tag first. Closing is refused if any
    ''' listed HR row is still open or the shown balance is not zero. Setting Checked back to False
    ''' raises this event again, but it then equals Tag and does nothing.
    ''' </summary>
    Private Sub CheckClosed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckClosed.CheckedChanged
        If CheckClosed.Checked <> CheckClosed.Tag Then
            If CheckClosed.Checked Then
                Dim Warning As String = ""
                Dim noofHRClosed As Integer = 0
                For i = 0 To DataGridView1.Rows.Count - 1
                    ' Warning is assigned and not appended, so several open rows still produce the
                    ' text once.
                    If Not CBool(DataGridView1.Rows(i).Cells("HR_CloseYn").Value) Then
                        Warning = My.Resources.MsgBoxGeneral.String7 & vbCrLf & My.Resources.MsgBoxGeneral.String79
                    End If
                Next
                If CDec(LblAccountBalance.Text) <> 0 Then
                    Warning += vbCrLf & vbCrLf & My.Resources.MsgBoxGeneral.String80 & vbCrLf & My.Resources.MsgBoxGeneral.String6
                End If

                If Warning <> "" Then
                    CheckClosed.Checked = False
                    MsgBox(Warning, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                Else
                    SaveBut.Tag = False
                End If
            Else
                SaveBut.Tag = False
            End If
        End If


    End Sub

    Private Sub ButEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButEdit.Click
        EditHR()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' CheckforDeleteTenant takes an array; the current Ten_Id is passed as its only element.
        Dim IdArray() As String = {UpdateId}
        CheckforDeleteTenant(IdArray)
    End Sub


    ''' <summary>
    ''' Swaps the selected HR row with the one above it, writes HR_Order = grid index for every row,
    ''' and then moves the grid row without rebuilding the grid.
    ''' </summary>
    Private Sub ButUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButUp.Click
        If DataGridView1.SelectedRows.Count = 0 Then
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Else
            If DataGridView1.SelectedRows(0).Index <> 0 Then
                Dim CurrentId As String = DataGridView1.SelectedRows(0).Cells("HR_Id").Value
                Dim ListArray(DataGridView1.RowCount - 1) As String
                Dim Changed As Boolean = False
                ' Walks from the bottom up. For ids A,B,C with C selected: at i=2 the match stores
                ' B, at i=1 the Changed flag stores C, and at i=0 A is kept, giving A,C,B.
                For i = DataGridView1.RowCount - 1 To 0 Step -1
                    If Changed Then
                        ListArray(i) = CurrentId
                        Changed = False
                    Else
                        If DataGridView1.Rows(i).Cells("HR_Id").Value = CurrentId Then
                            Changed = True
                            ListArray(i) = DataGridView1.Rows(i - 1).Cells("HR_Id").Value
                        Else
                            ListArray(i) = DataGridView1.Rows(i).Cells("HR_Id").Value
                        End If
                    End If
                Next
                Dim cmA As New OleDbCommand("Update HR Set HR_Order=@Order where HR_Id=@HRId", strConnA)
                cmA.Parameters.Add(New OleDbParameter("@Order", OleDbType.BigInt))
                cmA.Parameters.Add(New OleDbParameter("@HRId", OleDbType.Char))
                Try
                    strConnA.Open()
                    For i = 0 To ListArray.Length - 1
                        cmA.Parameters("@Order").Value = i
                        cmA.Parameters("@HRId").Value = ListArray(i)
                        cmA.ExecuteNonQuery()
                    Next
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "TD_BULB" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    ' Exit Sub skips the reload and the grid move, but Finally still closes the
                    ' connection and disposes the command.
                    Exit Sub
                Finally
                    strConnA.Close()
                    cmA.Dispose()
                End Try
                GetRental()
                ' The target index is taken before Remove, so Insert at index-1 places the row
                ' directly above its old neighbour.
                Dim IndexX As Integer = DataGridView1.Rows.IndexOf(DataGridView1.SelectedRows(0)) - 1
                Dim CopyX As DataGridViewRow = DataGridView1.SelectedRows(0)
                DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
                DataGridView1.Rows.Insert(IndexX, CopyX)
                DataGridView1.ClearSelection()
                DataGridView1.Rows(IndexX).Selected = True
                CheckButton()
            Else
                MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Swaps the selected HR row with the one below it. In this method the reload and grid move run
    ''' inside Try, so a failure skips them.
    ''' </summary>
    Private Sub ButDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButDown.Click
        If DataGridView1.SelectedRows.Count = 0 Then
            MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
        Else
            If DataGridView1.SelectedRows(0).Index <> DataGridView1.RowCount - 1 Then
                Dim CurrentId As String = DataGridView1.SelectedRows(0).Cells("HR_Id").Value
                Dim ListArray(DataGridView1.Rows.Count - 1) As String
                Dim Changed As Boolean = False
                ' Walks from the top down. For ids A,B,C with A selected: at i=0 the match stores
                ' B, at i=1 the Changed flag stores A, and C is kept, giving B,A,C.
                For i = 0 To DataGridView1.RowCount - 1
                    If Changed Then
                        ListArray(i) = CurrentId
                        Changed = False
                    Else
                        If DataGridView1.Rows(i).Cells("HR_Id").Value = CurrentId Then
                            Changed = True
                            ListArray(i) = DataGridView1.Rows(i + 1).Cells("HR_Id").Value
                        Else
                            ListArray(i) = DataGridView1.Rows(i).Cells("HR_Id").Value
                        End If
                    End If
                Next

                Dim cmA As New OleDbCommand("Update HR Set HR_Order=@Order where HR_Id=@HRId", strConnA)
                cmA.Parameters.Add(New OleDbParameter("@Order", OleDbType.BigInt))
                cmA.Parameters.Add(New OleDbParameter("@HRId", OleDbType.Char))

                Try
                    strConnA.Open()
                    For i = 0 To ListArray.Length - 1
                        cmA.Parameters("@Order").Value = i
                        cmA.Parameters("@HRId").Value = ListArray(i)
                        cmA.ExecuteNonQuery()
                    Next
                    GetRental()
                    ' The new index is computed before Remove. Because the row has one row below
                    ' it, Insert at index+1 places it after that neighbour.
                    Dim IndexX As Integer = DataGridView1.Rows.IndexOf(DataGridView1.SelectedRows(0)) + 1
                    Dim CopyX As DataGridViewRow = DataGridView1.SelectedRows(0)
                    DataGridView1.Rows.Remove(DataGridView1.SelectedRows(0))
                    DataGridView1.Rows.Insert(IndexX, CopyX)
                    DataGridView1.ClearSelection()
                    DataGridView1.Rows(IndexX).Selected = True
                    CheckButton()
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "TD_BULB" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    strConnA.Close()
                    cmA.Dispose()
                End Try
            Else
                MsgBox(My.Resources.MsgBoxGeneral.String21, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
            End If
        End If

    End Sub


    Private Sub LblColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblColour.Click
        ' The dialog opens on the current colour. Only OK changes it and marks the form dirty.
        ColorDialog1.Color = LblColour.BackColor
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LblColour.BackColor = ColorDialog1.Color
            SaveBut.Tag = False

        End If
    End Sub

    Private Sub Ten_Detail_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' On screens above 96 DPI the form font drops to 6.5. The size check stops this from
        ' repeating on every paint once the font is already below 7.
        If (e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7) Then
            Me.Font = New Drawing.Font(Me.Font.Name, 6.5)
        End If

    End Sub

    Private Sub Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRelation.TextChanged

    End Sub
End Class

''' <summary>
''' A form for creating and editing one manager record: it fills its fields from the in-memory "MG",
''' "MGComp" and "H" tables and writes changes back through OLE DB commands on the shared connection
''' strConn. UpdateId chooses the mode: empty means a new record, otherwise it holds the MG_Id being
''' edited, and it must be set before FindingDataRow is called to fill the form. On save, the name
''' is checked, then AddNewDataRow or UpdateDataRow writes the MG row and its company-name row in
''' UBTable02, and the form closes. The logo is stored as a file path kept in PictureCompany.Tag,
''' not as image data.
''' </summary>
Public Class Manager
    ''' <summary>
    ''' Empty selects add mode; AddNewDataRow overwrites it with the generated id, or resets it to
    ''' empty if no id could be made.
    ''' </summary>
    Public UpdateId As String = ""
    Private HouseIdArr As String()

    Public Sub FindingDataRow()
        ' Add mode clears every field and the house grid, so a reused form shows no leftover data.
        If UpdateId = "" Then
            ' New
            Text = MDI_Main.AddNewMenu.Text & " " & MDI_Main.SettingsMenu_Manager.Text
            TxtMangeName.Text = ""
            TxtCompanyName.Text = ""
            TxtMangeData1.Text = ""
            TxtMangeData2.Text = ""
            PictureCompany.Image = Nothing
            PictureCompany.Tag = ""
            DataGridView1.Rows.Clear()
        Else
            ' Edit
            Text = MDI_Main.EditMenu.Text & " " & MDI_Main.SettingsMenu_Manager.Text
            Dim SourceMG As New DataView(TheDataSet.Tables("MG"))
            SourceMG.RowFilter = "MG_Id='" & UpdateId & "'"

            Dim SourceMGComp As New DataView(TheDataSet.Tables("MGComp"))
            ' The company name lives in a separate table keyed by UBfield_01 = MG_Id, so a manager
            ' may have no company row, handled below by an empty name.
            SourceMGComp.RowFilter = "UBfield_01='" & UpdateId & "'"

            If SourceMG.Count > 0 Then
                TxtMangeName.Text = SourceMG(0).Item("MG_Name").ToString
                If SourceMGComp.Count > 0 Then
                    TxtCompanyName.Text = SourceMGComp(0).Item("UBfield_02").ToString
                Else
                    TxtCompanyName.Text = ""
                End If
                TxtMangeData1.Text = SourceMG(0).Item("MG_Data1").ToString
                TxtMangeData2.Text = SourceMG(0).Item("MG_Data2").ToString

                If SourceMG(0).Item("MG_Logo").ToString = "" Then
                    PictureCompany.Image = Nothing
                    PictureCompany.Tag = ""
                Else
                    Try
                        Dim thepic As Drawing.Image
                        thepic = New Bitmap(SourceMG(0).Item("MG_Logo").ToString.ToString)
                        ' Large logos are scaled to fit and small ones are shown unscaled in the
                        ' centre: a 500x30 image is zoomed because it is over 450 wide, while a
                        ' 300x30 image is centred.
                        If (thepic.Width > 450) Or (thepic.Height > 40) Then
                            PictureCompany.SizeMode = PictureBoxSizeMode.Zoom
                        Else
                            PictureCompany.SizeMode = PictureBoxSizeMode.CenterImage
                        End If
                        PictureCompany.Image = thepic
                        ' The Tag keeps the source path, which is what the save commands write to
                        ' MG_Logo.
                        PictureCompany.Tag = SourceMG(0).Item("MG_Logo").ToString.ToString
                    Catch tmpex As Exception
                        MsgBox(My.Resources.MsgBoxGeneral.String41, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                        PictureCompany.Image = Nothing
                        PictureCompany.Tag = ""
                    End Try
                End If
                ' DataGridView1 new part
                Dim SqLine As New DataView(TheDataSet.Tables("H"))
                SqLine.RowFilter = "MG_Id='" & UpdateId & "'"
                ' Sorting on the close flag first puts open houses (False) before closed ones
                ' (True), each group ordered by House_Order.
                SqLine.Sort = "House_CloseYN, House_Order"
                ' Clearing first keeps grid row i aligned with view row i in the loop below.
                DataGridView1.Rows.Clear()
                If SqLine.Count > 0 Then
                    For i As Integer = 0 To SqLine.Count - 1
                        DataGridView1.Rows.Add()
                        DataGridView1.Rows(i).Cells("House_Id").Value = SqLine(i).Item("House_Id").ToString
                        DataGridView1.Rows(i).Cells("House_Name").Value = SqLine(i).Item("House_Name").ToString
                        If SqLine(i).Item("House_CloseYn") Then
                            DataGridView1.Rows(i).Cells("ClosePic").Value = "X"
                        Else
                            DataGridView1.Rows(i).Cells("ClosePic").Value = ""
                        End If
                    Next
                End If
                SqLine.Dispose()
            Else
                ' An id with no MG row cannot be edited, so the form reports it and closes.
                MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Me.Close()
            End If
            SourceMG.Dispose()
        End If
    End Sub

    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        ' A blank or whitespace-only name stops the save before any database write.
        If TxtMangeName.Text.Trim = "" Then
            MsgBox(My.Resources.MsgBoxGeneral.String5, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            Exit Sub
        End If

        If UpdateId = "" Then ' Add new
            AddNewDataRow()
        Else ' Update
            UpdateDataRow()
        End If
        ' The form closes after either write path, including when that path reported an error in
        ' its own message box.
        Me.Close()

    End Sub

    Private Sub AddNewDataRow()
        Dim CountNumber As Long = 0
        Dim SourceCheck As New DataView(TheDataSet.Tables("MG"))
        ' Candidate ids are tried with counters 1, 2, 3 and so on until the in-memory MG table has
        ' no row with that id; the date parts are not zero-padded, so month 3 day 5 gives the
        ' digits "35".
        Do
            CountNumber += 1
            UpdateId = "MG" & Now.Year & Now.Month & Now.Day & CountNumber.ToString
            ' Ids longer than 30 characters are refused, which ends the loop if the counter grows
            ' too long.
            If UpdateId.Length > 30 Then
                MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                UpdateId = ""
                SourceCheck.Dispose()
                Exit Sub
            End If
            SourceCheck.RowFilter = "MG_Id='" & UpdateId & "'"
        Loop Until SourceCheck.Count = 0

        Dim MySort As New OleDb.OleDbCommand("UPDATE [MG]	SET [MG_Sort] = @MG_Sort where [MG_Id]=@MG_Id", strConn)
        MySort.Parameters.Add(New OleDb.OleDbParameter("@MG_Sort", OleDb.OleDbType.BigInt))
        MySort.Parameters.Add(New OleDb.OleDbParameter("@MG_Id", OleDb.OleDbType.Char))

        ' The new row gets MG_Sort 0, which is free because every existing row is shifted up by
        ' one below.
        Dim MyNew As New OleDb.OleDbCommand("Insert into [MG]([MG_Id],[MG_Name],[MG_Data1],[MG_Data2],[MG_Logo],[MG_DeleteYN],[MG_Sort]) Values(@MG_Id,@MG_Name,@MG_Data1,@MG_Data2,@MG_Logo,True,0)", strConn)
        MyNew.Parameters.Add(New OleDb.OleDbParameter("@MG_Id", UpdateId))
        MyNew.Parameters.Add(New OleDb.OleDbParameter("@MG_Name", TxtMangeName.Text))
        MyNew.Parameters.Add(New OleDb.OleDbParameter("@MG_Data1", TxtMangeData1.Text))
        MyNew.Parameters.Add(New OleDb.OleDbParameter("@MG_Data2", TxtMangeData2.Text))
        MyNew.Parameters.Add(New OleDb.OleDbParameter("@MG_Logo", PictureCompany.Tag))

        Dim MyNewCMp As New OleDb.OleDbCommand("Insert into [UBTable02]([UBfield_01],[UBfield_02]) Values(@MG_ID,@MG_CompanyName)", strConn)
        MyNewCMp.Parameters.Add(New OleDb.OleDbParameter("@MG_ID", UpdateId))
        MyNewCMp.Parameters.Add(New OleDb.OleDbParameter("@MG_CompanyName", TxtCompanyName.Text))

        ' OLE DB binds parameters by position, so each Add order above matches the order of
        ' placeholders in its SQL text.
        Try
            strConn.Open()
            ' Clearing the filter makes the view cover every MG row so all their sort values can
            ' be shifted.
            SourceCheck.RowFilter = ""
            If SourceCheck.Count > 0 Then
                For NewSort As Integer = 0 To SourceCheck.Count - 1
                    ' The shift uses the in-memory sort values: rows with 0, 1 and 2 are written
                    ' as 1, 2 and 3.
                    MySort.Parameters("@MG_Sort").Value = CInt(SourceCheck(NewSort).Item("MG_Sort")) + 1
                    MySort.Parameters("@MG_Id").Value = SourceCheck(NewSort).Item("MG_Id").ToString
                    MySort.ExecuteNonQuery()
                Next
            End If

            MyNew.ExecuteNonQuery()
            MyNewCMp.ExecuteNonQuery()

            ' These reload calls run after all writes and before the Finally block closes the
            ' connection.
            getManager()
            getMGCompanyName()

        Catch ex As Exception
            ' The short code in the message tells which save path failed.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "MG_ANDR" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            MyNew.Dispose()
            MySort.Dispose()
            MyNewCMp.Dispose()
            strConn.Close()
            SourceCheck.Dispose()

        End Try

    End Sub

    Private Sub UpdateDataRow()
        ' The SET parameters come first and MG_Id last, matching placeholder order because binding
        ' is positional.
        Dim MyUpdate As New OleDb.OleDbCommand("UPDATE [MG]	SET [MG_Name] = @MG_Name, [MG_Data1] = @MG_Data1, [MG_Data2] = @MG_Data2, [MG_Logo] = @MG_Logo where [MG_Id]=@MG_Id", strConn)
        MyUpdate.Parameters.Add(New OleDb.OleDbParameter("@MG_Name", TxtMangeName.Text))
        MyUpdate.Parameters.Add(New OleDb.OleDbParameter("@MG_Data1", TxtMangeData1.Text))
        MyUpdate.Parameters.Add(New OleDb.OleDbParameter("@MG_Data2", TxtMangeData2.Text))
        MyUpdate.Parameters.Add(New OleDb.OleDbParameter("@MG_Logo", PictureCompany.Tag))
        MyUpdate.Parameters.Add(New OleDb.OleDbParameter("@MG_Id", UpdateId))

        Dim MyUpdateMGCompnay As New OleDb.OleDbCommand("UPDATE [UBTable02] SET [UBfield_02] = @MG_CompanyName where [UBfield_01] = @MG_Id", strConn)
        MyUpdateMGCompnay.Parameters.Add(New OleDb.OleDbParameter("@MG_CompanyName", TxtCompanyName.Text))
        MyUpdateMGCompnay.Parameters.Add(New OleDb.OleDbParameter("@MG_Id", UpdateId))

        Try
            strConn.Open()
            MyUpdate.ExecuteNonQuery()
            ' Zero affected rows means this manager had no company row yet, so the same command is
            ' reused as an insert.
            If MyUpdateMGCompnay.ExecuteNonQuery() = 0 Then
                ' The insert lists UBfield_02 before UBfield_01 so the existing parameters,
                ' company name then id, still line up by position.
                MyUpdateMGCompnay.CommandText = "Insert into [UBTable02]([UBfield_02],[UBfield_01]) Values(@MG_CompanyName,@MG_Id)"
                MyUpdateMGCompnay.ExecuteNonQuery()
            End If

            getManager()
            getMGCompanyName()

        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "MG_UDR" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            MyUpdate.Dispose()
            MyUpdateMGCompnay.Dispose()
            strConn.Close()

        End Try

    End Sub

    Private Sub ButMinPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButMinPicture.Click
        ' The old image is detached from the control before it is disposed, so the control never
        ' holds a disposed image.
        Dim oldPic As Drawing.Image = PictureCompany.Image
        PictureCompany.Image = Nothing
        PictureCompany.Tag = ""
        If oldPic IsNot Nothing Then oldPic.Dispose()
    End Sub

    Private Sub ButAddPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddPicture.Click
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The previous path is saved so a failed load can restore the prior logo.
            Dim StrOriPic As String = PictureCompany.Tag
            Try
                Dim tmpPic As Drawing.Image
                tmpPic = New Bitmap(OpenFileDialog1.FileName)
                ' Same 450 by 40 threshold as in FindingDataRow, so a logo looks the same when
                ' picked and when reloaded.
                If (tmpPic.Width > 450) Or (tmpPic.Height > 40) Then
                    PictureCompany.SizeMode = PictureBoxSizeMode.Zoom
                Else
                    PictureCompany.SizeMode = PictureBoxSizeMode.CenterImage
                End If
                Dim oldPic As Drawing.Image = PictureCompany.Image
                PictureCompany.Image = tmpPic
                PictureCompany.Tag = OpenFileDialog1.FileName
                ' The replaced image is disposed only after the new one is assigned.
                If oldPic IsNot Nothing Then oldPic.Dispose()
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String41, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Dim failedPic As Drawing.Image = PictureCompany.Image
                If StrOriPic <> "" Then
                    ' The earlier logo is reloaded from its saved path; with no earlier path the
                    ' picture is cleared instead.
                    PictureCompany.Image = Bitmap.FromFile(StrOriPic)
                    PictureCompany.Tag = StrOriPic
                Else
                    PictureCompany.Image = Nothing
                    PictureCompany.Tag = ""

                End If
                If failedPic IsNot Nothing Then failedPic.Dispose()
            End Try

        End If
    End Sub

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        ' Disposing closes the form without any write, leaving the database unchanged.
        Me.Dispose()
    End Sub

    Private Sub Manager_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Focus returns to the name field each time the form is activated.
        TxtMangeName.Focus()
    End Sub

    Private Sub Manager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = My.Resources.FormTitle.String12
        ' Manager

        If CurrentAppVersion = "Basic" Or CurrentAppVersion = "Trial_Basic" Then
            DataGridView1.Visible = False
            LblTarget.Visible = False
            Me.Width = 490
        End If


        ' A UBTable02 row with the fixed key "0000000000" is created once when none exists, and
        ' the in-memory company table is reloaded afterwards.
        Dim tmpsource As New DataView(TheDataSet.Tables("MGComp"))
        tmpsource.RowFilter = "UBfield_01='" & "0000000000" & "'"
        If tmpsource.Count = 0 Then
            Dim tmpMGComp As New OleDb.OleDbCommand("Insert into [UBTable02]([UBfield_01]) Values(@MG_ID)", strConn)
            tmpMGComp.Parameters.Add(New OleDb.OleDbParameter("@MG_ID", "0000000000"))
            Try
                strConn.Open()
                tmpMGComp.ExecuteNonQuery()
                getMGCompanyName()
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "MG_MLComp" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                strConn.Close()
                tmpMGComp.Dispose()
            End Try
        End If
        tmpsource.Dispose()

    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub
    Private Sub Manager_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Above 96 DPI, direct child controls get a 6.5pt font once, while the form font is 7pt or
        ' more.
        If e.Graphics.DpiX > 96 Then
            If Font.Size >= 7 Then
                ' Only the form's direct Controls are visited; c is late-bound, so its Font
                ' property is resolved at run time.
                For Each c As Object In Controls
                    ' Checking the size first avoids creating a new Font on every later repaint
                    ' once the change is made.
                    If c.Font.Size <> 6.5 Then c.Font = New Font(Font.Name, 6.5F)
                Next
            End If
        End If
    End Sub
End Class

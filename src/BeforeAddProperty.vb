''' <summary>
''' Collects a new property's name, user id, landlord, manager and room count, writes them to the
''' database in one transaction, and on success adds a matching node to the main window's tree. Load
''' proposes a user id in TxtId, FindingDataRow clears the inputs and fills the manager list, and
''' ButAddH can add a manager through another dialog. Saving runs AddNewDataRow, which validates,
''' generates the internal house id into IdinMe and writes the rows; only when it returns True does
''' SaveMe build the tree node tagged with that id and close the form. MGId is kept index-aligned
''' with ComboManager's items, and Cancel leaves IdinMe empty.
''' </summary>
Public Class BeforeAddProperty
    ''' <summary>
    ''' Holds the generated house id after a successful save and an empty string after Cancel; Load
    ''' also uses it briefly to seed TxtId.
    ''' </summary>
    Public IdinMe As String = ""
    ''' <summary>
    ''' Manager ids parallel to ComboManager's items, so MGId(i) is the id of the name shown at
    ''' index i.
    ''' </summary>
    Dim MGId() As String


    Private Sub SaveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBut.Click

        SaveMe()
    End Sub
    ''' <summary>
    ''' Every child node is tagged with the same house id, so any node clicked under the house
    ''' carries it. The node is inserted at index 0, which matches the House_Order of 0 the database
    ''' gives the new house.
    ''' </summary>
    Private Sub SaveMe()
        If AddNewDataRow() = True Then
            Dim NewH As New TreeNode
            NewH.Name = "HouseName"
            NewH.Text = TxtName.Text
            NewH.ImageIndex = 1
            NewH.SelectedImageIndex = 1
            NewH.Tag = IdinMe
            NewH.ForeColor = Color.Black
            NewH.ContextMenuStrip = MDI_Main.ContextBig
            NewH.Nodes.Add("HouseTenants", My.Resources.FormTitle.String70)
            NewH.Nodes(0).Tag = IdinMe
            NewH.Nodes(0).ForeColor = Color.Black
            NewH.Nodes.Add("HouseTenantClose", My.Resources.FormTitle.String19)
            NewH.Nodes(1).Tag = IdinMe
            NewH.Nodes(1).ForeColor = Color.Black
            NewH.Nodes.Add("HouseEquipment", My.Resources.FormTitle.String2)
            NewH.Nodes(2).Tag = IdinMe
            NewH.Nodes(2).ForeColor = Color.Black
            NewH.Nodes.Add("HousePhotos", My.Resources.FormTitle.String3)
            NewH.Nodes(3).Tag = IdinMe
            NewH.Nodes(3).ForeColor = Color.Black
            MDI_Main.TreeView1.Nodes(0).Nodes.Insert(0, NewH)
            NewH.ExpandAll()
            ' The root is expanded only when this new house is its sole child.
            If MDI_Main.TreeView1.Nodes(0).Nodes.Count = 1 Then MDI_Main.TreeView1.Nodes(0).Expand()
            MDI_Main.CheckforReload()
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Returns False, and writes nothing, when a required field is blank, the user id is already
    ''' taken, a generated id exceeds 30 characters or a database step throws; otherwise it returns
    ''' True after committing.
    ''' </summary>
    Private Function AddNewDataRow() As Boolean
        Dim InsertString As String = ""
        TxtName.Text = TxtName.Text.Trim
        TxtId.Text = TxtId.Text.Trim
        TxtLandlord.Text = TxtLandlord.Text.Trim
        ' A typed room count may not have reached Value yet (Mono); it is taken from the text as
        ' the box itself would take it, within its bounds.
        UnitNumber.Value = Math.Max(UnitNumber.Minimum, Math.Min(UnitNumber.Maximum, CDec(Val(UnitNumber.Text))))
        ' Fields are checked after trimming, so input of only spaces counts as blank; an empty
        ' manager list leaves SelectedIndex at -1 and fails here.
        If TxtName.Text = "" Or TxtId.Text = "" Or TxtLandlord.Text = "" Or ComboManager.SelectedIndex < 0 Then InsertString = My.Resources.MsgBoxGeneral.String5 + vbCrLf + vbCrLf
        Dim CheckDv As New DataView(TheDataSet.Tables("H"))
        If CheckDv.Count > 0 Then
            For i As Integer = 0 To CheckDv.Count - 1
                If CheckDv(i)("House_UserId").ToString = TxtId.Text Then
                    ' Assigned rather than appended, so a duplicate-id message replaces any
                    ' missing-field message.
                    InsertString = "* " + My.Resources.MsgBoxGeneral.String64 + vbCrLf + vbCrLf
                    Exit For
                End If
            Next
        End If
        If InsertString <> "" Then
            MsgBox(InsertString, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
            CheckDv.Dispose()
            Return False
        End If
        Dim Plusnum As Long = 0
        Dim Flag As Integer
        CheckDv.RowFilter = ""
        ' Find needs the view sorted on the searched column, House_Id here.
        CheckDv.Sort = "House_Id"
        Flag = -1
        ' Builds "H" + month + day + counter and raises the counter until Find reports no such
        ' House_Id; for example, the fifth of March with counter 1 gives "H351". The digits are
        ' not padded, so different dates can give equal strings, and the lookup against existing
        ' rows is what keeps the id unused.
        Do
            Plusnum += 1
            IdinMe = "H" + Now.Month.ToString + Now.Day.ToString + Plusnum.ToString
            If IdinMe.Length > 30 Then
                MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Return False
            End If
            Flag = CheckDv.Find(IdinMe)
        Loop While Flag <> -1

        ' Shifts every existing house down one place so the new house, inserted with order 0,
        ' comes first.
        Dim UpCMD As New OleDb.OleDbCommand("Update H Set House_Order=@House_Order where House_Id=@House_Id", strConn)
        UpCMD.Parameters.Add(New OleDb.OleDbParameter("@House_Order", OleDb.OleDbType.BigInt))
        UpCMD.Parameters.Add(New OleDb.OleDbParameter("@House_Id", OleDb.OleDbType.Char))

        Dim InsCMD As New OleDb.OleDbCommand("INSERT INTO H ([House_Id],[House_UserId],[House_Name],[House_Order],[House_CloseYn],[MG_Id]) VALUES(@House_Id,@House_UserId,@House_Name,@House_Order,False,@MG_Id)", strConn)
        InsCMD.Parameters.Add(New OleDb.OleDbParameter("@House_Id", IdinMe))
        InsCMD.Parameters.Add(New OleDb.OleDbParameter("@House_UserId", TxtId.Text))
        InsCMD.Parameters.Add(New OleDb.OleDbParameter("@House_Name", TxtName.Text))
        InsCMD.Parameters.Add(New OleDb.OleDbParameter("@House_Order", 0))
        InsCMD.Parameters.Add(New OleDb.OleDbParameter("@MG_Id", MGId(ComboManager.SelectedIndex)))
        '-----Insert Room Into Database-----
        Dim InsCMD1 As New OleDb.OleDbCommand("INSERT INTO R([House_Id],[Room_Id],[Room_Name],[Room_CloseYn],[Room_Order]) VALUES(@House_Id,@Room_Id,@Room_Name,false,@RoomOrder)", strConn)
        InsCMD1.Parameters.Clear()
        InsCMD1.Parameters.Add(New OleDb.OleDbParameter("@House_Id", OleDb.OleDbType.Char))
        InsCMD1.Parameters.Add(New OleDb.OleDbParameter("@Room_Id", OleDb.OleDbType.Char))
        InsCMD1.Parameters.Add(New OleDb.OleDbParameter("@Room_Name", OleDb.OleDbType.Char))
        InsCMD1.Parameters.Add(New OleDb.OleDbParameter("@RoomOrder", OleDb.OleDbType.BigInt))
        '------Insert Landlord Into DataBase-----
        Dim InsCMD2 As New OleDb.OleDbCommand("Insert Into P(Peop_Id,Peop_Name,Peop_DeleteYN) values(@Peop_Id,@Peop_Name,False)", strConn)
        InsCMD2.Parameters.Clear()
        ' The landlord's people id is derived from the house id, so "H351" gives "L" + "H351" =
        ' "LH351".
        InsCMD2.Parameters.Add(New OleDb.OleDbParameter("@Peop_Id", "L" + IdinMe))
        InsCMD2.Parameters.Add(New OleDb.OleDbParameter("@Peop_Name", TxtLandlord.Text))
        Dim Tran As OleDb.OleDbTransaction = Nothing
        Try
            strConn.Open()
            Tran = strConn.BeginTransaction()
            UpCMD.Transaction = Tran
            InsCMD.Transaction = Tran
            InsCMD1.Transaction = Tran
            InsCMD2.Transaction = Tran
            CheckDv.RowFilter = ""
            ' Runs inside the transaction, so a later failure also rolls back these order changes.
            For i As Integer = 0 To CheckDv.Count - 1
                UpCMD.Parameters("@House_Order").Value = CInt(CheckDv(i)("House_Order")) + 1
                UpCMD.Parameters("@House_Id").Value = CheckDv(i)("House_Id").ToString
                UpCMD.ExecuteNonQuery()
            Next
            InsCMD.ExecuteNonQuery()
            InsCMD2.ExecuteNonQuery()
            ' With no rooms requested the house and landlord rows alone are committed.
            If UnitNumber.Value = 0 Then
                Tran.Commit()
                Tran = Nothing
                Return True
            End If
            '----------Insert Room into Database---------
            Dim LengthString As String = ""
            ' One "0" per digit of the room count, so 12 rooms give "00" and room names end "_01"
            ' through "_12".
            For i As Integer = 1 To (UnitNumber.Value.ToString.Length)
                LengthString += "0"
            Next
            Dim RoomString As String = ""
            Plusnum = 0
            Dim RoomID As String = ""
            Dim CheckRDV As New DataView(TheDataSet.Tables("R"))
            CheckRDV.Sort = "Room_Id"
            Dim ToFlag As Integer = -1
            ' Plusnum is reset once before the loop, not per room, so each room takes the next
            ' counter above the last one used. CheckRDV holds only rows loaded before this save,
            ' and the rising counter is what keeps ids in this batch distinct.
            For k As Decimal = 1 To UnitNumber.Value
                Do
                    Plusnum += 1
                    RoomID = "R" & Now.Year & Now.Month & Now.Day & Plusnum.ToString
                    If RoomID.Length > 30 Then
                        MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                        Return False
                    End If
                    ToFlag = CheckRDV.Find(RoomID)
                Loop While ToFlag <> -1
                RoomString = My.Resources.FormTitle.String4 + "_" + Format(k, LengthString)
                InsCMD1.Parameters("@House_Id").Value = IdinMe
                InsCMD1.Parameters("@Room_Id").Value = RoomID
                InsCMD1.Parameters("@Room_Name").Value = RoomString
                ' Room order starts at 1 and follows the room number.
                InsCMD1.Parameters("@RoomOrder").Value = k
                InsCMD1.ExecuteNonQuery()
            Next
            CheckRDV.Dispose()
            Tran.Commit()
            Tran = Nothing
            Return True
        Catch ex As Exception
            ' The message carries the exception text along with a fixed code that identifies this
            ' step; the Finally block then undoes the transaction.
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "BAP_ANDR1" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Return False
        Finally
            ' Runs on both success and failure, so the house, room and people tables are reloaded
            ' either way.
            ' A transaction still open here was not committed: its writes are undone.
            If Tran IsNot Nothing Then Tran.Rollback()
            strConn.Close()
            InsCMD.Dispose()
            InsCMD1.Dispose()
            UpCMD.Dispose()
            GetHouse()
            GetRoom()
            GetPeople()
            CheckDv.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Clearing IdinMe leaves no house id behind when the form is dismissed.
    ''' </summary>
    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        IdinMe = ""
        Me.Close()
    End Sub
    ''' <summary>
    ''' Resets the inputs and reloads managers; TxtId is left blank here and is set only by Load.
    ''' </summary>
    Public Sub FindingDataRow()
        TxtName.Text = ""
        TxtId.Text = ""
        TxtLandlord.Text = ""
        UnitNumber.Value = 0
        FillInManager()
    End Sub

    Private Sub BeforeAddProperty_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        TxtName.Focus()
    End Sub

    Private Sub BeforeAddProperty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These two edition values hide the button for adding a manager.
        If CurrentAppVersion = "Basic" OrElse CurrentAppVersion = "Trial_Basic" Then
            ButAddH.Visible = False
        End If
        Dim Plusnum As Long = 0
        Dim CheckDv As New DataView(TheDataSet.Tables("H"))
        CheckDv.Sort = "House_UserId"
        Dim Flag As Integer = -1
        ' Proposes a user id of "H" + year + month + day + counter, stopping at the first value
        ' Find does not locate in the House_UserId-sorted view. AddNewDataRow later overwrites
        ' IdinMe with its own id, so this value only seeds TxtId.
        Do
            Plusnum += 1
            IdinMe = "H" & Now.Year & Now.Month & Now.Day & Plusnum.ToString
            If IdinMe.Length > 30 Then
                MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            End If
            Flag = CheckDv.Find(IdinMe)
        Loop While Flag <> -1
        TxtId.Text = IdinMe
        CheckDv.Dispose()
    End Sub
    ''' <summary>
    ''' ReDim with an upper bound of Count gives MGId one more slot than there are managers. The
    ''' first manager in MG_Sort order is preselected when any exist.
    ''' </summary>
    Public Sub FillInManager()
        ComboManager.Items.Clear()
        Dim tempDataView As New DataView(TheDataSet.Tables("MG"))
        tempDataView.Sort = "MG_Sort"
        ReDim MGId(tempDataView.Count)
        If tempDataView.Count > 0 Then
            For i As Integer = 0 To tempDataView.Count - 1
                ComboManager.Items.Add(tempDataView(i)("MG_Name").ToString)
                MGId(i) = tempDataView(i)("MG_Id").ToString
            Next
            ComboManager.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' A non-empty UpdateId after the modal dialog closes means a manager was saved; its name and
    ''' id both go to index 0 so combo and array stay aligned.
    ''' </summary>
    Private Sub ButAddH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddH.Click
        Manager.UpdateId = ""
        Manager.FindingDataRow()
        Manager.ShowDialog()
        If Manager.UpdateId <> "" Then
            ComboManager.Items.Insert(0, Manager.TxtMangeName.Text)
            ComboManager.SelectedIndex = 0
            ' Grows the array by one and shifts every id up one index; for example {a, b, spare}
            ' becomes {new, a, b, spare}.
            ReDim Preserve MGId(MGId.Length)
            For i As Integer = MGId.Length - 1 To 1 Step -1
                MGId(i) = MGId(i - 1)
            Next
            MGId(0) = Manager.UpdateId
        End If
    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    ''' <summary>
    ''' Above 96 DPI, with a form font of 7 pt or more, each top-level control gets a 6.5 pt font
    ''' once.
    ''' </summary>
    Private Sub BeforeAddProperty_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size >= 7 Then
                For Each crl In Me.Controls
                    If crl.Font.Size <> 6.5 Then crl.Font = New Font(Me.Font.Name, 6.5)
                Next
            End If
        End If

    End Sub
End Class

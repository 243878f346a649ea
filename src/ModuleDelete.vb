' Deletes records from the OleDb databases and keeps the in-memory TheDataSet, the main form's
' tree views and the picture folders in step. Most entry points work in two phases. A
' CheckforDelete routine looks each selected id up in TheDataSet tables and sorts it into lists of
' names that may be deleted, need a warning, or are blocked. It blanks the array element of each
' id that must stay, shows one summary MsgBox, and on OK hands the same array to the matching
' AnyWay routine. Arrays are reference types, so that routine sees the blanked elements and skips
' empty strings; it opens the shared connections, runs parameterized deletes per id, closes them
' in Finally and reloads tables through the Get routines.
Imports System.IO
Imports System.Data.OleDb
Module ModuleDelete
    '=============================================================
    Public Sub CheckforDeleteHouse(ByVal theId() As String)
        ' An empty selection does nothing. Each id is tested against three dependent tables in a
        ' fixed order. The first match adds the house name to the warning list, blanks the id and
        ' moves on, so a house is listed at most once and only houses with no match reach the OK
        ' list.
        If theId.Length > 0 Then
            Dim theWarring As String
            Dim theWarningM As String = ""
            Dim theOKDeleteM As String = ""
            ' Find on a DataView needs Sort set to the key column. It returns -1 for an id not
            ' present in H; such an id is neither listed nor blanked, so it still reaches
            ' DeleteHouseAnyWay.
            Dim theDataView2 As New DataView(TheDataSet.Tables("H"))
            theDataView2.Sort = "House_Id"
            Dim theDataView3 As DataView
            Dim theDataView4 As DataView
            Dim theDataView5 As DataView
            Dim theRowIndex As Integer = -1
            ' One view per dependent table is created once and re-filtered for each id rather than
            ' rebuilt inside the loop.
            theDataView3 = New DataView(TheDataSet.Tables("HR"))
            theDataView4 = New DataView(TheDataSet.Tables("Rec"))
            theDataView5 = New DataView(TheDataSet.Tables("HI"))
            For i = 0 To theId.Length - 1
                theRowIndex = theDataView2.Find(theId(i))
                If theRowIndex > -1 Then
                    ' Check House in rental------------------------------------------------------
                    theDataView3.RowFilter = "(" & MakeingHouseRoomString(theId(i), "House_Id") & ") and HR_CloseYn=false"
                    ' An HR row that is not closed (HR_CloseYn false) for this house blocks it;
                    ' closed HR rows do not block and are deleted later with the house.
                    If theDataView3.Count > 0 Then
                        theWarningM &= theDataView2(theRowIndex)("House_Name").ToString & vbCrLf
                        ' Blanking the element is what keeps DeleteHouseAnyWay from touching this
                        ' house.
                        theId(i) = ""
                        Continue For
                    End If
                    ' Check House in Payment Detail----------------------------------------------
                    theDataView4.RowFilter = MakeingHouseRoomString(theId(i), "House_Id")
                    ' Any Rec row matching the same house filter blocks deletion, whatever its
                    ' balance.
                    If theDataView4.Count > 0 Then
                        theWarningM &= theDataView2(theRowIndex)("House_Name").ToString & vbCrLf
                        theId(i) = ""
                        Continue For
                    End If
                    ' Check House in House Inspection----------------------------------------------
                    theDataView5.RowFilter = "House_Id='" & theId(i) & "'"
                    ' The HI check compares House_Id directly instead of going through
                    ' MakeingHouseRoomString like the two checks above.
                    If theDataView5.Count > 0 Then
                        theWarningM &= theDataView2(theRowIndex)("House_Name").ToString & vbCrLf
                        theId(i) = ""
                        Continue For
                    End If
                    ' --------------------------------------------------------------------------
                    theOKDeleteM &= theDataView2(theRowIndex)("House_Name").ToString & vbCrLf
                End If
            Next
            theDataView3.Dispose()
            theDataView4.Dispose()
            theDataView5.Dispose()
            theDataView2.Dispose()
            theWarring = ""
            If theWarningM <> "" Then
                ' Blocked names come first under two resource headings, then the deletable names,
                ' all in one message.
                theWarring &= My.Resources.MsgBoxGeneral.String36 & vbCrLf & My.Resources.MsgBoxGeneral.String79 & vbCrLf & vbCrLf & vbCrLf & theWarningM & vbCrLf

            End If
            If theOKDeleteM <> "" Then
                theWarring &= My.Resources.MsgBoxGeneral.String57 & vbCrLf & theOKDeleteM & vbCrLf

            End If
            ' OK/Cancel is offered only when at least one house passed every check; if all were
            ' blocked the user just sees the list. Example: ids {"A","B"} with A having an open HR
            ' row gives a warning for A, an OK entry for B, and on OK DeleteHouseAnyWay receives
            ' {"","B"}.
            If theWarring <> "" Then
                If theOKDeleteM <> "" Then
                    If MsgBox(theWarring, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Ok Then
                        DeleteHouseAnyWay(theId)
                    End If
                Else
                    MsgBox(theWarring, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs the actual house delete for each non-empty id: removes picture files, the house's HR
    ''' rows, then rows in H, R, HE, HEP and P, and the matching tree nodes. It finishes by
    ''' reloading six cached tables whether or not an error occurred.
    ''' </summary>
    Private Sub DeleteHouseAnyWay(ByVal theId() As String)
        Dim cmdA1 As New OleDbCommand("delete from H where House_Id=@HouseId", strConn)
        Dim cmdA2 As New OleDbCommand("delete from R where House_Id=@HouseId", strConn)
        ' HR deletes go through strConnA while the house tables use strConn, so both connections
        ' must be open during the loop.
        Dim cmdA4 As New OleDbCommand("delete from HR where HR_Id=@HRId", strConnA)
        Dim cmdA5 As New OleDbCommand("delete from HE where House_Id=@HouseId", strConn)
        Dim cmdA6 As New OleDbCommand("delete from HEP where House_Id=@HouseId", strConn)
        ' This HEP view is read for picture file names before the HEP rows are deleted; being
        ' in-memory it still holds them until GetPhoto reloads.
        Dim TheDV As New DataView(TheDataSet.Tables("HEP"))
        Dim cmdA7 As New OleDbCommand("delete from P where Peop_Id=@HouseId", strConn)
        ' OleDb binds parameters by position, so each command's single parameter matches its
        ' single placeholder; the names are only used to look the parameter up below.
        cmdA1.Parameters.Add("@HouseId", OleDbType.Char)
        cmdA2.Parameters.Add("@HouseId", OleDbType.Char)
        cmdA5.Parameters.Add("@HouseId", OleDbType.Char)
        cmdA6.Parameters.Add("@HouseId", OleDbType.Char)
        cmdA7.Parameters.Add("@HouseId", OleDbType.Char)
        cmdA4.Parameters.Add("@HRId", OleDbType.Char)
        Try

            ' DoEvents lets the progress form paint before the UI thread blocks on database work.
            PrograssBarMessage.Show()
            Application.DoEvents()
            ' If either Open throws, Catch shows the error and Finally still closes both
            ' connections and reloads the tables.
            strConn.Open()
            strConnA.Open()

            Dim theDataV As New DataView(TheDataSet.Tables("HR"))
            Dim thePathName0 As String = Application.StartupPath & "\Pictures\House"
            Dim thePathName1 As String = Application.StartupPath & "\Pictures\Equipment"

            For i = 0 To theId.Length - 1
                If theId(i) <> "" Then
                    ' Each HEP row's HouPic_Name is deleted from both the House and the Equipment
                    ' picture folders. File.Delete is silent for a missing file but throws for a
                    ' missing folder, which aborts the remaining ids into Catch.
                    TheDV.RowFilter = "House_Id='" & theId(i) & "'"
                    If TheDV.Count > 0 Then
                        For K = 0 To TheDV.Count - 1
                            File.Delete(thePathName0 & "\" & TheDV(K)("HouPic_Name").ToString)
                            File.Delete(thePathName1 & "\" & TheDV(K)("HouPic_Name").ToString)

                        Next
                    End If
                    ' Every HR row for the house is deleted one by one by HR_Id; open ones cannot
                    ' be among them because CheckforDeleteHouse blanked those houses.
                    theDataV.RowFilter = MakeingHouseRoomString(theId(i), "House_Id")
                    If theDataV.Count > 0 Then
                        For K = 0 To theDataV.Count - 1
                            cmdA4.Parameters("@HRId").Value = theDataV(K)("HR_Id").ToString
                            cmdA4.ExecuteNonQuery()
                        Next
                    End If

                    ' These statements run without a transaction, so an exception partway through
                    ' one house leaves its earlier deletes and all earlier houses committed.
                    cmdA1.Parameters("@HouseId").Value = theId(i)
                    cmdA1.ExecuteNonQuery()
                    cmdA2.Parameters("@HouseId").Value = theId(i)
                    cmdA2.ExecuteNonQuery()
                    cmdA5.Parameters("@HouseId").Value = theId(i)
                    cmdA5.ExecuteNonQuery()
                    cmdA6.Parameters("@HouseId").Value = theId(i)
                    cmdA6.ExecuteNonQuery()
                    ' The P row tied to a house uses the house id prefixed with "L", e.g. house
                    ' "H001" deletes Peop_Id "LH001".
                    cmdA7.Parameters("@HouseId").Value = "L" & theId(i)
                    cmdA7.ExecuteNonQuery()

                    ' The selection is cleared before nodes are removed so no removed node stays
                    ' selected.
                    MDI_Main.TreeView1.SelectedNode = Nothing
                    ' Nodes whose Tag equals the id are removed from the children of both
                    ' top-level nodes of TreeView1; the comparison is a late-bound
                    ' object-to-string equality.
                    For Each m As System.Windows.Forms.TreeNode In MDI_Main.TreeView1.Nodes(0).Nodes
                        If m.Tag = theId(i) Then
                            m.Remove()
                        End If
                    Next
                    For Each m As System.Windows.Forms.TreeNode In MDI_Main.TreeView1.Nodes(1).Nodes
                        If m.Tag = theId(i) Then
                            m.Remove()
                        End If
                    Next
                End If
            Next
            theDataV.Dispose()
        Catch ex As Exception
            ' The code after the resource text tells which routine raised the error.
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "MD_DHAW" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            PrograssBarMessage.Dispose()
            strConn.Close()
            strConnA.Close()
            TheDV.Dispose()
            cmdA1.Dispose()
            cmdA2.Dispose()
            cmdA4.Dispose()
            cmdA5.Dispose()
            cmdA6.Dispose()
            cmdA7.Dispose()
            ' Reloading in Finally makes the cached tables match whatever was committed, including
            ' after a partial failure.
            GetHouse()
            GetRoom()
            Call GetRental()
            GetPeople()
            GetEquip()
            GetPhoto()

        End Try
        ' After any outcome the house tab and the first root node of TreeView1 are selected.
        MDI_Main.TabControl1.SelectedIndex = 0
        MDI_Main.TreeView1.SelectedNode = MDI_Main.TreeView1.Nodes(0)
    End Sub
    '=============================================================
    Public Sub CheckforDeleteTenant(ByVal theId() As String)
        ' Tenant checks: an open HR row or any Rec row with Rec_From equal to the tenant id puts
        ' the name in the warning list. Otherwise a zero Ten_balance allows deletion and a
        ' non-zero balance puts it in the blocked list. Both non-deletable cases blank the id.
        If theId.Length > 0 Then
            Dim theWarring As String
            Dim theWarningM As String = ""
            Dim theOKDeleteM As String = ""
            Dim theNoDeleteM As String = ""
            ' T is sorted on Ten_Id for Find; an id not found stays unblanked and unlisted.
            Dim theDataView2 As New DataView(TheDataSet.Tables("T"))
            theDataView2.Sort = "Ten_Id"
            Dim theDataView3 As DataView
            Dim theDataView4 As DataView
            Dim theRowIndex As Integer = -1
            theDataView3 = New DataView(TheDataSet.Tables("HR"))
            theDataView4 = New DataView(TheDataSet.Tables("Rec"))
            For i = 0 To theId.Length - 1
                theRowIndex = theDataView2.Find(theId(i))
                If theRowIndex > -1 Then
                    ' Check House in rental------------------------------------------------------
                    theDataView3.RowFilter = "Ten_Id='" & theId(i) & "' and HR_CloseYn=false"
                    If theDataView3.Count > 0 Then
                        theWarningM &= theDataView2(theRowIndex)("Ten_Company").ToString & vbCrLf
                        theId(i) = ""
                        Continue For
                    End If
                    ' Check House in Payment Detail----------------------------------------------
                    theDataView4.RowFilter = "Rec_From='" & theId(i) & "'"
                    If theDataView4.Count = 0 Then
                        ' Example: a tenant with no receipts and Ten_balance 12.50 lands in
                        ' theNoDeleteM and is blanked; with 0 it is offered for deletion.
                        If CDec(theDataView2(theRowIndex)("Ten_balance")) = 0 Then
                            theOKDeleteM &= theDataView2(theRowIndex)("Ten_Company").ToString & vbCrLf
                        Else
                            theNoDeleteM &= theDataView2(theRowIndex)("Ten_Company").ToString & vbCrLf
                            theId(i) = ""
                            Continue For
                        End If
                    Else
                        theWarningM &= theDataView2(theRowIndex)("Ten_Company").ToString & vbCrLf
                        theId(i) = ""
                        Continue For

                    End If
                End If
            Next
            theDataView3.Dispose()
            theDataView4.Dispose()
            theWarring = ""
            If theWarningM <> "" Then
                theWarring &= My.Resources.MsgBoxGeneral.String36 & vbCrLf & My.Resources.MsgBoxGeneral.String79 & vbCrLf & vbCrLf & vbCrLf & theWarningM & vbCrLf

            End If
            If theNoDeleteM <> "" Then
                ' Balance-blocked tenants get their own heading between the warned and deletable
                ' lists.
                theWarring &= My.Resources.MsgBoxGeneral.String29 & vbCrLf & My.Resources.MsgBoxGeneral.String6 & vbCrLf & theNoDeleteM & vbCrLf

            End If
            If theOKDeleteM <> "" Then
                theWarring &= My.Resources.MsgBoxGeneral.String57 & vbCrLf & theOKDeleteM & vbCrLf

            End If

            If theWarring <> "" Then
                ' As with houses, OK/Cancel appears only if some tenant is deletable; otherwise
                ' the message is informational.
                If theOKDeleteM <> "" Then
                    If MsgBox(theWarring, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Ok Then
                        DeleteTenantAnyWay(theId)
                    End If
                Else
                    MsgBox(theWarring, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                End If
            End If
            theDataView2.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Deletes, for each remaining tenant, every HR row with that Ten_Id (through strConnA), then
    ''' the T row, and removes matching nodes from the two top-level nodes of TreeView3. Ends on the
    ''' tenant tab after reloading T and HR.
    ''' </summary>
    Private Sub DeleteTenantAnyWay(ByVal theId() As String)
        Dim cmd As New OleDbCommand("delete from T where Ten_Id=@TheId", strConn)
        Dim cmdA As New OleDbCommand("delete from HR where HR_Id=@HRId", strConnA)
        cmd.Parameters.Add("@TheId", OleDbType.Char)
        cmdA.Parameters.Add("@HRId", OleDbType.Char)
        Try
            PrograssBarMessage.Show()
            Application.DoEvents()
            strConn.Open()
            strConnA.Open()
            ' HR rows come from the cached table, so a row added to the database since the last
            ' GetRental would not be found here.
            Dim theDataView1 As New DataView(TheDataSet.Tables("HR"))
            For i = 0 To theId.Length - 1
                If theId(i) <> "" Then
                    theDataView1.RowFilter = "Ten_Id='" & theId(i) & "'"
                    If theDataView1.Count > 0 Then
                        For K = 0 To theDataView1.Count - 1
                            cmdA.Parameters("@HRId").Value = theDataView1(K)("HR_Id").ToString
                            cmdA.ExecuteNonQuery()
                        Next
                    End If

                    cmd.Parameters("@TheId").Value = theId(i)
                    cmd.ExecuteNonQuery()
                    MDI_Main.TreeView3.SelectedNode = Nothing
                    For Each m As System.Windows.Forms.TreeNode In MDI_Main.TreeView3.Nodes(0).Nodes
                        If m.Tag = theId(i) Then
                            m.Remove()
                        End If
                    Next
                    For Each m As System.Windows.Forms.TreeNode In MDI_Main.TreeView3.Nodes(1).Nodes
                        If m.Tag = theId(i) Then
                            m.Remove()
                        End If
                    Next
                End If
            Next
            theDataView1.Dispose()

        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "MD_DTAW" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")

        Finally
            PrograssBarMessage.Dispose()
            strConn.Close()
            strConnA.Close()
            cmd.Dispose()
            cmdA.Dispose()
            ' Both reloads run in Finally so the cache reflects partial work after an error.
            GetTenant()
            GetRental()
        End Try
        MDI_Main.TabControl1.SelectedIndex = 1
        MDI_Main.TreeView3.SelectedNode = MDI_Main.TreeView3.Nodes(0)
    End Sub
    '================================================================
    Public Sub DeleteAccountTransfer(ByVal TheId() As String)
        ' Deletes transfers with only a Yes/No confirmation and no dependency check. Blank ids are
        ' skipped; the reload and CheckforReload run only when every delete succeeded, since they
        ' sit inside Try.
        If TheId.Length > 0 Then
            If MsgBox(My.Resources.MsgBoxGeneral.String48, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                ' The progress form is shown before Try, and Finally disposes it on both paths.
                PrograssBarMessage.Show()
                Application.DoEvents()
                Dim theCMD3A As New OleDbCommand("Delete from [Tran] WHERE [Tran_Id] = @TranId", strConnA)
                theCMD3A.Parameters.Add("@TranId", OleDbType.Char)
                Try
                    strConnA.Open()
                    For i = 0 To TheId.Length - 1
                        If TheId(i) <> "" Then
                            theCMD3A.Parameters("@TranId").Value = TheId(i)
                            theCMD3A.ExecuteNonQuery()
                        End If
                    Next
                    getTransfer()
                    MDI_Main.CheckforReload()
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "MD_DAT" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    PrograssBarMessage.Dispose()
                    strConnA.Close()
                    theCMD3A.Dispose()
                End Try
            End If
        End If
    End Sub
    '================================================================
    Public Sub DeleteHouseInspection(ByVal theId() As String)
        ' Deletes each inspection in this order: the HI row, its picture files named in HIP, the
        ' HIP rows, the HIAI rows of each of its areas, then the HIA rows. Picture failures are
        ' reported per file and do not stop the loop; database failures jump to Catch and skip the
        ' reloads.
        If theId.Length > 0 Then
            If MsgBox(My.Resources.MsgBoxGeneral.String48, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                ' Cached HIP rows supply the picture names; they remain readable after the
                ' database rows go because the view is over TheDataSet.
                Dim theThreshold As New DataView(TheDataSet.Tables("HIP"))
                Dim theCmd4 As New OleDbCommand("Delete from HI Where HI_Id=@HIId", strConnI)
                theCmd4.Parameters.Add("@HIId", OleDbType.Char)
                Dim theCmd5 As New OleDbCommand("Delete from HIP where HI_Id=@HIId", strConnI)
                theCmd5.Parameters.Add("@HIId", OleDbType.Char)
                Dim theCmd6 As New OleDbCommand("Delete from HIA where HI_Id=@HIId", strConnI)
                theCmd6.Parameters.Add("@HIId", OleDbType.Char)
                Dim theCmd6A As New OleDbCommand("Delete from HIAI where Area_Id=@AreaId", strConnI)
                theCmd6A.Parameters.Add(New OleDbParameter("@AreaId", OleDbType.Char))

                Dim theDataView As New DataView(TheDataSet.Tables("HIA"))

                Try
                    PrograssBarMessage.Show()
                    Application.DoEvents()
                    strConnI.Open()
                    Dim thePictureDirectory As String = Application.StartupPath & "\Pictures\House Inspection"
                    For i = 0 To theId.Length - 1
                        If theId(i) <> "" Then
                            theCmd4.Parameters("@HIId").Value = theId(i)
                            theCmd4.ExecuteNonQuery()
                            theThreshold.RowFilter = "HI_Id='" & theId(i) & "'"
                            If theThreshold.Count > 0 Then
                                For K = 0 To theThreshold.Count - 1
                                    ' This inner Try keeps one missing or locked file from
                                    ' aborting the rest of the inspection delete.
                                    Try
                                        File.Delete(thePictureDirectory & "\" & theThreshold(K)("Pic_Name").ToString)
                                    Catch ex As Exception
                                        MsgBox(My.Resources.MsgBoxGeneral.String31 & "HI_UDR2" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                                    End Try
                                Next
                            End If
                            theCmd5.Parameters("@HIId").Value = theId(i)
                            theCmd5.ExecuteNonQuery()
                            ' Area ids are taken from the cached HIA rows so their HIAI rows can
                            ' be removed before the HIA rows themselves.
                            theDataView.RowFilter = "HI_Id='" & theId(i) & "'"
                            If theDataView.Count > 0 Then
                                For A = 0 To theDataView.Count - 1
                                    theCmd6A.Parameters("@AreaId").Value = theDataView(A)("Area_Id").ToString
                                    theCmd6A.ExecuteNonQuery()
                                Next
                            End If
                            theCmd6.Parameters("@HIId").Value = theId(i)
                            theCmd6.ExecuteNonQuery()
                        End If
                    Next
                    ' All four inspection tables are reloaded because each was written above.
                    getHouseIspection()
                    getHouseIspection_Area()
                    getHouseIspection_Item()
                    getHouseIspection_Picture()
                    MDI_Main.CheckforReload()
                Catch ex As Exception
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "MD_DHI" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    PrograssBarMessage.Dispose()
                    strConnI.Close()
                    theThreshold.Dispose()
                    theDataView.Dispose()
                    theCmd4.Dispose()
                    theCmd5.Dispose()
                    theCmd6A.Dispose()
                    theCmd6.Dispose()
                End Try
            End If
        End If
    End Sub
    '=================================================================
    Public Function CheckforDeleteReceived(ByVal theId() As String) As Boolean
        ' Every id found in Rec is listed for confirmation; there are no blocking rules. Returns
        ' True only after the user chooses OK and DeleteReceivedAnyWay runs. On Cancel, on no
        ' matching ids or on an empty array, execution reaches End Function and the Boolean
        ' default False is returned.
        If theId.Length > 0 Then
            Dim theWarningM As String = ""
            Dim theWarring As String
            Dim theDataView As New DataView(TheDataSet.Tables("Rec"))
            theDataView.Sort = "Rec_Id"
            Dim theRowIndex As Integer = -1
            For i = 0 To theId.Length - 1
                theRowIndex = theDataView.Find(theId(i))
                If theRowIndex > -1 Then
                    theWarningM &= theId(i) & vbCrLf
                End If
            Next
            theDataView.Dispose()
            theWarring = ""
            If theWarningM <> "" Then
                theWarring &= My.Resources.MsgBoxGeneral.String57 & vbCrLf & vbCrLf & theWarningM
                theWarring &= vbCrLf
            End If

            If theWarring <> "" Then
                If theWarningM <> "" Then
                    If MsgBox(theWarring, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Ok Then
                        DeleteReceivedAnyWay(theId)
                        Return True
                    End If
                Else
                    MsgBox(theWarring, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                    Return False
                End If
            End If


        End If
    End Function
    ''' <summary>
    ''' Deletes each receipt and undoes its effect on stored totals. For a receipt with Rec_Balance
    ''' 0 the RecD lines are summed per PP_Id, adding received lines (RD_RecOrExp true) and
    ''' subtracting the others. After RecP, RecD and Rec are deleted, the sums are subtracted from
    ''' the tenant's HR keep amounts and Ten_Balance, or from Peop_Balance when the payer is not a
    ''' tenant.
    ''' </summary>
    Private Sub DeleteReceivedAnyWay(ByVal theId() As String)

        Dim cmd1A As New OleDbCommand("delete from RecP Where Rec_Id = @RecId", strConnA)
        cmd1A.Parameters.Add("@RecId", OleDbType.Char)
        Dim cmd2A As New OleDbCommand("delete from RecD Where Rec_Id=@RecId", strConnA)
        cmd2A.Parameters.Add("@RecId", OleDbType.Char)
        Dim CMD3 As New OleDbCommand("delete from Rec Where Rec_Id=@RecId", strConnA)
        CMD3.Parameters.Add("@RecId", OleDbType.Char)

        ' HR_KeepBone and HR_KeepDeposit are set to absolute values computed from the cached row,
        ' not adjusted in SQL.
        Dim theCommand As New OleDbCommand("Update HR Set HR_KeepBone=@HR_KeepBone , HR_KeepDeposit=@HR_KeepDeposit Where HR_Id=@HR_Id", strConnA)
        theCommand.Parameters.Add("@HR_KeepBone", OleDbType.Double)
        theCommand.Parameters.Add("@HR_KeepDeposit", OleDbType.Double)
        theCommand.Parameters.Add("@HR_Id", OleDbType.Char)

        ' T and P live behind strConn while receipts and HR are behind strConnA.
        Dim theCommandT As New OleDbCommand("Update T Set Ten_Balance=@Ten_Balance Where Ten_Id=@Ten_Id", strConn)
        theCommandT.Parameters.Add("@Ten_Balance", OleDbType.Double)
        theCommandT.Parameters.Add("@Ten_Id", OleDbType.Char)

        Dim theCommandP As New OleDbCommand("Update P Set Peop_Balance=@Peop_Balance Where Peop_Id=@Peop_Id", strConn)
        theCommandP.Parameters.Add("@Peop_Balance", OleDbType.Double)
        theCommandP.Parameters.Add("@Peop_Id", OleDbType.Char)

        Try
            PrograssBarMessage.Show()
            Application.DoEvents()
            strConn.Open()
            strConnA.Open()
            strConnC.Open()

            Dim theFrom As String = ""
            Dim theHouseId As String = ""
            Dim theWhatFrom As String

            Dim theDV1 As New DataView(TheDataSet.Tables("Rec"))
            theDV1.RowFilter = ""
            theDV1.Sort = "Rec_Id"
            Dim RowiIndex As Integer = -1
            Dim theDV2 As New DataView(TheDataSet.Tables("RecD"))
            Dim theDV3 As New DataView(TheDataSet.Tables("HR"))
            Dim theDV4 As New DataView(TheDataSet.Tables("P"))
            Dim rowIndex2 As Integer = -1
            Dim theDVT As New DataView(TheDataSet.Tables("T"))
            For i = 0 To theId.Length - 1
                If theId(i) <> "" Then
                    ' The three totals restart at zero for each receipt; when Rec_Balance is
                    ' non-zero they stay zero, so the updates below rewrite the current values
                    ' unchanged.
                    Dim theTotalDeposit As Decimal = 0 'is deposite
                    Dim theTotalTotalBone As Decimal = 0 'is Bone
                    Dim theAccountTransfer As Decimal = 0
                    Dim theExpTran As String
                    RowiIndex = theDV1.Find(theId(i))
                    If RowiIndex > -1 Then
                        If CDec(theDV1(RowiIndex)("Rec_Balance")) = 0 Then
                            theDV2.RowFilter = "Rec_Id='" & theId(i) & "'"
                            If theDV2.Count > 0 Then
                                For c = 0 To theDV2.Count - 1
                                    ' Only the PP_Bone, PP_Deposi and PP_Account lines affect
                                    ' totals; other PP_Id values are ignored.
                                    theExpTran = theDV2(c)("PP_Id").ToString
                                    If theExpTran = "PP_Bone" Then
                                        If CBool(theDV2(c)("RD_RecOrExp")) Then
                                            theTotalTotalBone += CDec(theDV2(c)("RD_Total"))
                                        Else
                                            theTotalTotalBone -= CDec(theDV2(c)("RD_Total"))
                                        End If
                                    ElseIf theExpTran = "PP_Deposi" Then
                                        If CBool(theDV2(c)("RD_RecOrExp")) Then
                                            ' Example: lines PP_Deposi 500 received, PP_Deposi 100
                                            ' not received and PP_Account 50 received give
                                            ' theTotalDeposit 400 and theAccountTransfer 50.
                                            theTotalDeposit += CDec(theDV2(c)("RD_Total"))
                                        Else
                                            theTotalDeposit -= CDec(theDV2(c)("RD_Total"))
                                        End If
                                    ElseIf theExpTran = "PP_Account" Then
                                        If CBool(theDV2(c)("RD_RecOrExp")) Then
                                            theAccountTransfer += CDec(theDV2(c)("RD_Total"))
                                        Else
                                            theAccountTransfer -= CDec(theDV2(c)("RD_Total"))
                                        End If
                                    End If
                                Next
                            End If
                        End If
                        ' Payer and house are read before the deletes, because the reloads below
                        ' rebuild the Rec table this row belongs to.
                        theFrom = theDV1(RowiIndex)("Rec_From").ToString
                        theHouseId = theDV1(RowiIndex)("House_Id").ToString
                        cmd1A.Parameters("@RecId").Value = theId(i)
                        cmd1A.ExecuteNonQuery()
                        cmd2A.Parameters("@RecId").Value = theId(i)
                        cmd2A.ExecuteNonQuery()
                        CMD3.Parameters("@RecId").Value = theId(i)
                        CMD3.ExecuteNonQuery()
                        ' The receipt tables are reloaded right after each receipt's deletes,
                        ' before its balance updates.
                        getReceivePayment()
                        GetReceiveDetail()
                        GetReceive()

                        ' The first character of Rec_From picks the payer type; an empty Rec_From
                        ' makes Substring throw and sends the whole loop to Catch.
                        theWhatFrom = theFrom.Substring(0, 1)
                        If theWhatFrom = "T" Then
                            ' The HR row is matched on tenant and house together, and only the
                            ' first match is updated. Continuing the example, HR_KeepDeposit 900
                            ' becomes 500.
                            theDV3.RowFilter = "Ten_Id='" & theFrom & "' and House_Id='" & theHouseId & "'"
                            If theDV3.Count > 0 Then
                                theCommand.Parameters("@HR_KeepBone").Value = CDec(theDV3(0)("HR_KeepBone")) - theTotalTotalBone
                                theCommand.Parameters("@HR_KeepDeposit").Value = CDec(theDV3(0)("HR_KeepDeposit")) - theTotalDeposit
                                theCommand.Parameters("@HR_Id").Value = theDV3(0)("HR_Id").ToString
                                theCommand.ExecuteNonQuery()
                            End If
                            theDVT.RowFilter = ""
                            theDVT.Sort = "Ten_Id"
                            rowIndex2 = theDVT.Find(theFrom)
                            If rowIndex2 > -1 Then
                                ' Ten_Balance has the account total subtracted, e.g. 200 becomes
                                ' 150 with the example's 50.
                                theCommandT.Parameters("@Ten_Balance").Value = CDec(theDVT(rowIndex2)("Ten_Balance")) - theAccountTransfer
                                theCommandT.Parameters("@Ten_Id").Value = theFrom
                                theCommandT.ExecuteNonQuery()
                            End If
                            ' GetRental and GetTenant are called inside the loop, after each
                            ' receipt's updates.
                            GetRental()
                            GetTenant()
                            ' Runs only when the HR filter above matched a row; the Else branch
                            ' for non-tenant payers makes no such call.
                            If theDV3.Count > 0 Then ChangeingLastPaymentDate(theDV3(0)("HR_Id").ToString)
                        Else
                            theDV4.RowFilter = ""
                            theDV4.Sort = "Peop_Id"
                            rowIndex2 = theDV4.Find(theFrom)
                            If rowIndex2 > -1 Then
                                ' Non-tenant payers only have the account transfer total reversed;
                                ' bone and deposit totals are not applied to P.
                                theCommandP.Parameters("@Peop_Balance").Value = CDec(theDV4(rowIndex2)("Peop_Balance")) - theAccountTransfer
                                theCommandP.Parameters("@Peop_Id").Value = theFrom
                                theCommandP.ExecuteNonQuery()
                            End If
                            GetPeople()
                        End If

                    End If
                End If
            Next
            PrograssBarMessage.Dispose()
            MDI_Main.CheckforReload()

            theDV1.Dispose()
            theDV2.Dispose()
            theDV3.Dispose()
            theDV4.Dispose()
            theDVT.Dispose()
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "MD_DRAW" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            PrograssBarMessage.Dispose()
            strConn.Close()
            strConnA.Close()
            strConnC.Close()
            cmd1A.Dispose()
            cmd2A.Dispose()
            CMD3.Dispose()
            theCommand.Dispose()
            theCommandT.Dispose()
            theCommandP.Dispose()


        End Try
    End Sub
    '==================================================================
    Public Sub CheckforDeleteRental(ByVal theId() As String)
        If theId.Length > 0 Then
            Dim theWarring As String
            Dim theWarringCanNotM As String = ""
            Dim theWarringAnyWM As String = ""
            Dim theWarringOKM As String = ""
            Dim theDataView As New DataView(TheDataSet.Tables("HR"))
            Dim TheDataView2 As DataView
            Dim thwRowIndex As Integer = -1
            TheDataView2 = New DataView(TheDataSet.Tables("Rec"))
            For i = 0 To theId.Length - 1
                theDataView.RowFilter = ""
                theDataView.Sort = "HR_Id"
                ' Find needs the HR_Id sort; clearing RowFilter first makes Find search all cached
                ' rows.
                thwRowIndex = theDataView.Find(theId(i))
                If thwRowIndex > -1 Then
                    If CDec(theDataView(thwRowIndex)("HR_KeepDeposit")) = 0 And CDec(theDataView(thwRowIndex)("HR_Keepbone")) = 0 Then
                        TheDataView2.RowFilter = "HR_Id='" & theId(i) & "'"
                        If TheDataView2.Count = 0 Then
                            ' Each entry is a resource label followed by the name
                            ' FindingRentalHouseRoomName returns for the row's House_Id.
                            theWarringOKM &= My.Resources.FormTitle.String6 & " - " & FindingRentalHouseRoomName(theDataView(thwRowIndex)("House_Id").ToString) & vbCrLf
                        Else
                            theWarringAnyWM &= My.Resources.FormTitle.String6 & " - " & FindingRentalHouseRoomName(theDataView(thwRowIndex)("House_Id").ToString) & vbCrLf
                            theId(i) = ""
                        End If
                    Else
                        theWarringCanNotM &= My.Resources.FormTitle.String6 & " - " & FindingRentalHouseRoomName(theDataView(thwRowIndex)("House_Id").ToString) & vbCrLf
                        theId(i) = ""
                    End If


                End If
            Next
            TheDataView2.Dispose()
            theWarring = ""
            If theWarringAnyWM <> "" Then
                theWarring &= My.Resources.MsgBoxGeneral.String36 & vbCrLf & My.Resources.MsgBoxGeneral.String79 & vbCrLf & vbCrLf & vbCrLf & theWarringAnyWM
                theWarring &= vbCrLf
            End If
            If theWarringCanNotM <> "" Then
                theWarring &= My.Resources.MsgBoxGeneral.String29 & vbCrLf & My.Resources.MsgBoxGeneral.String6 & vbCrLf & vbCrLf & theWarringCanNotM
                theWarring &= vbCrLf & vbCrLf
            End If

            If theWarringOKM <> "" Then
                theWarring &= My.Resources.MsgBoxGeneral.String57 & vbCrLf & vbCrLf & theWarringOKM
                theWarring &= vbCrLf & vbCrLf
            End If

            ' OK/Cancel is shown whenever any list is non-empty. If every id was blanked, OK still
            ' calls DeleteRentalAnyway, which deletes nothing but runs its reloads and tree
            ' refills.
            If theWarring <> "" Then
                If MsgBox(theWarring, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Ok Then
                    Call DeleteRentalAnyway(theId)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes each non-empty HR_Id from HR, the UBTable01 rows whose UBfield_01 holds it, the Even
    ''' rows whose CE_Refence holds it, and the picture folder of the same name. Then it reloads the
    ''' affected tables and rebuilds both tree views with the given sort orders. Being Public, it
    ''' can be called without the check routine.
    ''' </summary>
    Public Sub DeleteRentalAnyway(ByVal theId() As String)
        If theId.Length > 0 Then
            Dim CmdA4 As New OleDbCommand("delete from HR Where HR_Id = @HRId", strConnA)
            CmdA4.Parameters.Add(New OleDbParameter("@HRId", OleDbType.Char))
            Dim cmdA5 As New OleDbCommand("Delete from UBTable01 Where UBfield_01=@HR_Id", strConnA)
            cmdA5.Parameters.Add(New OleDbParameter("@HR_Id", OleDbType.Char))
            Dim cmd As New OleDbCommand("delete from Even Where CE_Refence = @HRId", strConnC)
            cmd.Parameters.Add(New OleDbParameter("@HRId", OleDbType.Char))
            Dim theDataView As New DataView(TheDataSet.Tables("HR"))
            Dim theKey As String = ""
            Try

                PrograssBarMessage.Show()
                Application.DoEvents()
                ' Only strConnA and strConnC are opened here.
                strConnA.Open()
                strConnC.Open()

                For i = 0 To theId.Length - 1
                    If theId(i) <> "" Then
                        CmdA4.Parameters("@HRId").Value = theId(i)
                        CmdA4.ExecuteNonQuery()
                        cmdA5.Parameters("@HR_Id").Value = theId(i)
                        cmdA5.ExecuteNonQuery()
                        cmd.Parameters("@HRId").Value = theId(i)
                        cmd.ExecuteNonQuery()
                        ' The lease's contract scans are kept in a folder named by its id.
                        If Directory.Exists(Application.StartupPath & "\Pictures\" & theId(i)) Then Directory.Delete(Application.StartupPath & "\Pictures\" & theId(i), True)

                    End If
                Next
                GetRental()
                getTemplateStructure()
                GetCalendarEven()
                MDI_Main.FillInTreeViewHouse("House_Order, House_Name")
                MDI_Main.FillInTreeViewTenant("Ten_Order,Ten_Company")
                MDI_Main.CheckforReload()
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "MD_DRA" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                PrograssBarMessage.Dispose()
                strConnA.Close()
                strConnC.Close()
                strConn.Close()
                cmd.Dispose()
                CmdA4.Dispose()
                cmdA5.Dispose()
                theDataView.Dispose()

            End Try

        End If
    End Sub
    '=============================================================================
    Public Sub CheckForDeleteEvent(ByVal theId() As String)
        ' Events with CE_Number 0 are deletable. Events with an empty CE_Refence are listed under
        ' their own heading but left unblanked, so they are deleted as well. Events with a
        ' reference are warned about and blanked. Ids not found in CE also stay in the array.
        If theId.Length > 0 Then
            Dim theWarring As String
            Dim theWarringOKM As String = ""
            Dim theWarringNoM As String = ""
            Dim theWarningM As String = ""
            Dim TheDataview As New DataView(TheDataSet.Tables("CE"))
            Dim theRowindex As Integer = -1
            Dim theTitle As String = ""
            For i = 0 To theId.Length - 1 ' call every Even
                TheDataview.RowFilter = ""
                TheDataview.Sort = "CE_Id"
                theRowindex = TheDataview.Find(theId(i))
                If theRowindex >= 0 Then
                    If TheDataview(theRowindex)("CE_Number") = 0 Then 'This even is reminder OK.
                        theWarringOKM &= TheDataview(theRowindex)("CE_Title").ToString & vbCrLf
                    ElseIf TheDataview(theRowindex)("CE_Refence") = "" Then
                        theWarringNoM &= TheDataview(theRowindex)("CE_Title").ToString & vbCrLf
                    Else
                        ' Title placeholders <%0%> and <%4%> are filled from the ReminRental and
                        ' ReminContract columns of the first S row, so S must hold at least one
                        ' row.
                        theTitle = TheDataview(theRowindex)("CE_Title").ToString.Replace("<%0%>", TheDataSet.Tables("S").Rows(0)("ReminRental").ToString)
                        theTitle = theTitle.Replace("<%4%>", TheDataSet.Tables("S").Rows(0)("ReminContract").ToString)
                        theWarningM &= theTitle & vbCrLf
                        theId(i) = "" 'Get ride of it.
                    End If
                End If
            Next
            '.......................................................................................
            theWarring = ""
            If theWarningM <> "" Then
                theWarring &= My.Resources.MsgBoxGeneral.String24 & vbCrLf & theWarningM & vbCrLf
            End If
            If theWarringOKM <> "" Then
                theWarring &= My.Resources.MsgBoxGeneral.String57 & vbCrLf & theWarringOKM & vbCrLf
            End If
            If theWarringNoM <> "" Then
                theWarring &= My.Resources.MsgBoxGeneral.String52 & vbCrLf & My.Resources.MsgBoxGeneral.String59 & vbCrLf & theWarringNoM & vbCrLf
            End If
            ' OK/Cancel appears whenever any list is non-empty, even if every id was blanked.
            If theWarring <> "" Then
                If MsgBox(theWarring, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Ok Then
                    DeleteEvenAnyway(theId)
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Deletes Even rows by CE_Id for non-empty ids without a progress form. GetCalendarEven runs
    ''' in Finally, so the event cache is reloaded even after an error.
    ''' </summary>
    Public Sub DeleteEvenAnyway(ByVal theId() As String)
        If theId.Length > 0 Then
            Dim theCmd As New OleDbCommand("Delete from Even where CE_Id=@CE_Id", strConnC)
            theCmd.Parameters.Add("@CE_Id", OleDbType.Char)
            Try
                strConnC.Open()
                For i = 0 To theId.Length - 1
                    If theId(i) <> "" Then
                        theCmd.Parameters("@CE_Id").Value = theId(i)
                        theCmd.ExecuteNonQuery()
                    End If
                Next
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "MD_DEA" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                strConnC.Close()
                GetCalendarEven()
                theCmd.Dispose()
            End Try
        End If
    End Sub
End Module

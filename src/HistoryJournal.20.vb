' Exports one accounting period's figures to a UTF-8 text file laid out as comma-separated rows.
' The selected period row supplies an identifier that prefixes the names of seven database tables.
' All seven tables are loaded into one DataSet before any output is written. The file then runs
' through fixed sections in order: a header, purpose and tax tables for each house, tenant and
' owner balances, payment methods and accounts. Labels come from other forms' controls and from
' resource strings, and every amount goes through CheckNegativeWithCurrence with its commas
' removed so that each figure stays in a single CSV field.
Imports System.Data.OleDb
Imports System.IO
Imports System.Text

Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the export for the period chosen in CombName to FileNameStr. When nothing is selected
    ''' or no period row matches, it returns without creating a file or showing any message.
    ''' </summary>
    Private Sub CreateCSVfile_60(ByVal FileNameStr As String)
        If CombName.SelectedIndex >= 0 Then
            ' NameArr is read at the same index as the combo box, so both must hold their entries
            ' in matching order.
            TheDataView_NP.RowFilter = "PirorId='" & NameArr(CombName.SelectedIndex) & "'"
            ' Every row left by the filter has the same PirorId, so the sort only decides which
            ' row is Item(0): the one with the earliest start date, whose dates appear in the
            ' header.
            TheDataView_NP.Sort = "PirorStartDate"
            If TheDataView_NP.Count > 0 Then
                ' Amount, received and Expend are shared by every section below and are reset or
                ' reassigned before use in each one, so no running total carries from one section
                ' into the next.
                Dim Amount As Decimal = 0, received As Decimal = 0, Expend As Decimal = 0
                Dim counter As Integer = -1, i As Integer
                Dim DataSetPirorL As New DataSet
                Dim dataAdapPirorL_NP As OleDbDataAdapter = Nothing
                Try
                    ' Table names are built by appending a suffix to the period identifier, so a
                    ' period "X1" reads table "X1House". Each result is stored in the DataSet
                    ' under the bare suffix, so later code can find it without knowing the
                    ' identifier.
                    dataAdapPirorL_NP = New OleDbDataAdapter("select * from " & TheDataView_NP.Item(0).Item("PirorId").ToString & "House", strConnP)
                    dataAdapPirorL_NP.Fill(DataSetPirorL, "House")
                    dataAdapPirorL_NP.Dispose()
                    dataAdapPirorL_NP = New OleDbDataAdapter("select * from " & TheDataView_NP.Item(0).Item("PirorId").ToString & "PP", strConnP)
                    dataAdapPirorL_NP.Fill(DataSetPirorL, "PP")
                    dataAdapPirorL_NP.Dispose()
                    dataAdapPirorL_NP = New OleDbDataAdapter("select * from " & TheDataView_NP.Item(0).Item("PirorId").ToString & "Tax", strConnP)
                    dataAdapPirorL_NP.Fill(DataSetPirorL, "Tax")
                    dataAdapPirorL_NP.Dispose()
                    dataAdapPirorL_NP = New OleDbDataAdapter("select * from " & TheDataView_NP.Item(0).Item("PirorId").ToString & "T", strConnP)
                    dataAdapPirorL_NP.Fill(DataSetPirorL, "T")
                    dataAdapPirorL_NP.Dispose()
                    dataAdapPirorL_NP = New OleDbDataAdapter("select * from " & TheDataView_NP.Item(0).Item("PirorId").ToString & "P", strConnP)
                    dataAdapPirorL_NP.Fill(DataSetPirorL, "P")
                    dataAdapPirorL_NP.Dispose()
                    dataAdapPirorL_NP = New OleDbDataAdapter("select * from " & TheDataView_NP.Item(0).Item("PirorId").ToString & "A", strConnP)
                    dataAdapPirorL_NP.Fill(DataSetPirorL, "A")
                    dataAdapPirorL_NP.Dispose()
                    dataAdapPirorL_NP = New OleDbDataAdapter("select * from " & TheDataView_NP.Item(0).Item("PirorId").ToString & "How", strConnP)
                    dataAdapPirorL_NP.Fill(DataSetPirorL, "How")
                Catch ex As Exception
                    ' Any failure while loading the seven tables shows the error with its code and
                    ' abandons the export before the output file is opened.
                    MsgBox(My.Resources.MsgBoxGeneral.String31 & "HJ_CH60" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    Exit Sub
                Finally
                    dataAdapPirorL_NP.Dispose()
                    DataSetPirorL.Dispose()
                End Try

                ' There is one view per loaded table. Only the house view is filtered below; the
                ' others are written in their stored order.
                Dim TheDataViewH As New DataView(DataSetPirorL.Tables("House"))
                Dim TheDataViewPP As New DataView(DataSetPirorL.Tables("PP"))
                Dim TheDataViewTax As New DataView(DataSetPirorL.Tables("Tax"))
                Dim TheDataViewT As New DataView(DataSetPirorL.Tables("T"))
                Dim TheDataViewP As New DataView(DataSetPirorL.Tables("P"))
                Dim TheDataViewA As New DataView(DataSetPirorL.Tables("A"))
                Dim TheDataViewHow As New DataView(DataSetPirorL.Tables("How"))
                Dim filewriter As StreamWriter = Nothing
                Dim j, k, l, m, n, o, p As Integer

                Try
                    ' The second argument False overwrites any existing file at FileNameStr
                    ' instead of appending to it.
                    filewriter = New StreamWriter(FileNameStr, False, Encoding.UTF8)

                    '-----------------------Begin  Header of ALVERO RentalGuy -------------------
                    filewriter.WriteLine(Me.Text)
                    ' The period line shows the start and end dates of the earliest matching
                    ' period row, each passed through TranslateDateFromDB and joined by " ~ ".
                    filewriter.WriteLine(MDI_Main.FileMenu_Yearly.Text & " " & Add_Received.LblPirorTitle.Text & ": " & TranslateDateFromDB(TheDataView_NP.Item(0).Item("PirorStartDate").ToString) & " ~ " & TranslateDateFromDB(TheDataView_NP.Item(0).Item("PirorEndDate").ToString))

                    '=================================================================================Houses
                    If CombItems.SelectedIndex = 0 Then
                        ' Index 0 of CombItems exports every house. A higher index limits output
                        ' to the house whose House_Id sits at the same index in ItemArr. With no
                        ' selection, the view keeps its initial unfiltered state.
                        TheDataViewH.RowFilter = ""
                    ElseIf CombItems.SelectedIndex > 0 Then
                        TheDataViewH.RowFilter = "House_Id='" & ItemArr(CombItems.SelectedIndex) & "'"
                    End If

                    If TheDataViewH.Count > 0 Then
                        For i = 0 To TheDataViewH.Count - 1
                            filewriter.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                            filewriter.WriteLine("")
                            filewriter.WriteLine(MDI_Main.AddMenu_AddHouse.Text & " - " & TheDataViewH.Item(i).Item("House_Name").ToString)
                            ' The company-name line is written only when the house table has
                            ' exactly five columns. With any other count, the block goes straight
                            ' to the manager name.
                            If TheDataViewH.Table.Columns.Count = 5 Then
                                filewriter.WriteLine(Manager.LblCompanyName.Text & ": " & TheDataViewH.Item(i).Item("MG_CompanyName").ToString)
                            End If

                            filewriter.WriteLine(My.Resources.FormTitle.String53 & ": " & TheDataViewH.Item(i).Item("MG_Name").ToString)
                            filewriter.WriteLine(My.Resources.FormTitle.String7 & ": " & TheDataViewH.Item(i).Item("House_Address").ToString)
                            filewriter.WriteLine("")

                            ' Purpose block: one row per PP entry, with received, expended and
                            ' combined columns for the current house.
                            filewriter.WriteLine(Purpose.DataGridView1.Columns("PP_Name").HeaderText & "," & My.Resources.FormTitle.String42 & "," & My.Resources.FormTitle.String43 & "," & My.Resources.FormTitle.String50)
                            received = 0
                            Expend = 0

                            If TheDataViewPP.Count > 0 Then
                                For j = 0 To TheDataViewPP.Count - 1
                                    ' The PP table holds a separate pair of amount columns for
                                    ' each house, named by the trimmed House_Id plus
                                    ' "ReceivedAmount" or "ExpendAmount"; a house id "H1" reads
                                    ' "H1ReceivedAmount". The house loop therefore selects columns
                                    ' here rather than rows.
                                    received += CDec(TheDataViewPP.Item(j).Item(TheDataViewH.Item(i).Item("House_Id").ToString.Trim & "ReceivedAmount"))
                                    Expend += CDec(TheDataViewPP.Item(j).Item(TheDataViewH.Item(i).Item("House_Id").ToString.Trim & "ExpendAmount"))
                                    ' The row figure is the sum of the two columns, not their
                                    ' difference: 100 received and 40 expended prints 140.
                                    Amount = CDec(TheDataViewPP.Item(j).Item(TheDataViewH.Item(i).Item("House_Id").ToString.Trim & "ReceivedAmount")) + CDec(TheDataViewPP.Item(j).Item(TheDataViewH.Item(i).Item("House_Id").ToString.Trim & "ExpendAmount"))
                                    ' Only the name goes through CsvField; the amounts instead
                                    ' have their commas stripped after formatting.
                                    filewriter.WriteLine(CsvField(TheDataViewPP.Item(j).Item("PP_Name").ToString) & "," & CheckNegativeWithCurrence(CDec(TheDataViewPP.Item(j).Item(TheDataViewH.Item(i).Item("House_Id").ToString.Trim & "ReceivedAmount"))).Replace(",", "") & "," & CheckNegativeWithCurrence(CDec(TheDataViewPP.Item(j).Item(TheDataViewH.Item(i).Item("House_Id").ToString.Trim & "ExpendAmount"))).Replace(",", "") & "," & CheckNegativeWithCurrence(Amount).Replace(",", ""))
                                Next
                            End If
                            ' Totals row. received and Expend were cleared just before this block,
                            ' so the sums cover only this house's purpose rows.
                            Amount = received + Expend
                            filewriter.WriteLine(My.Resources.FormTitle.String18 & "," & CheckNegativeWithCurrence(received).Replace(",", "") & "," & CheckNegativeWithCurrence(Expend).Replace(",", "") & "," & CheckNegativeWithCurrence(Amount).Replace(",", ""))

                            filewriter.WriteLine("")
                            ' The tax block mirrors the purpose block, reading the same per-house
                            ' column pair from the tax table and starting its totals from zero.
                            filewriter.WriteLine(Tax.DataGridView1.Columns("Tax_Name").HeaderText & "," & My.Resources.FormTitle.String42 & "," & My.Resources.FormTitle.String43 & "," & My.Resources.FormTitle.String50)
                            received = 0
                            Expend = 0

                            If TheDataViewTax.Count > 0 Then
                                For k = 0 To TheDataViewTax.Count - 1
                                    received += CDec(TheDataViewTax.Item(k).Item(TheDataViewH.Item(i).Item("House_Id").ToString.Trim & "ReceivedAmount"))
                                    Expend += CDec(TheDataViewTax.Item(k).Item(TheDataViewH.Item(i).Item("House_Id").ToString.Trim & "ExpendAmount"))
                                    ' Same sum as for purposes: 30 received and 20 expended prints
                                    ' 50.
                                    Amount = CDec(TheDataViewTax.Item(k).Item(TheDataViewH.Item(i).Item("House_Id").ToString.Trim & "ReceivedAmount")) + CDec(TheDataViewTax.Item(k).Item(TheDataViewH.Item(i).Item("House_Id").ToString.Trim & "ExpendAmount"))
                                    filewriter.WriteLine(CsvField(TheDataViewTax.Item(k).Item("Tax_Name").ToString) & "," & CheckNegativeWithCurrence(CDec(TheDataViewTax.Item(k).Item(TheDataViewH.Item(i).Item("House_Id").ToString.Trim & "ReceivedAmount"))).Replace(",", "") & "," & CheckNegativeWithCurrence(CDec(TheDataViewTax.Item(k).Item(TheDataViewH.Item(i).Item("House_Id").ToString.Trim & "ExpendAmount"))).Replace(",", "") & "," & CheckNegativeWithCurrence(Amount).Replace(",", ""))
                                Next
                            End If
                            Amount = received + Expend
                            filewriter.WriteLine(My.Resources.FormTitle.String18 & "," & CheckNegativeWithCurrence(received).Replace(",", "") & "," & CheckNegativeWithCurrence(Expend).Replace(",", "") & "," & CheckNegativeWithCurrence(Amount).Replace(",", ""))

                        Next
                    End If

                    '=============================================================Tenant
                    filewriter.WriteLine("------------------------------------------------------------------------------------------------------------------------------------------------------------------")
                    ' The tenant, owner, payment and account sections are written once per file,
                    ' after all houses, and the house selection does not affect them.
                    filewriter.WriteLine("")
                    filewriter.WriteLine(My.Resources.FormTitle.String45)
                    filewriter.WriteLine(MDI_Main.TabTenant.Text)
                    filewriter.WriteLine(BeforeAddTenant.LblTenantNameTitle.Text & "," & My.Resources.FormTitle.String47 & "," & My.Resources.FormTitle.String48 & "," & My.Resources.FormTitle.String49 & "," & My.Resources.FormTitle.String50)
                    Amount = 0
                    If TheDataViewT.Count > 0 Then
                        For l = 0 To TheDataViewT.Count - 1
                            ' Tenant balance is opening plus received minus expended: 500 + 200 -
                            ' 50 prints 650. Each row stands alone, and no grand total is written.
                            Amount = CDec(TheDataViewT.Item(l).Item("BeginAmount")) + CDec(TheDataViewT.Item(l).Item("ReceivedAmount")) - CDec(TheDataViewT.Item(l).Item("ExpendAmount"))
                            filewriter.WriteLine(CsvField(TheDataViewT.Item(l).Item("Ten_Name").ToString) & "," & CheckNegativeWithCurrence(CDec(TheDataViewT.Item(l).Item("BeginAmount"))).Replace(",", "") & "," & CheckNegativeWithCurrence(CDec(TheDataViewT.Item(l).Item("ReceivedAmount"))).Replace(",", "") & "," & CheckNegativeWithCurrence(CDec(TheDataViewT.Item(l).Item("ExpendAmount"))).Replace(",", "") & "," & CheckNegativeWithCurrence(Amount).Replace(",", ""))
                        Next
                    End If

                    '======================================================================Owner
                    filewriter.WriteLine(MDI_Main.EditMenu_Target.Text)
                    filewriter.WriteLine(Add_Target.Label4.Text & "," & My.Resources.FormTitle.String47 & "," & My.Resources.FormTitle.String48 & "," & My.Resources.FormTitle.String49 & "," & My.Resources.FormTitle.String50)
                    Amount = 0
                    If TheDataViewP.Count > 0 Then
                        For m = 0 To TheDataViewP.Count - 1
                            ' Owner rows use the same balance formula as tenants, with the name
                            ' taken from Peop_Name.
                            Amount = CDec(TheDataViewP.Item(m).Item("BeginAmount")) + CDec(TheDataViewP.Item(m).Item("ReceivedAmount")) - CDec(TheDataViewP.Item(m).Item("ExpendAmount"))
                            filewriter.WriteLine(CsvField(TheDataViewP.Item(m).Item("Peop_Name").ToString) & "," & CheckNegativeWithCurrence(CDec(TheDataViewP.Item(m).Item("BeginAmount"))).Replace(",", "") & "," & CheckNegativeWithCurrence(CDec(TheDataViewP.Item(m).Item("ReceivedAmount"))).Replace(",", "") & "," & CheckNegativeWithCurrence(CDec(TheDataViewP.Item(m).Item("ExpendAmount"))).Replace(",", "") & "," & CheckNegativeWithCurrence(Amount).Replace(",", ""))
                        Next
                    End If
                    filewriter.WriteLine("")

                    '=============================================Payment
                    filewriter.WriteLine(MDI_Main.EditMenu_Payment.Text)
                    filewriter.WriteLine(MDI_Main.EditMenu_Payment.Text & "," & My.Resources.FormTitle.String42 & "," & My.Resources.FormTitle.String43 & "," & My.Resources.FormTitle.String50)
                    Amount = 0
                    If TheDataViewHow.Count > 0 Then
                        For n = 0 To TheDataViewHow.Count - 1
                            ' Payment balance is received minus expended: 300 and 120 gives 180.
                            Amount = CDec(TheDataViewHow.Item(n).Item("ReceivedAmount")) - CDec(TheDataViewHow.Item(n).Item("ExpendAmount"))
                            If CDec(TheDataViewHow.Item(n).Item("ReceivedAmount")) >= 0 Then
                                filewriter.WriteLine(TheDataViewHow.Item(n).Item("How_Name").ToString & "," & CheckNegativeWithCurrence(CDec(TheDataViewHow.Item(n).Item("ReceivedAmount"))).Replace(",", "") & "," & CheckNegativeWithCurrence(CDec(TheDataViewHow.Item(n).Item("ExpendAmount"))).Replace(",", "") & "," & CheckNegativeWithCurrence(Amount).Replace(",", ""))
                            Else
                                ' When ReceivedAmount is negative, the received column is left
                                ' empty. The row then reads name, blank, expended, balance, and a
                                ' trailing empty field; a received of -10 with 5 expended prints a
                                ' balance of -15.
                                filewriter.WriteLine(TheDataViewHow.Item(n).Item("How_Name").ToString & ",," & CheckNegativeWithCurrence(CDec(TheDataViewHow.Item(n).Item("ExpendAmount"))).Replace(",", "") & "," & CheckNegativeWithCurrence(Amount).Replace(",", "") & ",")
                            End If

                        Next
                    End If
                    filewriter.WriteLine("")

                    '=============================================Account
                    filewriter.WriteLine(MDI_Main.SettingsMenu_ManagerAccount.Text)
                    Amount = 0
                    If TheDataViewA.Count > 0 Then
                        For o = 0 To TheDataViewA.Count - 1
                            ' Each account spans several lines: its name alone, then indented
                            ' "label:,value" pairs. These rows therefore have two fields rather
                            ' than the column layout used above.
                            filewriter.WriteLine(TheDataViewA.Item(o).Item("Acc_Name").ToString)
                            filewriter.WriteLine("          " & Account.DataGridView1.Columns(2).HeaderText & ":," & CheckNegativeWithCurrence(CDec(TheDataViewA.Item(o).Item("BeginAmount"))).Replace(",", ""))
                            filewriter.WriteLine("          " & My.Resources.FormTitle.String42 & ":," & CheckNegativeWithCurrence(CDec(TheDataViewA.Item(o).Item("ReceivedAmount"))).Replace(",", ""))
                            filewriter.WriteLine("          " & My.Resources.FormTitle.String43 & ":," & CheckNegativeWithCurrence(CDec(TheDataViewA.Item(o).Item("ExpendAmount"))).Replace(",", ""))
                            filewriter.WriteLine("          " & My.Resources.FormTitle.String66 & ":," & CheckNegativeWithCurrence(CDec(TheDataViewA.Item(o).Item("TurnInAmount"))).Replace(",", ""))
                            filewriter.WriteLine("          " & My.Resources.FormTitle.String67 & ":," & CheckNegativeWithCurrence(CDec(TheDataViewA.Item(o).Item("TurnOutAmount"))).Replace(",", ""))
                            ' Account balance adds BeginAmount, ReceivedAmount and TurnInAmount,
                            ' and subtracts ExpendAmount and TurnOutAmount: 1000 + 300 - 100 + 50
                            ' - 20 gives 1230.
                            Amount = CDec(TheDataViewA.Item(o).Item("BeginAmount")) + CDec(TheDataViewA.Item(o).Item("ReceivedAmount")) - CDec(TheDataViewA.Item(o).Item("ExpendAmount")) + CDec(TheDataViewA.Item(o).Item("TurnInAmount")) - CDec(TheDataViewA.Item(o).Item("TurnOutAmount"))
                            filewriter.WriteLine("          " & My.Resources.FormTitle.String50 & ":," & CheckNegativeWithCurrence(Amount).Replace(",", ""))
                        Next
                    End If

                    ' The success message appears only after the writer is closed, so the file is
                    ' complete by then.
                    filewriter.Close()
                    MsgBox(My.Resources.MsgBoxGeneral.StrExportFile, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                Catch ex As Exception
                    ' A failure while writing shows this error. Lines already written are not
                    ' removed, so a partial file can remain.
                    MsgBox(My.Resources.MsgBoxGeneral.String27 & "HJ_SF60_DOC" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Finally
                    ' Closing an already closed StreamWriter has no further effect, so this line
                    ' covers the error path without disturbing the success path.
                    If filewriter IsNot Nothing Then filewriter.Close()
                End Try
            End If
        End If
    End Sub
End Class

' Builds the receipt form on load: it binds the tax column of the first grid to open tax rows,
' applies the stored date format, then fills the form in one of four ways chosen from the shared
' values UpdateId, InfoInhiry and TemplateId. CleanDataRow resets every field for a blank entry.
' AutoDataRow prefills from a six-part comma-separated InfoInhiry string and the matching TempS
' rows. Each path sets ButSave.Tag, which is True for the blank and update paths and False for the
' template and prefill paths.
Imports System.IO

Partial Public Class Received
    Inherits System.Windows.Forms.Form

    Private Sub Received_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = MDI_Main.AddMenu_Receive.Text
        ' The e-mail button is hidden only for the two version strings "Basic" and "Trial_Basic".
        If CurrentAppVersion = "Basic" OrElse CurrentAppVersion = "Trial_Basic" Then ButEMail.Visible = False
        ' --- find the TAX IN HOUSE and fill in combo --- 
        Dim theDataview_Tax As DataView = New DataView(TheDataSet.Tables("Tax"))
        ' Only tax rows whose Tax_CloseYN is False are offered; each cell shows Tax_Name but
        ' stores Tax_Id.
        theDataview_Tax.RowFilter = "Tax_CloseYN=False"
        CType(DataGridView1.Columns.Item("Tax_Name"), DataGridViewComboBoxColumn).DataSource = theDataview_Tax
        CType(DataGridView1.Columns.Item("Tax_Name"), DataGridViewComboBoxColumn).DisplayMember = "Tax_Name"
        CType(DataGridView1.Columns.Item("Tax_Name"), DataGridViewComboBoxColumn).ValueMember = "Tax_Id"
        ' Reads the first row of table "S", so that table must hold at least one row or loading
        ' throws.
        DateTimePicker1.CustomFormat = CStr(TheDataSet.Tables("S").Rows(0).Item("Dateformat"))
        ' UpdateId takes precedence, then InfoInhiry, then TemplateId. For example, an empty
        ' UpdateId and InfoInhiry with a set TemplateId runs AutoDataRowTemplate, and all three
        ' empty runs CleanDataRow.
        If UpdateId = "" Then
            If InfoInhiry = "" Then
                If TemplateId <> "" Then
                    AutoDataRowTemplate()
                    ButSave.Tag = False
                Else
                    CleanDataRow()
                    ButSave.Tag = True
                End If
            Else
                AutoDataRow()
                ButSave.Tag = False
            End If
        Else
            FindingDataRow()
            ButSave.Tag = True
        End If
    End Sub

    Public Sub CleanDataRow()
        ' --- create a new ID ---  
        Dim TheLast_ID As String = ""
        Try
            ' Uses the first line of AN.mta in the startup folder. A missing file, or an empty one
            ' (Lines(0) then throws), falls through to the generated fallback, whose month and day
            ' are not zero-padded.
            Dim Lines() As String = File.ReadAllLines(Application.StartupPath & "\" & "AN.mta")
            TheLast_ID = Lines(0)
        Catch ex As Exception
            TheLast_ID = "Rec" & Now.Year & Now.Month & Now.Day & "_01"
        End Try
        ' The Tag keeps a copy of the id as first shown, separate from any later edit of the text.
        TxtId.Text = SeprateStr(TheLast_ID, "Rec")
        TxtId.Tag = TxtId.Text
        ' --- End new ID ---
        DateTimePicker1.Value = Today
        ' UBfield_02 equal to "1" selects excluding; any other value selects including.
        If TheDataSet.Tables("S").Rows(0).Item("UBfield_02").ToString = "1" Then
            RBindluding.Checked = False
        Else
            RBindluding.Checked = True
        End If
        ' Both radio buttons are set explicitly so exactly one is checked regardless of grouping.
        RBexdluding.Checked = Not RBindluding.Checked
        FillInHouse("")
        FillInFrom("")
        TxtNote.Text = ""
        DataGridView1.Rows.Clear()
        DataGridView2.Rows.Clear()
        ' The Tag holds the numeric zero, and the Text shows it formatted to DecimalsInt places.
        TxtTruly.Tag = 0D
        TxtTruly.Text = FormatNumber(TxtTruly.Tag, DecimalsInt)
        LblTruly1.Visible = False
        LblTruly2.Visible = False
        ' Runs after both grids are cleared, so the totals reflect an empty receipt.
        CountAmount()
        ButDeleteMe.Enabled = False
        ButLast.Visible = False
        ButNext.Visible = False
        ' Clears the template settings so a later save does not carry a previous template over.
        TemplateSaveYN = False
        TemplateId = ""
        TemplateRepeatTime = 1
        TemplateRepeatUnit = 0
    End Sub 'CleanDataRow

    Private Sub AutoDataRow()
        ' InfoInhiry must split into exactly six parts. Part 0 is the HR_Id, parts 1 and 2 feed
        ' FillInHouse and FillInFrom, and the whole array goes to FillinRental.
        Dim strLines() As String = InfoInhiry.Split(",")
        Dim theDataview_HR_S As New DataView(TheDataSet.Tables("TempS"))
        Dim theDataview_PP As New DataView(TheDataSet.Tables("PP"))
        Dim N As Integer
        Dim i As Integer
        If strLines.Length = 6 Then
            HR_Id = strLines(0)
            theDataview_HR.RowFilter = "HR_Id='" & HR_Id & "'"
            ' Fields are filled only when exactly one row matches. Otherwise no id is generated,
            ' but the labels, totals and template state below are still reset.
            If theDataview_HR.Count = 1 Then
                Dim TheLast_ID As String = ""
                Try
                    Dim Lines() As String = File.ReadAllLines(Application.StartupPath & "\" & "AN.mta")
                    TheLast_ID = Lines(0)
                Catch ex As Exception
                    TheLast_ID = "Rec" & Now.Year & Now.Month & Now.Day & "_01"
                End Try
                TxtId.Text = SeprateStr(TheLast_ID, "Rec")
                TxtId.Tag = TxtId.Text
                ' --- End new ID ---
                DateTimePicker1.Value = Today
                ' UBfield_01 equal to "Ex" selects excluding; anything else selects including.
                RBindluding.Checked = IIf(theDataview_HR.Item(0)("UBfield_01").ToString = "Ex", False, True)
                RBexdluding.Checked = Not RBindluding.Checked
                FillInHouse(strLines(1))
                FillInFrom(strLines(2))
                TxtNote.Text = theDataview_HR.Item(0)("UBfield_02").ToString
                ' --- old data ---
                theDataview_HR_S.RowFilter = "UBfield_01='" & strLines(0) & "'"
                ' With no matching TempS rows, FillinRental alone fills the grid. Otherwise each
                ' matching row whose UBfield_03 is "PP_Rental" calls FillinRental, and every other
                ' row adds one grid line.
                If theDataview_HR_S.Count = 0 Then
                    ' --- old data ---
                    FillinRental(strLines)
                Else
                    For N = 0 To theDataview_HR_S.Count - 1
                        If theDataview_HR_S.Item(N)("UBfield_03").ToString = "PP_Rental" Then
                            FillinRental(strLines)
                        Else
                            DataGridView1.Rows.Add()
                            i = DataGridView1.RowCount - 1
                            ' The Tag is False when UBfield_07 is "Exp" and True for any other
                            ' value.
                            DataGridView1.Rows(i).Cells("PP_Id").Tag = IIf(theDataview_HR_S.Item(N)("UBfield_07").ToString = "Exp", False, True)
                            DataGridView1.Rows(i).Cells("PP_Id").Value = theDataview_HR_S.Item(N)("UBfield_03").ToString
                            theDataview_PP.RowFilter = "PP_Id='" & theDataview_HR_S.Item(N)("UBfield_03").ToString & "'"
                            If theDataview_PP.Count > 0 Then
                                ' The name comes from the first PP row with that id; a missing id
                                ' leaves the purpose blank.
                                DataGridView1.Rows(i).Cells("Pupose").Value = theDataview_PP.Item(0)("PP_Name").ToString
                            Else
                                DataGridView1.Rows(i).Cells("Pupose").Value = ""
                            End If

                            DataGridView1.Rows(i).Cells("Discount1").Value = "0"
                            DataGridView1.Rows(i).Cells("Discount2").Value = "0"

                            ' CDec throws if UBfield_04 is not numeric text. The Tag keeps the raw
                            ' decimal, and the Value keeps its formatted text.
                            DataGridView1.Rows(i).Cells("Amount").Tag = CDec(theDataview_HR_S.Item(N)("UBfield_04").ToString)
                            DataGridView1.Rows(i).Cells("Amount").Value = FormatNumber(CDec(theDataview_HR_S.Item(N)("UBfield_04").ToString), DecimalsInt)
                            DataGridView1.Rows(i).Cells("Discount").Tag = 0
                            DataGridView1.Rows(i).Cells("Discount").Value = CheckNegative(0D)
                            ' The discount is zero, so the total is the amount copied unchanged.
                            DataGridView1.Rows(i).Cells("Total").Tag = DataGridView1.Rows(i).Cells("Amount").Tag
                            DataGridView1.Rows(i).Cells("Total").Value = DataGridView1.Rows(i).Cells("Amount").Value
                            DataGridView1.Rows(i).Cells("Tax_Name").Value = theDataview_HR_S.Item(N)("UBfield_05").ToString
                            DataGridView1.Rows(i).Cells("Note").Value = theDataview_HR_S.Item(N)("UBfield_06").ToString
                            DataGridView1.Rows(i).Cells("Perior_From").Value = ""
                            DataGridView1.Rows(i).Cells("Perior_To").Value = ""
                            DataGridView1.Rows(i).Cells("Metter").Value = 0
                            DataGridView1.Rows(i).Cells("MetterUnit").Value = 0
                            DataGridView1.Rows(i).Cells("MetterLast").Value = 0
                        End If
                    Next
                End If
                ' Locks the prefilled tenant and house selections and their add buttons.
                CombFrom.Enabled = False
                ButAddP.Enabled = False
                CombHouse.Enabled = False
                ButAddH.Enabled = False
            End If
            theDataview_PP.Dispose()
            theDataview_HR_S.Dispose()
            ' --- end old data ---
            LblTruly1.Visible = False
            LblTruly2.Visible = False
            CountAmount()
            ButDeleteMe.Enabled = False
            ButLast.Visible = False
            ButNext.Visible = False
            TemplateSaveYN = False
            TemplateId = ""
            TemplateRepeatTime = 1
            TemplateRepeatUnit = 0
        Else
            ' A malformed InfoInhiry closes both this form and Received_Payment after the message.
            MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Received_Payment.Dispose()
            Me.Dispose()
        End If

    End Sub

End Class

' Builds the rows of the receipt form's item grid from stored data, either from a saved template
' or from one rental period. AutoDataRowTemplate reads the template header row matched by
' TemplateId into the form's header controls and shared amount fields. It then turns each template
' detail row into a DataGridView1 row with signed amount, discount, total and tax values, and
' finally calls CountAmount. FillinRental appends a single rental row whose period and amount come
' from a string array, with the purpose and tax name looked up in the PP table.
Partial Public Class Received
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the template named by TemplateId. Header fields go into the form controls, detail rows
    ''' go into DataGridView1, and the payment grid is reset. Without a matching header row the form
    ''' is closed.
    ''' </summary>
    Private Sub AutoDataRowTemplate()
        UpdateId = ""
        TemplateSaveYN = True
        Dim LastInTotal As Decimal = 0

        ' Header rows are matched on UBfield_01 and only the first match, index 0, is read below.
        theDataview_InvoictTemplate.RowFilter = "UBfield_01='" & TemplateId & "'"

        If theDataview_InvoictTemplate.Count > 0 Then
            ' This is set before the loop because its Checked value is passed to countingTaxPersen
            ' as the including flag for every template row.
            RBindluding.Checked = True
            Dim RecId As String = ""

            Try
                Dim filePath As String = Application.StartupPath & "\AN.mta"
                Dim contents() As String = System.IO.File.ReadAllLines(filePath)
                ' The receipt id is the first line of AN.mta; an empty file makes contents(0)
                ' throw, which also lands in the fallback below.
                RecId = contents(0)
            Catch ex As Exception
                ' The fallback id uses unpadded date parts, so May 3 of a year gives "Rec" & year
                ' & "53_01".
                RecId = "Rec" & Now.Year & Now.Month & Now.Day & "_01"
            End Try
            TxtId.Text = SeprateStr(RecId, "Rec")
            ' The Tag holds a copy of the id as first loaded, kept apart from later edits to the
            ' text.
            TxtId.Tag = TxtId.Text
            DateTimePicker1.Value = TranslateDate(theDataview_InvoictTemplate(0)("UBfield_09").ToString)
            FillInHouse(theDataview_InvoictTemplate(0)("UBfield_05").ToString)
            FillInFrom(theDataview_InvoictTemplate(0)("UBfield_02").ToString)
            TxtNote.Text = theDataview_InvoictTemplate(0)("UBfield_06").ToString

            ReceivedAmount = theDataview_InvoictTemplate(0)("UBfield_03").ToString
            ExpendAmount = theDataview_InvoictTemplate(0)("UBfield_04").ToString

            ' The subtotal is received minus expended, so received 500 and expended 120 give a Tag
            ' of 380.
            LblSubTotal.Tag = ReceivedAmount - ExpendAmount
            LblSubTotal.Text = CheckNegative(LblSubTotal.Tag)

            TemplateRepeatTime = theDataview_InvoictTemplate(0)("UBfield_07").ToString
            TemplateRepeatUnit = theDataview_InvoictTemplate(0)("UBfield_08").ToString

            DataGridView1.Rows.Clear()
            theDataview_InvoiceTemplateD.RowFilter = "UBfield_01='" & TemplateId & "'"
            If theDataview_InvoiceTemplateD.Count > 0 Then
                Dim theDataview_PP As New DataView(TheDataSet.Tables("PP"))
                ' The sort on PP_Id is required because DataView.Find searches the sort key; Find
                ' returns -1 when no purpose row matches.
                theDataview_PP.Sort = "PP_Id"
                Dim FindPPRow As Integer = -1

                Dim theDataview_Tax As New DataView(TheDataSet.Tables("Tax"))
                theDataview_Tax.Sort = "Tax_Id"
                Dim FindTaxRow As Integer = -1

                Dim ThePeriordDate As Date = Nothing
                For i As Integer = 0 To theDataview_InvoiceTemplateD.Count - 1
                    DataGridView1.Rows.Add()
                    ' The PP_Id cell Tag records whether the detail row's UBfield_09 flag is "-1";
                    ' this same flag selects the sign convention applied below.
                    DataGridView1.Rows(i).Cells("PP_Id").Tag = IIf(theDataview_InvoiceTemplateD(i)("UBfield_09").ToString = "-1", True, False)
                    DataGridView1.Rows(i).Cells("PP_Id").Value = theDataview_InvoiceTemplateD(i)("UBfield_03").ToString
                    FindPPRow = theDataview_PP.Find(theDataview_InvoiceTemplateD(i)("UBfield_03").ToString)
                    If FindPPRow >= 0 Then
                        DataGridView1.Rows(i).Cells("Pupose").Value = theDataview_PP(FindPPRow)("PP_Name").ToString
                    Else
                        DataGridView1.Rows(i).Cells("Pupose").Value = ""
                    End If

                    'discount & Tax
                    DataGridView1.Rows(i).Cells("Discount1").Value = theDataview_InvoiceTemplateD(i)("UBfield_06").ToString
                    DataGridView1.Rows(i).Cells("Discount2").Value = theDataview_InvoiceTemplateD(i)("UBfield_07").ToString

                    Dim AlltDisc As Decimal

                    ' The second discount is computed on the amount left after the first discount,
                    ' so the two discounts compound rather than both applying to UBfield_04.
                    AlltDisc = CountingDiscount(theDataview_InvoiceTemplateD(i)("UBfield_06").ToString, CDec(theDataview_InvoiceTemplateD(i)("UBfield_04").ToString))
                    AlltDisc = AlltDisc + CountingDiscount(theDataview_InvoiceTemplateD(i)("UBfield_07").ToString, CDec(theDataview_InvoiceTemplateD(i)("UBfield_04").ToString) - AlltDisc)

                    DataGridView1.Rows(i).Cells("Tax_Name").Value = theDataview_InvoiceTemplateD(i)("UBfield_05").ToString

                    ' Rows flagged "-1" keep Amount and Total positive and store the discount as
                    ' negative. Other rows are mirrored, with negative Amount and Total and a
                    ' positive discount, so the later totals can simply sum the Tags.
                    If theDataview_InvoiceTemplateD(i)("UBfield_09").ToString = "-1" Then
                        DataGridView1.Rows(i).Cells("Amount").Tag = CDec(theDataview_InvoiceTemplateD(i)("UBfield_04").ToString)
                        DataGridView1.Rows(i).Cells("Amount").Value = FormatNumber(CDec(theDataview_InvoiceTemplateD(i)("UBfield_04").ToString), DecimalsInt)
                        DataGridView1.Rows(i).Cells("Discount").Tag = 0 - AlltDisc
                        DataGridView1.Rows(i).Cells("Discount").Value = CheckNegative(0 - AlltDisc)
                        DataGridView1.Rows(i).Cells("Total").Tag = CDec(theDataview_InvoiceTemplateD(i)("UBfield_08").ToString)
                        DataGridView1.Rows(i).Cells("Total").Value = FormatNumber(CDec(theDataview_InvoiceTemplateD(i)("UBfield_08").ToString), DecimalsInt)
                        ' The tax is derived from the tax name, the picked date formatted as
                        ' yyyy/MM/dd, the signed Total Tag and the including option, so the tax
                        ' carries the row's sign.
                        DataGridView1.Rows(i).Cells("Tax").Tag = countingTaxPersen(DataGridView1.Rows(i).Cells("Tax_Name").Value, Format(DateTimePicker1.Value, "yyyy\/MM\/dd"), DataGridView1.Rows(i).Cells("Total").Tag, RBindluding.Checked)
                        DataGridView1.Rows(i).Cells("Tax").Value = CheckNegative(DataGridView1.Rows(i).Cells("Tax").Tag)
                        LastInTotal = LastInTotal + DataGridView1.Rows(i).Cells("Tax").Tag

                    Else
                        DataGridView1.Rows(i).Cells("Amount").Tag = 0 - CDec(theDataview_InvoiceTemplateD(i)("UBfield_04").ToString)
                        DataGridView1.Rows(i).Cells("Amount").Value = CheckNegative(0 - CDec(theDataview_InvoiceTemplateD(i)("UBfield_04").ToString))
                        DataGridView1.Rows(i).Cells("Discount").Tag = AlltDisc
                        DataGridView1.Rows(i).Cells("Discount").Value = FormatNumber(AlltDisc, DecimalsInt)
                        DataGridView1.Rows(i).Cells("Total").Tag = 0 - CDec(theDataview_InvoiceTemplateD(i)("UBfield_08").ToString)
                        DataGridView1.Rows(i).Cells("Total").Value = CheckNegative(0 - CDec(theDataview_InvoiceTemplateD(i)("UBfield_08").ToString))
                        DataGridView1.Rows(i).Cells("Tax").Tag = countingTaxPersen(DataGridView1.Rows(i).Cells("Tax_Name").Value, Format(DateTimePicker1.Value, "yyyy\/MM\/dd"), DataGridView1.Rows(i).Cells("Total").Tag, RBindluding.Checked)
                        DataGridView1.Rows(i).Cells("Tax").Value = CheckNegative(DataGridView1.Rows(i).Cells("Tax").Tag)
                        LastInTotal = LastInTotal - DataGridView1.Rows(i).Cells("Tax").Tag
                    End If
                    ' Template rows carry no note, period or meter readings, so these cells start
                    ' blank or zero.
                    DataGridView1.Rows(i).Cells("Note").Value = ""
                    DataGridView1.Rows(i).Cells("Perior_From").Value = ""
                    DataGridView1.Rows(i).Cells("Perior_To").Value = ""
                    DataGridView1.Rows(i).Cells("Metter").Value = 0
                    DataGridView1.Rows(i).Cells("MetterUnit").Value = 0
                    DataGridView1.Rows(i).Cells("MetterLast").Value = 0
                Next

                theDataview_PP.Dispose()
                theDataview_Tax.Dispose()
                ' The payer and house selectors and their add buttons are locked only when the
                ' template has detail rows.
                CombFrom.Enabled = False
                ButAddP.Enabled = False
                CombHouse.Enabled = False
                ButAddH.Enabled = False
            End If
            theDataview_InvoiceTemplateD.Dispose()

            ' The payment grid and the truly-paid amount start empty at zero for a template-based
            ' receipt.
            DataGridView2.Rows.Clear()
            TxtTruly.Tag = 0D
            TxtTruly.Text = FormatNumber(TxtTruly.Tag, DecimalsInt)
            LblTruly1.Visible = False
            LblTruly2.Visible = False

            ' CountAmount runs only after every grid row and the subtotal are in place.
            CountAmount()

            ButDeleteMe.Enabled = False
            ButLast.Visible = False
            ButNext.Visible = False

        Else
            ' If no header row matches, a message is shown and both this form and Received_Payment
            ' are disposed.
            MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Received_Payment.Dispose()
            Me.Dispose()
        End If

        ButSave.Tag = True

    End Sub

    ''' <summary>
    ''' Appends one rental row. InfoArr(3) and InfoArr(4) are the period start and end in database
    ''' date form, and InfoArr(5) is the amount; CDec throws if that element is not numeric.
    ''' </summary>
    Private Sub FillinRental(ByVal InfoArr() As String)
        Dim theDataview_PP As New DataView(TheDataSet.Tables("PP"))

        DataGridView1.Rows.Add()
        Dim RowTo As Integer = DataGridView1.RowCount - 1
        ' A True Tag puts the rental row in the same positive-sign group as template rows flagged
        ' "-1".
        DataGridView1.Rows(RowTo).Cells("PP_Id").Tag = True
        DataGridView1.Rows(RowTo).Cells("PP_Id").Value = "PP_Rental"

        ' The purpose name and tax id both come from the PP_Rental row; if it is missing, both are
        ' left blank.
        theDataview_PP.RowFilter = "PP_Id='PP_Rental'"
        If theDataview_PP.Count > 0 Then
            DataGridView1.Rows(RowTo).Cells("Pupose").Value = theDataview_PP(0)("PP_Name").ToString
        Else
            DataGridView1.Rows(RowTo).Cells("Pupose").Value = ""
        End If
        DataGridView1.Rows(RowTo).Cells("Discount1").Value = "0"
        DataGridView1.Rows(RowTo).Cells("Discount2").Value = "0"

        DataGridView1.Rows(RowTo).Cells("Amount").Tag = CDec(InfoArr(5))
        DataGridView1.Rows(RowTo).Cells("Amount").Value = FormatNumber(CDec(InfoArr(5)), DecimalsInt)
        DataGridView1.Rows(RowTo).Cells("Discount").Tag = 0
        DataGridView1.Rows(RowTo).Cells("Discount").Value = CheckNegative(0)
        ' With both discounts at "0", the Total equals the Amount in both its Tag and its display
        ' text.
        DataGridView1.Rows(RowTo).Cells("Total").Tag = DataGridView1.Rows(RowTo).Cells("Amount").Tag
        DataGridView1.Rows(RowTo).Cells("Total").Value = DataGridView1.Rows(RowTo).Cells("Amount").Value
        DataGridView1.Rows(RowTo).Cells("Tax_Name").Value = If(theDataview_PP.Count > 0, theDataview_PP(0)("Tax_Id").ToString, "")
        theDataview_PP.Dispose()

        ' The note joins the title shown on Add_Received with the two period dates converted for
        ' display, separated by " ~ ".
        DataGridView1.Rows(RowTo).Cells("Note").Value = Add_Received.LblPirorTitle.Text & " " & TranslateDateFromDB(InfoArr(3)) & " ~ " & TranslateDateFromDB(InfoArr(4))
        ' The raw database-form dates are kept in the hidden period cells, apart from the display
        ' text in the note.
        DataGridView1.Rows(RowTo).Cells("Perior_From").Value = InfoArr(3)
        DataGridView1.Rows(RowTo).Cells("Perior_To").Value = InfoArr(4)
        DataGridView1.Rows(RowTo).Cells("Metter").Value = 0
        DataGridView1.Rows(RowTo).Cells("MetterUnit").Value = 0
        DataGridView1.Rows(RowTo).Cells("MetterLast").Value = 0

        theDataview_PP.Dispose()
    End Sub

End Class

' Provides a dialog for adding or editing one PP record, which holds a name, a note and a linked
' tax. FindingDataRow must run before the form is shown. With UpdateId empty it clears the fields;
' otherwise it loads that row from the cached TheDataSet. FillInTax fills the tax combo and a
' parallel TaxId array, so a combo index maps to a Tax_Id. SaveMe checks the name, then inserts or
' updates through the shared strConn, and GetPurpose and MDI_Main.CheckforReload refresh data
' afterwards.
Imports System.Data.OleDb
Public Class Add_Purpos
    ''' <summary>
    ''' Empty means add mode; otherwise it holds the PP_Id being edited, or the id just generated by
    ''' a successful insert.
    ''' </summary>
    Public UpdateId As String = ""
    ''' <summary>
    ''' Runs parallel to CombTax.Items, so entry a of the combo has its Tax_Id at TaxId(a).
    ''' </summary>
    Private TaxId() As String


    Private Sub Add_Purpos_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        TxtName.Focus()
    End Sub
    Private Sub CancelBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub
    Public Sub FindingDataRow()

        If UpdateId = "" Then
            Me.Text = MDI_Main.AddNewMenu.Text & " " & MDI_Main.EditMenu_ReceiveItem.Text
            TxtName.Enabled = True
            TxtName.Text = ""
            Txtmemo.Text = ""

            FillInTax("")
        Else

            Me.Text = MDI_Main.EditMenu.Text & " " & MDI_Main.EditMenu_ReceiveItem.Text
            Dim TheDV As New DataView(TheDataSet.Tables("PP"))

            TheDV.RowFilter = "PP_Id='" & UpdateId & "'"
            If TheDV.Count > 0 Then
                TxtName.Text = TheDV.Item(0).Item("PP_Name").ToString
                Txtmemo.Text = TheDV.Item(0).Item("PP_Note").ToString
                ' PP_DeleteYn decides whether the name can be edited; AddNewDataRow always stores
                ' true.
                TxtName.Enabled = TheDV.Item(0).Item("PP_DeleteYn")
                FillInTax(TheDV.Item(0).Item("Tax_Id").ToString)
            Else
                MsgBox(My.Resources.MsgBoxGeneral.String86, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Me.Close()
            End If
            TheDV.Dispose()
        End If
    End Sub
    Private Sub FillInTax(ByVal TheSelectionId As String)

        Dim TheDV As DataView
        ' Stays 0 when no open tax matches, so an empty or unmatched id falls back to the first
        ' combo entry.
        Dim TheFoundId As Long = 0

        TheDV = New DataView(TheDataSet.Tables("Tax"))
        ' Only taxes not closed are listed, so a record linked to a closed tax shows the first
        ' open tax instead.
        TheDV.RowFilter = "Tax_CloseYn=False"
        ReDim TaxId(TheDV.Count)
        CombTax.Items.Clear()

        If TheDV.Count > 0 Then
            For a As Integer = 0 To TheDV.Count - 1
                CombTax.Items.Add(TheDV.Item(a).Item("Tax_Name").ToString)
                TaxId(a) = TheDV.Item(a).Item("Tax_Id").ToString
                If TheDV.Item(a).Item("Tax_Id").ToString = TheSelectionId Then
                    TheFoundId = a
                End If
            Next
        End If
        ' The guard skips selection when no open taxes exist, since setting SelectedIndex on an
        ' empty list would throw.
        If CombTax.Items.Count > 0 Then CombTax.SelectedIndex = TheFoundId
        TheDV.Dispose()
    End Sub

    Private Sub SaveBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        Call SaveMe()
    End Sub
    Private Sub SaveMe()

        Dim TheErrorString As String = ""

        TxtName.Text = TxtName.Text.Trim
        ' The trimmed text is written back, so the saved name has no surrounding spaces and a
        ' blank name blocks saving.
        If TxtName.Text = "" Then TheErrorString = My.Resources.MsgBoxGeneral.String5
        If TheErrorString = "" Then
            Dim TheSaved As Boolean
            If UpdateId = "" Then
                AddNewDataRow()
                ' AddNewDataRow signals success only through UpdateId, which it clears on failure.
                TheSaved = (UpdateId <> "")
            Else
                TheSaved = UpdateDataRow()
            End If
            If TheSaved Then
                MDI_Main.CheckforReload()
                Me.Close()
            End If
        Else
            MsgBox(TheErrorString, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
        End If
    End Sub
    Private Sub AddNewDataRow()

        Dim cmdToRun As OleDbCommand
        Dim MaxID_NO As Long = 0
        Dim TheDV As New DataView(TheDataSet.Tables("PP"))

        ' Builds "PP" plus year, month and day without padding, plus a counter, and retries until
        ' no cached PP row has that id; if suffixes 1 and 2 are taken, the third pass uses 3.
        Do
            MaxID_NO += 1
            UpdateId = "PP" & Now.Year & Now.Month & Now.Day & MaxID_NO.ToString
            If UpdateId.Length > 30 Then
                MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Me.Close()
            End If
            TheDV.RowFilter = "PP_Id='" & UpdateId & "'"
        Loop Until TheDV.Count = 0
        TheDV.Dispose()

        cmdToRun = New OleDbCommand("INSERT INTO PP(PP_Id,PP_Name,PP_DeleteYn,PP_Note,Tax_Id) VALUES(@PP_Id,@PP_Name,true,@PP_Note,@Tax_Id)", strConn)
        cmdToRun.Parameters.Add(New OleDbParameter("@PP_Id", UpdateId))
        cmdToRun.Parameters.Add(New OleDbParameter("@PP_Name", TxtName.Text))
        cmdToRun.Parameters.Add(New OleDbParameter("@PP_Note", Txtmemo.Text))
        ' With no tax selected, an empty string is stored as Tax_Id.
        cmdToRun.Parameters.Add(New OleDbParameter("@Tax_Id", If(CombTax.SelectedIndex >= 0, TaxId(CombTax.SelectedIndex), "")))
        Try
            strConn.Open()
            cmdToRun.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "APP_ANDR" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            ' Clearing UpdateId tells SaveMe the insert failed, so the form stays open.
            UpdateId = ""
        Finally
            cmdToRun.Dispose()
            strConn.Close()
            ' Sits in Finally, so the purpose data reloads whether or not the insert worked.
            GetPurpose()
        End Try
    End Sub

    Private Function UpdateDataRow() As Boolean

        Dim cmdToRun As OleDbCommand = New OleDbCommand("Update PP Set PP_Name=@PP_Name,PP_Note=@PP_Note,tax_Id=@Tax_Id where PP_Id=@PP_Id", strConn)
        cmdToRun.Parameters.Add(New OleDbParameter("@PP_Name", TxtName.Text))
        cmdToRun.Parameters.Add(New OleDbParameter("@PP_Note", Txtmemo.Text))
        cmdToRun.Parameters.Add(New OleDbParameter("@Tax_Id", If(CombTax.SelectedIndex >= 0, TaxId(CombTax.SelectedIndex), "")))
        ' OleDb binds parameters by position, so PP_Id is added last to match its place in the
        ' WHERE clause.
        cmdToRun.Parameters.Add(New OleDbParameter("@PP_Id", UpdateId))
        Try
            strConn.Open()
            cmdToRun.ExecuteNonQuery()
            UpdateDataRow = True
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "APP_UPDR" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            UpdateDataRow = False
        Finally
            cmdToRun.Dispose()
            strConn.Close()
            GetPurpose()
            If UpdateDataRow Then Me.Close()


        End Try
    End Function

    Private Sub ButAddPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAddPP.Click

        Dim CurrentValue As String = ""
        ' The selected tax is kept by id, not by index, because the Tax dialog may change the
        ' list; FillInTax then selects it again.
        If CombTax.SelectedIndex >= 0 Then CurrentValue = TaxId(CombTax.SelectedIndex)
        Tax.ShowDialog()
        FillInTax(CurrentValue)

    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub Add_Purpos_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim TheControl As Object

        ' Above 96 DPI, every control's font is set to 6.5 points, unless the form's own font is
        ' under 7 points.
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size < 7 Then Exit Sub
            For Each TheControl In Me.Controls
                If TheControl.Font.Size <> 6.5 Then TheControl.Font = New Font(Me.Font.Name, 6.5)
            Next
        End If
    End Sub
End Class

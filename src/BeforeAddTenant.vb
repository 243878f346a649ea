' Dialog that registers a new tenant from a name and a user id, inserting the row into table T and
' updating the main window's tenant tree. On load it proposes a user id built from the current
' date plus a counter. On save it checks the fields, derives a separate internal key, inserts
' through strConn, and adds a tree node carrying that key. After a successful save it can open
' Rental_Detail for the new tenant, passing the key in the label's Tag and the name in its Text.
Imports System.Data.OleDb
Public Class BeforeAddTenant
    ''' <summary>
    ''' Holds the last generated key; after a save it is the new tenant's Ten_Id, and Cancel clears
    ''' it.
    ''' </summary>
    Public IdinMe As String = ""
    Public FromMessageView As Boolean = False
    Private Sub SaveBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveBut.Click
        SaveMe()
    End Sub

    Private Sub SaveMe()
        ' The form is disposed only when the insert succeeded; on a validation or database failure
        ' it stays open so the user can correct the input.
        If AddNewDataRow() Then
            If MsgBox(My.Resources.MsgBoxGeneral.String33 & vbNewLine & My.Resources.MsgBoxGeneral.String28, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                Rental_Detail.LblTenant.Tag = IdinMe
                Rental_Detail.LblTenant.Text = TxtName.Text
                Rental_Detail.ShowDialog()
            End If
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only after the row is inserted and the tree updated; every failure path shows a
    ''' message and returns False.
    ''' </summary>
    Private Function AddNewDataRow() As Boolean
        Dim y As String = ""

        TxtId.Text = TxtId.Text.Trim
        TxtName.Text = TxtName.Text.Trim
        Dim dv As DataView = New DataView(TheDataSet.Tables("T"))


        ' Both fields are required; the duplicate check on Ten_UserId runs only when both are
        ' filled, and it searches the in-memory table rather than the database.
        If TxtName.Text = "" Or TxtId.Text = "" Then
            y = My.Resources.MsgBoxGeneral.String5 & vbNewLine & vbNewLine

        Else
            dv.Sort = "Ten_UserId"
            If dv.Find(TxtId.Text) > -1 Then
                y = y & My.Resources.MsgBoxGeneral.String64 & vbNewLine & vbNewLine

            End If

        End If

        If y = "" Then
            Dim KeyNumMe As Long = 0

            ' The internal key omits the year and is unpadded, so month 1 day 12 and month 11 day
            ' 2 both give the prefix T112; the loop raises the counter (T1121, T1122, ...) until
            ' no existing Ten_Id matches.
            dv.Sort = "Ten_Id"
            Do
                KeyNumMe = KeyNumMe + 1
                IdinMe = "T" & Now.Month & Now.Day & KeyNumMe.ToString
                If IdinMe.Length > 30 Then
                    MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                    Return False
                End If
            Loop While dv.Find(IdinMe) <> -1
            ' OleDb binds parameters by position rather than by name, so the Add calls must follow
            ' the column order of the VALUES list.
            Dim Da As OleDbCommand = New OleDb.OleDbCommand("INSERT INTO T([Ten_Id],[Ten_UserId],[Ten_Company]) VALUES(@Ten_Id,@Ten_UserId,@Ten_Company)", strConn)
            Da.Parameters.Add(New OleDbParameter("@TheId", IdinMe))
            Da.Parameters.Add(New OleDbParameter("@Ten_UserId", TxtId.Text))
            Da.Parameters.Add(New OleDbParameter("@Ten_Company", TxtName.Text))
            Try
                strConn.Open()
                Da.ExecuteNonQuery()
                GetTenant()
                Dim Ten As New TreeNode
                Ten.Name = "TenantName"
                Ten.Text = TxtName.Text
                Ten.ImageIndex = 2
                Ten.SelectedImageIndex = 2
                Ten.Tag = IdinMe
                Ten.ForeColor = System.Drawing.Color.Black
                ' The new node goes to the top of the first root's children, and that root is
                ' expanded only when this node is its sole child.
                MDI_Main.TreeView3.Nodes.Item(0).Nodes.Insert(0, Ten)
                Ten.ContextMenuStrip = MDI_Main.ContextBigTenant

                If MDI_Main.TreeView3.Nodes(0).Nodes.Count = 1 Then
                    MDI_Main.TreeView3.Nodes(0).Expand()
                End If
                MDI_Main.CheckforReload()
                Return True
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "BAT_ANDR1" & vbNewLine & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Return False
            Finally
                ' The connection is closed on both success and failure, so strConn is left closed
                ' for its other users.
                strConn.Close()
                Da.Dispose()
            End Try

        Else
            MsgBox(y, MsgBoxStyle.OkOnly + vbExclamation, "ALVERO RentalGuy Message")
            Return False

        End If

    End Function

    Private Sub CancelBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        IdinMe = ""
        Me.Close()

    End Sub
    Public Sub FindingDataRow()

        ' Empties both fields so the form can be reused for another entry.
        TxtName.Text = ""
        TxtId.Text = ""

    End Sub

    Private Sub BeforeAddTenant_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        TxtName.Focus()
    End Sub

    Private Sub BeforeAddTenant_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Text = MDI_Main.AddNewMenu.Text & My.Resources.FormTitle.String5
        Dim num As Long
        num = 0
        Dim dv As DataView = New DataView(TheDataSet.Tables("T"))
        ' The proposed value fills TxtId, so its uniqueness is checked against Ten_UserId; the
        ' counter starts at 1 and rises until Find returns -1.
        dv.Sort = "Ten_UserId"
        Dim RecNum As Integer = -1
        Do
            num = num + 1
            IdinMe = "T" & Now.Year & Now.Month & Now.Day & num.ToString
            If IdinMe.Length > 30 Then
                MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            End If
            RecNum = dv.Find(IdinMe)
        Loop Until RecNum = -1
        TxtId.Text = IdinMe
        dv.Dispose()

    End Sub

    Private Sub HelpBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBut.Click
        DisplayMCTAweb()
    End Sub

    Private Sub BeforeAddTenant_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' for 125% dpi small fonts problem
        Dim o As Object
        ' Above 96 DPI, and only while the form font is 7 points or more, each control directly on
        ' the form whose font is not 6.5 gets a 6.5-point font in the form's font family; controls
        ' nested inside containers are not visited.
        If e.Graphics.DpiX > 96 Then
            If Me.Font.Size >= 7 Then
                For Each o In Me.Controls
                    If o.Font.Size <> 6.5 Then o.Font = New Font(Me.Font.Name, 6.5F)
                Next
            End If
        End If
    End Sub
End Class

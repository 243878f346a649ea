<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ten_Detail
    Inherits System.Windows.Forms.UserControl

    'UserControl1 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序。
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ten_Detail))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.lblMemoTitle = New System.Windows.Forms.Label
        Me.Txtemail = New System.Windows.Forms.TextBox
        Me.TxtName = New System.Windows.Forms.TextBox
        Me.TxtCompany = New System.Windows.Forms.TextBox
        Me.LblNameTitle = New System.Windows.Forms.Label
        Me.lblContactNameTitle = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel
        Me.TxtOccupation = New System.Windows.Forms.TextBox
        Me.LblContactTel = New System.Windows.Forms.Label
        Me.TxtMobile = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.LblTelTitle = New System.Windows.Forms.Label
        Me.TxtTel = New System.Windows.Forms.TextBox
        Me.LblNumberTitle = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel
        Me.TxtTel02 = New System.Windows.Forms.TextBox
        Me.TxtId = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.RentalHouse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TheDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Rental = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Bond = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClosePic = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HR_KeepDeposit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HR_Id = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HR_CloseYn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.House_Id = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LblRentalTitle = New System.Windows.Forms.Label
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.ButDown = New System.Windows.Forms.Button
        Me.ButAddHouse = New System.Windows.Forms.Button
        Me.ButUp = New System.Windows.Forms.Button
        Me.ButEdit = New System.Windows.Forms.Button
        Me.ButMin = New System.Windows.Forms.Button
        Me.TxtMemo = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.TxtRelation = New System.Windows.Forms.TextBox
        Me.LblContactRelation = New System.Windows.Forms.Label
        Me.LblBoneKept = New System.Windows.Forms.Label
        Me.LblKeptDepositTitle = New System.Windows.Forms.Label
        Me.SaveBut = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.CancelBut = New System.Windows.Forms.Button
        Me.CheckClosed = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button4 = New System.Windows.Forms.Button
        Me.LblColour = New System.Windows.Forms.Label
        Me.LblKeptBoneTitle = New System.Windows.Forms.Label
        Me.LblAccountBalance = New System.Windows.Forms.Label
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel
        Me.LblAccountBalanceTitle = New System.Windows.Forms.Label
        Me.LblDepositKept = New System.Windows.Forms.Label
        Me.LblTitle = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.Label12 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.lblColourTitle = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMemoTitle
        '
        Me.lblMemoTitle.AccessibleDescription = Nothing
        Me.lblMemoTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.lblMemoTitle, "lblMemoTitle")
        Me.lblMemoTitle.Font = Nothing
        Me.lblMemoTitle.Name = "lblMemoTitle"
        Me.ToolTip1.SetToolTip(Me.lblMemoTitle, resources.GetString("lblMemoTitle.ToolTip"))
        '
        'Txtemail
        '
        Me.Txtemail.AccessibleDescription = Nothing
        Me.Txtemail.AccessibleName = Nothing
        resources.ApplyResources(Me.Txtemail, "Txtemail")
        Me.Txtemail.BackgroundImage = Nothing
        Me.Txtemail.Font = Nothing
        Me.Txtemail.Name = "Txtemail"
        Me.ToolTip1.SetToolTip(Me.Txtemail, resources.GetString("Txtemail.ToolTip"))
        '
        'TxtName
        '
        Me.TxtName.AccessibleDescription = Nothing
        Me.TxtName.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtName, "TxtName")
        Me.TxtName.BackgroundImage = Nothing
        Me.TxtName.Font = Nothing
        Me.TxtName.Name = "TxtName"
        Me.ToolTip1.SetToolTip(Me.TxtName, resources.GetString("TxtName.ToolTip"))
        '
        'TxtCompany
        '
        Me.TxtCompany.AccessibleDescription = Nothing
        Me.TxtCompany.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtCompany, "TxtCompany")
        Me.TxtCompany.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtCompany.BackgroundImage = Nothing
        Me.TxtCompany.Font = Nothing
        Me.TxtCompany.Name = "TxtCompany"
        Me.ToolTip1.SetToolTip(Me.TxtCompany, resources.GetString("TxtCompany.ToolTip"))
        '
        'LblNameTitle
        '
        Me.LblNameTitle.AccessibleDescription = Nothing
        Me.LblNameTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.LblNameTitle, "LblNameTitle")
        Me.LblNameTitle.Font = Nothing
        Me.LblNameTitle.Name = "LblNameTitle"
        Me.ToolTip1.SetToolTip(Me.LblNameTitle, resources.GetString("LblNameTitle.ToolTip"))
        '
        'lblContactNameTitle
        '
        Me.lblContactNameTitle.AccessibleDescription = Nothing
        Me.lblContactNameTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.lblContactNameTitle, "lblContactNameTitle")
        Me.lblContactNameTitle.Font = Nothing
        Me.lblContactNameTitle.Name = "lblContactNameTitle"
        Me.ToolTip1.SetToolTip(Me.lblContactNameTitle, resources.GetString("lblContactNameTitle.ToolTip"))
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Font = Nothing
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel10, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel7, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblNumberTitle, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblNameTitle, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView1, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.LblRentalTitle, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel5, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtMemo, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMemoTitle, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblContactNameTitle, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Txtemail, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 2)
        Me.TableLayoutPanel1.Font = Nothing
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.ToolTip"))
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.AccessibleDescription = Nothing
        Me.TableLayoutPanel10.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel10, "TableLayoutPanel10")
        Me.TableLayoutPanel10.BackgroundImage = Nothing
        Me.TableLayoutPanel10.Controls.Add(Me.TxtOccupation, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.LblContactTel, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.TxtMobile, 2, 0)
        Me.TableLayoutPanel10.Font = Nothing
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel10, resources.GetString("TableLayoutPanel10.ToolTip"))
        '
        'TxtOccupation
        '
        Me.TxtOccupation.AccessibleDescription = Nothing
        Me.TxtOccupation.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtOccupation, "TxtOccupation")
        Me.TxtOccupation.BackgroundImage = Nothing
        Me.TxtOccupation.Font = Nothing
        Me.TxtOccupation.Name = "TxtOccupation"
        Me.ToolTip1.SetToolTip(Me.TxtOccupation, resources.GetString("TxtOccupation.ToolTip"))
        '
        'LblContactTel
        '
        Me.LblContactTel.AccessibleDescription = Nothing
        Me.LblContactTel.AccessibleName = Nothing
        resources.ApplyResources(Me.LblContactTel, "LblContactTel")
        Me.LblContactTel.Font = Nothing
        Me.LblContactTel.Name = "LblContactTel"
        Me.ToolTip1.SetToolTip(Me.LblContactTel, resources.GetString("LblContactTel.ToolTip"))
        '
        'TxtMobile
        '
        Me.TxtMobile.AccessibleDescription = Nothing
        Me.TxtMobile.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtMobile, "TxtMobile")
        Me.TxtMobile.BackgroundImage = Nothing
        Me.TxtMobile.Font = Nothing
        Me.TxtMobile.Name = "TxtMobile"
        Me.ToolTip1.SetToolTip(Me.TxtMobile, resources.GetString("TxtMobile.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.AccessibleDescription = Nothing
        Me.TableLayoutPanel7.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel7, "TableLayoutPanel7")
        Me.TableLayoutPanel7.BackgroundImage = Nothing
        Me.TableLayoutPanel7.Controls.Add(Me.LblTelTitle, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.TxtTel, 2, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.TxtCompany, 0, 0)
        Me.TableLayoutPanel7.Font = Nothing
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel7, resources.GetString("TableLayoutPanel7.ToolTip"))
        '
        'LblTelTitle
        '
        Me.LblTelTitle.AccessibleDescription = Nothing
        Me.LblTelTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.LblTelTitle, "LblTelTitle")
        Me.LblTelTitle.Font = Nothing
        Me.LblTelTitle.Name = "LblTelTitle"
        Me.ToolTip1.SetToolTip(Me.LblTelTitle, resources.GetString("LblTelTitle.ToolTip"))
        '
        'TxtTel
        '
        Me.TxtTel.AccessibleDescription = Nothing
        Me.TxtTel.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtTel, "TxtTel")
        Me.TxtTel.BackgroundImage = Nothing
        Me.TxtTel.Font = Nothing
        Me.TxtTel.Name = "TxtTel"
        Me.ToolTip1.SetToolTip(Me.TxtTel, resources.GetString("TxtTel.ToolTip"))
        '
        'LblNumberTitle
        '
        Me.LblNumberTitle.AccessibleDescription = Nothing
        Me.LblNumberTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.LblNumberTitle, "LblNumberTitle")
        Me.LblNumberTitle.Font = Nothing
        Me.LblNumberTitle.Name = "LblNumberTitle"
        Me.ToolTip1.SetToolTip(Me.LblNumberTitle, resources.GetString("LblNumberTitle.ToolTip"))
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AccessibleDescription = Nothing
        Me.TableLayoutPanel2.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackgroundImage = Nothing
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel9, 0, 0)
        Me.TableLayoutPanel2.Font = Nothing
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel2, resources.GetString("TableLayoutPanel2.ToolTip"))
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.AccessibleDescription = Nothing
        Me.TableLayoutPanel9.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel9, "TableLayoutPanel9")
        Me.TableLayoutPanel9.BackgroundImage = Nothing
        Me.TableLayoutPanel9.Controls.Add(Me.TxtTel02, 2, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.TxtId, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel9.Font = Nothing
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel9, resources.GetString("TableLayoutPanel9.ToolTip"))
        '
        'TxtTel02
        '
        Me.TxtTel02.AccessibleDescription = Nothing
        Me.TxtTel02.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtTel02, "TxtTel02")
        Me.TxtTel02.BackgroundImage = Nothing
        Me.TxtTel02.Font = Nothing
        Me.TxtTel02.Name = "TxtTel02"
        Me.ToolTip1.SetToolTip(Me.TxtTel02, resources.GetString("TxtTel02.ToolTip"))
        '
        'TxtId
        '
        Me.TxtId.AccessibleDescription = Nothing
        Me.TxtId.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtId, "TxtId")
        Me.TxtId.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtId.BackgroundImage = Nothing
        Me.TxtId.Font = Nothing
        Me.TxtId.Name = "TxtId"
        Me.ToolTip1.SetToolTip(Me.TxtId, resources.GetString("TxtId.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'DataGridView1
        '
        Me.DataGridView1.AccessibleDescription = Nothing
        Me.DataGridView1.AccessibleName = Nothing
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BackgroundImage = Nothing
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RentalHouse, Me.TheDate, Me.Rental, Me.Bond, Me.ClosePic, Me.HR_KeepDeposit, Me.HR_Id, Me.HR_CloseYn, Me.House_Id})
        Me.DataGridView1.Font = Nothing
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ToolTip1.SetToolTip(Me.DataGridView1, resources.GetString("DataGridView1.ToolTip"))
        '
        'RentalHouse
        '
        Me.RentalHouse.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.RentalHouse, "RentalHouse")
        Me.RentalHouse.Name = "RentalHouse"
        Me.RentalHouse.ReadOnly = True
        '
        'TheDate
        '
        Me.TheDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.TheDate, "TheDate")
        Me.TheDate.Name = "TheDate"
        Me.TheDate.ReadOnly = True
        Me.TheDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Rental
        '
        Me.Rental.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Rental, "Rental")
        Me.Rental.Name = "Rental"
        Me.Rental.ReadOnly = True
        Me.Rental.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Bond
        '
        Me.Bond.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Bond, "Bond")
        Me.Bond.Name = "Bond"
        Me.Bond.ReadOnly = True
        Me.Bond.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bond.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ClosePic
        '
        Me.ClosePic.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Red
        Me.ClosePic.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.ClosePic, "ClosePic")
        Me.ClosePic.Name = "ClosePic"
        Me.ClosePic.ReadOnly = True
        Me.ClosePic.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ClosePic.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'HR_KeepDeposit
        '
        resources.ApplyResources(Me.HR_KeepDeposit, "HR_KeepDeposit")
        Me.HR_KeepDeposit.Name = "HR_KeepDeposit"
        Me.HR_KeepDeposit.ReadOnly = True
        '
        'HR_Id
        '
        resources.ApplyResources(Me.HR_Id, "HR_Id")
        Me.HR_Id.Name = "HR_Id"
        Me.HR_Id.ReadOnly = True
        '
        'HR_CloseYn
        '
        resources.ApplyResources(Me.HR_CloseYn, "HR_CloseYn")
        Me.HR_CloseYn.Name = "HR_CloseYn"
        Me.HR_CloseYn.ReadOnly = True
        '
        'House_Id
        '
        resources.ApplyResources(Me.House_Id, "House_Id")
        Me.House_Id.Name = "House_Id"
        Me.House_Id.ReadOnly = True
        '
        'LblRentalTitle
        '
        Me.LblRentalTitle.AccessibleDescription = Nothing
        Me.LblRentalTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.LblRentalTitle, "LblRentalTitle")
        Me.LblRentalTitle.Font = Nothing
        Me.LblRentalTitle.Name = "LblRentalTitle"
        Me.ToolTip1.SetToolTip(Me.LblRentalTitle, resources.GetString("LblRentalTitle.ToolTip"))
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AccessibleDescription = Nothing
        Me.TableLayoutPanel5.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
        Me.TableLayoutPanel5.BackgroundImage = Nothing
        Me.TableLayoutPanel5.Controls.Add(Me.ButDown, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ButAddHouse, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ButUp, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ButEdit, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ButMin, 2, 0)
        Me.TableLayoutPanel5.Font = Nothing
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel5, resources.GetString("TableLayoutPanel5.ToolTip"))
        '
        'ButDown
        '
        Me.ButDown.AccessibleDescription = Nothing
        Me.ButDown.AccessibleName = Nothing
        resources.ApplyResources(Me.ButDown, "ButDown")
        Me.ButDown.BackColor = System.Drawing.SystemColors.Control
        Me.ButDown.BackgroundImage = Nothing
        Me.ButDown.Font = Nothing
        Me.ButDown.Name = "ButDown"
        Me.ToolTip1.SetToolTip(Me.ButDown, resources.GetString("ButDown.ToolTip"))
        Me.ButDown.UseVisualStyleBackColor = True
        '
        'ButAddHouse
        '
        Me.ButAddHouse.AccessibleDescription = Nothing
        Me.ButAddHouse.AccessibleName = Nothing
        resources.ApplyResources(Me.ButAddHouse, "ButAddHouse")
        Me.ButAddHouse.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddHouse.BackgroundImage = Nothing
        Me.ButAddHouse.Font = Nothing
        Me.ButAddHouse.Name = "ButAddHouse"
        Me.ToolTip1.SetToolTip(Me.ButAddHouse, resources.GetString("ButAddHouse.ToolTip"))
        Me.ButAddHouse.UseVisualStyleBackColor = True
        '
        'ButUp
        '
        Me.ButUp.AccessibleDescription = Nothing
        Me.ButUp.AccessibleName = Nothing
        resources.ApplyResources(Me.ButUp, "ButUp")
        Me.ButUp.BackColor = System.Drawing.SystemColors.Control
        Me.ButUp.BackgroundImage = Nothing
        Me.ButUp.Font = Nothing
        Me.ButUp.Name = "ButUp"
        Me.ToolTip1.SetToolTip(Me.ButUp, resources.GetString("ButUp.ToolTip"))
        Me.ButUp.UseVisualStyleBackColor = True
        '
        'ButEdit
        '
        Me.ButEdit.AccessibleDescription = Nothing
        Me.ButEdit.AccessibleName = Nothing
        resources.ApplyResources(Me.ButEdit, "ButEdit")
        Me.ButEdit.BackColor = System.Drawing.SystemColors.Control
        Me.ButEdit.BackgroundImage = Nothing
        Me.ButEdit.Font = Nothing
        Me.ButEdit.Name = "ButEdit"
        Me.ToolTip1.SetToolTip(Me.ButEdit, resources.GetString("ButEdit.ToolTip"))
        Me.ButEdit.UseVisualStyleBackColor = True
        '
        'ButMin
        '
        Me.ButMin.AccessibleDescription = Nothing
        Me.ButMin.AccessibleName = Nothing
        resources.ApplyResources(Me.ButMin, "ButMin")
        Me.ButMin.BackColor = System.Drawing.SystemColors.Control
        Me.ButMin.BackgroundImage = Nothing
        Me.ButMin.Font = Nothing
        Me.ButMin.Name = "ButMin"
        Me.ToolTip1.SetToolTip(Me.ButMin, resources.GetString("ButMin.ToolTip"))
        Me.ButMin.UseVisualStyleBackColor = True
        '
        'TxtMemo
        '
        Me.TxtMemo.AccessibleDescription = Nothing
        Me.TxtMemo.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtMemo, "TxtMemo")
        Me.TxtMemo.BackgroundImage = Nothing
        Me.TxtMemo.Font = Nothing
        Me.TxtMemo.Name = "TxtMemo"
        Me.ToolTip1.SetToolTip(Me.TxtMemo, resources.GetString("TxtMemo.ToolTip"))
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AccessibleDescription = Nothing
        Me.TableLayoutPanel3.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.BackgroundImage = Nothing
        Me.TableLayoutPanel3.Controls.Add(Me.TxtRelation, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LblContactRelation, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TxtName, 0, 0)
        Me.TableLayoutPanel3.Font = Nothing
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel3, resources.GetString("TableLayoutPanel3.ToolTip"))
        '
        'TxtRelation
        '
        Me.TxtRelation.AccessibleDescription = Nothing
        Me.TxtRelation.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtRelation, "TxtRelation")
        Me.TxtRelation.BackgroundImage = Nothing
        Me.TxtRelation.Font = Nothing
        Me.TxtRelation.Name = "TxtRelation"
        Me.ToolTip1.SetToolTip(Me.TxtRelation, resources.GetString("TxtRelation.ToolTip"))
        '
        'LblContactRelation
        '
        Me.LblContactRelation.AccessibleDescription = Nothing
        Me.LblContactRelation.AccessibleName = Nothing
        resources.ApplyResources(Me.LblContactRelation, "LblContactRelation")
        Me.LblContactRelation.Font = Nothing
        Me.LblContactRelation.Name = "LblContactRelation"
        Me.ToolTip1.SetToolTip(Me.LblContactRelation, resources.GetString("LblContactRelation.ToolTip"))
        '
        'LblBoneKept
        '
        Me.LblBoneKept.AccessibleDescription = Nothing
        Me.LblBoneKept.AccessibleName = Nothing
        resources.ApplyResources(Me.LblBoneKept, "LblBoneKept")
        Me.LblBoneKept.BackColor = System.Drawing.Color.White
        Me.LblBoneKept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblBoneKept.Font = Nothing
        Me.LblBoneKept.Name = "LblBoneKept"
        Me.ToolTip1.SetToolTip(Me.LblBoneKept, resources.GetString("LblBoneKept.ToolTip"))
        '
        'LblKeptDepositTitle
        '
        Me.LblKeptDepositTitle.AccessibleDescription = Nothing
        Me.LblKeptDepositTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.LblKeptDepositTitle, "LblKeptDepositTitle")
        Me.LblKeptDepositTitle.BackColor = System.Drawing.Color.DarkGray
        Me.LblKeptDepositTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblKeptDepositTitle.Font = Nothing
        Me.LblKeptDepositTitle.Name = "LblKeptDepositTitle"
        Me.ToolTip1.SetToolTip(Me.LblKeptDepositTitle, resources.GetString("LblKeptDepositTitle.ToolTip"))
        '
        'SaveBut
        '
        Me.SaveBut.AccessibleDescription = Nothing
        Me.SaveBut.AccessibleName = Nothing
        resources.ApplyResources(Me.SaveBut, "SaveBut")
        Me.SaveBut.BackgroundImage = Nothing
        Me.SaveBut.Font = Nothing
        Me.SaveBut.Name = "SaveBut"
        Me.ToolTip1.SetToolTip(Me.SaveBut, resources.GetString("SaveBut.ToolTip"))
        Me.SaveBut.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        resources.ApplyResources(Me.OpenFileDialog1, "OpenFileDialog1")
        Me.OpenFileDialog1.InitialDirectory = "Pictures\Tenant"
        '
        'CancelBut
        '
        Me.CancelBut.AccessibleDescription = Nothing
        Me.CancelBut.AccessibleName = Nothing
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.BackgroundImage = Nothing
        Me.CancelBut.Font = Nothing
        Me.CancelBut.Name = "CancelBut"
        Me.ToolTip1.SetToolTip(Me.CancelBut, resources.GetString("CancelBut.ToolTip"))
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'CheckClosed
        '
        Me.CheckClosed.AccessibleDescription = Nothing
        Me.CheckClosed.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckClosed, "CheckClosed")
        Me.CheckClosed.BackgroundImage = Nothing
        Me.CheckClosed.Font = Nothing
        Me.CheckClosed.ForeColor = System.Drawing.Color.Red
        Me.CheckClosed.Name = "CheckClosed"
        Me.ToolTip1.SetToolTip(Me.CheckClosed, resources.GetString("CheckClosed.ToolTip"))
        Me.CheckClosed.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'Button4
        '
        Me.Button4.AccessibleDescription = Nothing
        Me.Button4.AccessibleName = Nothing
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.BackgroundImage = Nothing
        Me.Button4.Font = Nothing
        Me.Button4.Name = "Button4"
        Me.ToolTip1.SetToolTip(Me.Button4, resources.GetString("Button4.ToolTip"))
        Me.Button4.UseVisualStyleBackColor = True
        '
        'LblColour
        '
        Me.LblColour.AccessibleDescription = Nothing
        Me.LblColour.AccessibleName = Nothing
        resources.ApplyResources(Me.LblColour, "LblColour")
        Me.LblColour.BackColor = System.Drawing.Color.Black
        Me.LblColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblColour.Font = Nothing
        Me.LblColour.Name = "LblColour"
        Me.ToolTip1.SetToolTip(Me.LblColour, resources.GetString("LblColour.ToolTip"))
        '
        'LblKeptBoneTitle
        '
        Me.LblKeptBoneTitle.AccessibleDescription = Nothing
        Me.LblKeptBoneTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.LblKeptBoneTitle, "LblKeptBoneTitle")
        Me.LblKeptBoneTitle.BackColor = System.Drawing.Color.DarkGray
        Me.LblKeptBoneTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblKeptBoneTitle.Font = Nothing
        Me.LblKeptBoneTitle.Name = "LblKeptBoneTitle"
        Me.ToolTip1.SetToolTip(Me.LblKeptBoneTitle, resources.GetString("LblKeptBoneTitle.ToolTip"))
        '
        'LblAccountBalance
        '
        Me.LblAccountBalance.AccessibleDescription = Nothing
        Me.LblAccountBalance.AccessibleName = Nothing
        resources.ApplyResources(Me.LblAccountBalance, "LblAccountBalance")
        Me.LblAccountBalance.BackColor = System.Drawing.Color.White
        Me.LblAccountBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblAccountBalance.Font = Nothing
        Me.LblAccountBalance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblAccountBalance.Name = "LblAccountBalance"
        Me.LblAccountBalance.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.LblAccountBalance, resources.GetString("LblAccountBalance.ToolTip"))
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.AccessibleDescription = Nothing
        Me.TableLayoutPanel8.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel8, "TableLayoutPanel8")
        Me.TableLayoutPanel8.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel8.BackgroundImage = Nothing
        Me.TableLayoutPanel8.Controls.Add(Me.CheckClosed, 0, 0)
        Me.TableLayoutPanel8.Font = Nothing
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel8, resources.GetString("TableLayoutPanel8.ToolTip"))
        '
        'LblAccountBalanceTitle
        '
        Me.LblAccountBalanceTitle.AccessibleDescription = Nothing
        Me.LblAccountBalanceTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.LblAccountBalanceTitle, "LblAccountBalanceTitle")
        Me.LblAccountBalanceTitle.BackColor = System.Drawing.Color.DarkGray
        Me.LblAccountBalanceTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblAccountBalanceTitle.Font = Nothing
        Me.LblAccountBalanceTitle.Name = "LblAccountBalanceTitle"
        Me.ToolTip1.SetToolTip(Me.LblAccountBalanceTitle, resources.GetString("LblAccountBalanceTitle.ToolTip"))
        '
        'LblDepositKept
        '
        Me.LblDepositKept.AccessibleDescription = Nothing
        Me.LblDepositKept.AccessibleName = Nothing
        resources.ApplyResources(Me.LblDepositKept, "LblDepositKept")
        Me.LblDepositKept.BackColor = System.Drawing.Color.White
        Me.LblDepositKept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblDepositKept.Font = Nothing
        Me.LblDepositKept.Name = "LblDepositKept"
        Me.ToolTip1.SetToolTip(Me.LblDepositKept, resources.GetString("LblDepositKept.ToolTip"))
        '
        'LblTitle
        '
        Me.LblTitle.AccessibleDescription = Nothing
        Me.LblTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.LblTitle, "LblTitle")
        Me.LblTitle.BackColor = System.Drawing.Color.Transparent
        Me.LblTitle.ForeColor = System.Drawing.Color.Gold
        Me.LblTitle.Name = "LblTitle"
        Me.ToolTip1.SetToolTip(Me.LblTitle, resources.GetString("LblTitle.ToolTip"))
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.LblTitle)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = Nothing
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AccessibleDescription = Nothing
        Me.TableLayoutPanel6.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel6, "TableLayoutPanel6")
        Me.TableLayoutPanel6.BackgroundImage = Nothing
        Me.TableLayoutPanel6.Controls.Add(Me.Label12, 1, 0)
        Me.TableLayoutPanel6.Font = Nothing
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel6, resources.GetString("TableLayoutPanel6.ToolTip"))
        '
        'Label12
        '
        Me.Label12.AccessibleDescription = Nothing
        Me.Label12.AccessibleName = Nothing
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Font = Nothing
        Me.Label12.Name = "Label12"
        Me.ToolTip1.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'TextBox1
        '
        Me.TextBox1.AccessibleDescription = Nothing
        Me.TextBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.BackgroundImage = Nothing
        Me.TextBox1.Font = Nothing
        Me.TextBox1.Name = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.TextBox1, resources.GetString("TextBox1.ToolTip"))
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AccessibleDescription = Nothing
        Me.TableLayoutPanel4.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel4.BackgroundImage = Nothing
        Me.TableLayoutPanel4.Controls.Add(Me.lblColourTitle, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LblColour, 1, 0)
        Me.TableLayoutPanel4.Font = Nothing
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel4, resources.GetString("TableLayoutPanel4.ToolTip"))
        '
        'lblColourTitle
        '
        Me.lblColourTitle.AccessibleDescription = Nothing
        Me.lblColourTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.lblColourTitle, "lblColourTitle")
        Me.lblColourTitle.Font = Nothing
        Me.lblColourTitle.Name = "lblColourTitle"
        Me.ToolTip1.SetToolTip(Me.lblColourTitle, resources.GetString("lblColourTitle.ToolTip"))
        '
        'ColorDialog1
        '
        Me.ColorDialog1.FullOpen = True
        '
        'Ten_Detail
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.Controls.Add(Me.LblAccountBalanceTitle)
        Me.Controls.Add(Me.LblDepositKept)
        Me.Controls.Add(Me.LblKeptDepositTitle)
        Me.Controls.Add(Me.LblBoneKept)
        Me.Controls.Add(Me.LblKeptBoneTitle)
        Me.Controls.Add(Me.LblAccountBalance)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.TableLayoutPanel8)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.SaveBut)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "Ten_Detail"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMemoTitle As System.Windows.Forms.Label
    Friend WithEvents Txtemail As System.Windows.Forms.TextBox
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents TxtCompany As System.Windows.Forms.TextBox
    Friend WithEvents LblNameTitle As System.Windows.Forms.Label
    Friend WithEvents lblContactNameTitle As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TxtMemo As System.Windows.Forms.TextBox
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents LblBoneKept As System.Windows.Forms.Label
    Friend WithEvents LblKeptDepositTitle As System.Windows.Forms.Label
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents CheckClosed As System.Windows.Forms.CheckBox
    Friend WithEvents LblRentalTitle As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblContactRelation As System.Windows.Forms.Label
    Friend WithEvents TxtMobile As System.Windows.Forms.TextBox
    Friend WithEvents TxtTel As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButMin As System.Windows.Forms.Button
    Friend WithEvents ButAddHouse As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ButEdit As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents LblKeptBoneTitle As System.Windows.Forms.Label
    Friend WithEvents LblAccountBalance As System.Windows.Forms.Label
    Friend WithEvents LblAccountBalanceTitle As System.Windows.Forms.Label
    Friend WithEvents LblDepositKept As System.Windows.Forms.Label
    Friend WithEvents ButDown As System.Windows.Forms.Button
    Friend WithEvents ButUp As System.Windows.Forms.Button
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LblNumberTitle As System.Windows.Forms.Label
    Friend WithEvents TxtId As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblTelTitle As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblColour As System.Windows.Forms.Label
    Friend WithEvents lblColourTitle As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents RentalHouse As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TheDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rental As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Bond As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClosePic As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HR_KeepDeposit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HR_Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HR_CloseYn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents House_Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TxtOccupation As System.Windows.Forms.TextBox
    Friend WithEvents LblContactTel As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TxtTel02 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtRelation As System.Windows.Forms.TextBox

End Class

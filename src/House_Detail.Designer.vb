<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class House_Detail
    Inherits System.Windows.Forms.UserControl

    'UserControl 覆寫 Dispose 以清除元件清單。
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

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(House_Detail))
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.SaveBut = New System.Windows.Forms.Button()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.CheckDiscountinue = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButAddH = New System.Windows.Forms.Button()
        Me.LblManager = New System.Windows.Forms.Label()
        Me.TxtId = New System.Windows.Forms.TextBox()
        Me.lblId = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.TxtHouseName = New System.Windows.Forms.TextBox()
        Me.TxtAddress = New System.Windows.Forms.TextBox()
        Me.TxtLandlord = New System.Windows.Forms.TextBox()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.lblLandlordName = New System.Windows.Forms.Label()
        Me.TxtMemo = New System.Windows.Forms.TextBox()
        Me.lblMemo = New System.Windows.Forms.Label()
        Me.ComboManager = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.CombUnit = New System.Windows.Forms.ComboBox()
        Me.TxtRental = New System.Windows.Forms.TextBox()
        Me.lblDefaultRental = New System.Windows.Forms.Label()
        Me.ButAdd = New System.Windows.Forms.Button()
        Me.ButMin = New System.Windows.Forms.Button()
        Me.ButEdit = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.MTxtBuyDate = New System.Windows.Forms.MaskedTextBox()
        Me.lblBuyAmount = New System.Windows.Forms.Label()
        Me.TxtBuyPrice = New System.Windows.Forms.TextBox()
        Me.lblBuyDate = New System.Windows.Forms.Label()
        Me.lblSaleDate = New System.Windows.Forms.Label()
        Me.lblSaleAmount = New System.Windows.Forms.Label()
        Me.MTxtSaleDate = New System.Windows.Forms.MaskedTextBox()
        Me.TxtSalePrice = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblColour = New System.Windows.Forms.Label()
        Me.LblLandlordBalance = New System.Windows.Forms.Label()
        Me.lblColourTitle = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButDownListBox = New System.Windows.Forms.Button()
        Me.ButUpListBox = New System.Windows.Forms.Button()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblRoomTitle = New System.Windows.Forms.Label()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Room_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DefaultRental = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Rental = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClosePic = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Memo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Room_Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'CancelBut
        '
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'SaveBut
        '
        resources.ApplyResources(Me.SaveBut, "SaveBut")
        Me.SaveBut.BackColor = System.Drawing.SystemColors.Control
        Me.SaveBut.Name = "SaveBut"
        Me.SaveBut.UseVisualStyleBackColor = True
        '
        'MonthCalendar1
        '
        resources.ApplyResources(Me.MonthCalendar1, "MonthCalendar1")
        Me.MonthCalendar1.BackColor = System.Drawing.Color.Cornsilk
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.ShowToday = False
        Me.MonthCalendar1.ShowTodayCircle = False
        '
        'CheckDiscountinue
        '
        resources.ApplyResources(Me.CheckDiscountinue, "CheckDiscountinue")
        Me.CheckDiscountinue.BackColor = System.Drawing.Color.Transparent
        Me.CheckDiscountinue.ForeColor = System.Drawing.Color.Red
        Me.CheckDiscountinue.Name = "CheckDiscountinue"
        Me.ToolTip1.SetToolTip(Me.CheckDiscountinue, resources.GetString("CheckDiscountinue.ToolTip"))
        Me.CheckDiscountinue.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel3.Controls.Add(Me.ButAddH, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.LblManager, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.TxtId, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblId, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblName, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TxtHouseName, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TxtAddress, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.TxtLandlord, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.lblAddress, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.lblLandlordName, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TxtMemo, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.lblMemo, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboManager, 1, 4)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'ButAddH
        '
        resources.ApplyResources(Me.ButAddH, "ButAddH")
        Me.ButAddH.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddH.Name = "ButAddH"
        Me.ToolTip1.SetToolTip(Me.ButAddH, resources.GetString("ButAddH.ToolTip"))
        Me.ButAddH.UseVisualStyleBackColor = True
        '
        'LblManager
        '
        resources.ApplyResources(Me.LblManager, "LblManager")
        Me.LblManager.Name = "LblManager"
        '
        'TxtId
        '
        resources.ApplyResources(Me.TxtId, "TxtId")
        Me.TxtId.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtId.Name = "TxtId"
        '
        'lblId
        '
        resources.ApplyResources(Me.lblId, "lblId")
        Me.lblId.Name = "lblId"
        '
        'lblName
        '
        resources.ApplyResources(Me.lblName, "lblName")
        Me.lblName.Name = "lblName"
        '
        'TxtHouseName
        '
        resources.ApplyResources(Me.TxtHouseName, "TxtHouseName")
        Me.TxtHouseName.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtHouseName.Name = "TxtHouseName"
        '
        'TxtAddress
        '
        resources.ApplyResources(Me.TxtAddress, "TxtAddress")
        Me.TxtAddress.Name = "TxtAddress"
        '
        'TxtLandlord
        '
        resources.ApplyResources(Me.TxtLandlord, "TxtLandlord")
        Me.TxtLandlord.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtLandlord.Name = "TxtLandlord"
        '
        'lblAddress
        '
        resources.ApplyResources(Me.lblAddress, "lblAddress")
        Me.lblAddress.Name = "lblAddress"
        '
        'lblLandlordName
        '
        resources.ApplyResources(Me.lblLandlordName, "lblLandlordName")
        Me.lblLandlordName.Name = "lblLandlordName"
        '
        'TxtMemo
        '
        resources.ApplyResources(Me.TxtMemo, "TxtMemo")
        Me.TxtMemo.Name = "TxtMemo"
        '
        'lblMemo
        '
        resources.ApplyResources(Me.lblMemo, "lblMemo")
        Me.lblMemo.Name = "lblMemo"
        '
        'ComboManager
        '
        resources.ApplyResources(Me.ComboManager, "ComboManager")
        Me.ComboManager.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboManager.FormattingEnabled = True
        Me.ComboManager.Name = "ComboManager"
        '
        'TableLayoutPanel5
        '
        resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
        Me.TableLayoutPanel5.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel5.Controls.Add(Me.CombUnit, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TxtRental, 0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        '
        'CombUnit
        '
        resources.ApplyResources(Me.CombUnit, "CombUnit")
        Me.CombUnit.BackColor = System.Drawing.SystemColors.Window
        Me.CombUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombUnit.FormattingEnabled = True
        Me.CombUnit.Name = "CombUnit"
        '
        'TxtRental
        '
        resources.ApplyResources(Me.TxtRental, "TxtRental")
        Me.TxtRental.BackColor = System.Drawing.SystemColors.Window
        Me.TxtRental.Name = "TxtRental"
        '
        'lblDefaultRental
        '
        resources.ApplyResources(Me.lblDefaultRental, "lblDefaultRental")
        Me.lblDefaultRental.Name = "lblDefaultRental"
        '
        'ButAdd
        '
        resources.ApplyResources(Me.ButAdd, "ButAdd")
        Me.ButAdd.Name = "ButAdd"
        Me.ToolTip1.SetToolTip(Me.ButAdd, resources.GetString("ButAdd.ToolTip"))
        Me.ButAdd.UseVisualStyleBackColor = True
        '
        'ButMin
        '
        resources.ApplyResources(Me.ButMin, "ButMin")
        Me.ButMin.Name = "ButMin"
        Me.ToolTip1.SetToolTip(Me.ButMin, resources.GetString("ButMin.ToolTip"))
        Me.ButMin.UseVisualStyleBackColor = True
        '
        'ButEdit
        '
        resources.ApplyResources(Me.ButEdit, "ButEdit")
        Me.ButEdit.Name = "ButEdit"
        Me.ToolTip1.SetToolTip(Me.ButEdit, resources.GetString("ButEdit.ToolTip"))
        Me.ButEdit.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Room_Name, Me.DefaultRental, Me.Rental, Me.ClosePic, Me.Memo, Me.Room_Id})
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'MTxtBuyDate
        '
        resources.ApplyResources(Me.MTxtBuyDate, "MTxtBuyDate")
        Me.MTxtBuyDate.Name = "MTxtBuyDate"
        '
        'lblBuyAmount
        '
        resources.ApplyResources(Me.lblBuyAmount, "lblBuyAmount")
        Me.lblBuyAmount.Name = "lblBuyAmount"
        '
        'TxtBuyPrice
        '
        resources.ApplyResources(Me.TxtBuyPrice, "TxtBuyPrice")
        Me.TxtBuyPrice.BackColor = System.Drawing.SystemColors.Window
        Me.TxtBuyPrice.Name = "TxtBuyPrice"
        '
        'lblBuyDate
        '
        resources.ApplyResources(Me.lblBuyDate, "lblBuyDate")
        Me.lblBuyDate.Name = "lblBuyDate"
        '
        'lblSaleDate
        '
        resources.ApplyResources(Me.lblSaleDate, "lblSaleDate")
        Me.lblSaleDate.Name = "lblSaleDate"
        '
        'lblSaleAmount
        '
        resources.ApplyResources(Me.lblSaleAmount, "lblSaleAmount")
        Me.lblSaleAmount.Name = "lblSaleAmount"
        '
        'MTxtSaleDate
        '
        resources.ApplyResources(Me.MTxtSaleDate, "MTxtSaleDate")
        Me.MTxtSaleDate.Name = "MTxtSaleDate"
        '
        'TxtSalePrice
        '
        resources.ApplyResources(Me.TxtSalePrice, "TxtSalePrice")
        Me.TxtSalePrice.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSalePrice.Name = "TxtSalePrice"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.Controls.Add(Me.LblColour, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblLandlordBalance, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblColourTitle, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TxtSalePrice, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblSaleAmount, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblSaleDate, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.MTxtSaleDate, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDefaultRental, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel5, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblBuyAmount, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblBuyDate, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TxtBuyPrice, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.MTxtBuyDate, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'LblColour
        '
        resources.ApplyResources(Me.LblColour, "LblColour")
        Me.LblColour.BackColor = System.Drawing.Color.Black
        Me.LblColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblColour.Name = "LblColour"
        Me.ToolTip1.SetToolTip(Me.LblColour, resources.GetString("LblColour.ToolTip"))
        '
        'LblLandlordBalance
        '
        resources.ApplyResources(Me.LblLandlordBalance, "LblLandlordBalance")
        Me.LblLandlordBalance.Name = "LblLandlordBalance"
        '
        'lblColourTitle
        '
        resources.ApplyResources(Me.lblColourTitle, "lblColourTitle")
        Me.lblColourTitle.Name = "lblColourTitle"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Name = "Button4"
        Me.ToolTip1.SetToolTip(Me.Button4, resources.GetString("Button4.ToolTip"))
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'ButDownListBox
        '
        resources.ApplyResources(Me.ButDownListBox, "ButDownListBox")
        Me.ButDownListBox.Name = "ButDownListBox"
        Me.ToolTip1.SetToolTip(Me.ButDownListBox, resources.GetString("ButDownListBox.ToolTip"))
        Me.ButDownListBox.UseVisualStyleBackColor = True
        '
        'ButUpListBox
        '
        resources.ApplyResources(Me.ButUpListBox, "ButUpListBox")
        Me.ButUpListBox.Name = "ButUpListBox"
        Me.ToolTip1.SetToolTip(Me.ButUpListBox, resources.GetString("ButUpListBox.ToolTip"))
        Me.ButUpListBox.UseVisualStyleBackColor = True
        '
        'LblTitle
        '
        Me.LblTitle.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LblTitle, "LblTitle")
        Me.LblTitle.ForeColor = System.Drawing.Color.Gold
        Me.LblTitle.Name = "LblTitle"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.LblTitle)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Name = "Panel1"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Name = "Label17"
        '
        'lblRoomTitle
        '
        Me.lblRoomTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblRoomTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblRoomTitle, "lblRoomTitle")
        Me.lblRoomTitle.Name = "lblRoomTitle"
        '
        'TableLayoutPanel8
        '
        resources.ApplyResources(Me.TableLayoutPanel8, "TableLayoutPanel8")
        Me.TableLayoutPanel8.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel8.Controls.Add(Me.CheckDiscountinue, 0, 0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        '
        'ColorDialog1
        '
        Me.ColorDialog1.FullOpen = True
        '
        'Room_Name
        '
        Me.Room_Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Room_Name, "Room_Name")
        Me.Room_Name.Name = "Room_Name"
        Me.Room_Name.ReadOnly = True
        '
        'DefaultRental
        '
        resources.ApplyResources(Me.DefaultRental, "DefaultRental")
        Me.DefaultRental.Name = "DefaultRental"
        Me.DefaultRental.ReadOnly = True
        Me.DefaultRental.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Rental
        '
        Me.Rental.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Rental, "Rental")
        Me.Rental.Name = "Rental"
        Me.Rental.ReadOnly = True
        Me.Rental.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ClosePic
        '
        Me.ClosePic.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Red
        Me.ClosePic.DefaultCellStyle = DataGridViewCellStyle17
        resources.ApplyResources(Me.ClosePic, "ClosePic")
        Me.ClosePic.Name = "ClosePic"
        Me.ClosePic.ReadOnly = True
        Me.ClosePic.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ClosePic.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Memo
        '
        Me.Memo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.Memo, "Memo")
        Me.Memo.Name = "Memo"
        Me.Memo.ReadOnly = True
        '
        'Room_Id
        '
        Me.Room_Id.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Room_Id, "Room_Id")
        Me.Room_Id.Name = "Room_Id"
        Me.Room_Id.ReadOnly = True
        '
        'House_Detail
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.MonthCalendar1)
        Me.Controls.Add(Me.TableLayoutPanel8)
        Me.Controls.Add(Me.lblRoomTitle)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButUpListBox)
        Me.Controls.Add(Me.ButDownListBox)
        Me.Controls.Add(Me.ButEdit)
        Me.Controls.Add(Me.ButMin)
        Me.Controls.Add(Me.ButAdd)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.SaveBut)
        Me.Name = "House_Detail"
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents CheckDiscountinue As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TxtHouseName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents TxtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents MTxtBuyDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblBuyAmount As System.Windows.Forms.Label
    Friend WithEvents TxtBuyPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblBuyDate As System.Windows.Forms.Label
    Friend WithEvents lblSaleDate As System.Windows.Forms.Label
    Friend WithEvents lblSaleAmount As System.Windows.Forms.Label
    Friend WithEvents MTxtSaleDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TxtSalePrice As System.Windows.Forms.TextBox
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents TxtMemo As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblLandlordName As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ButAdd As System.Windows.Forms.Button
    Friend WithEvents ButMin As System.Windows.Forms.Button
    Friend WithEvents ButEdit As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ButDownListBox As System.Windows.Forms.Button
    Friend WithEvents ButUpListBox As System.Windows.Forms.Button
    Friend WithEvents lblDefaultRental As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TxtRental As System.Windows.Forms.TextBox
    Friend WithEvents CombUnit As System.Windows.Forms.ComboBox
    Friend WithEvents LblColour As System.Windows.Forms.Label
    Friend WithEvents lblColourTitle As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblRoomTitle As System.Windows.Forms.Label
    Friend WithEvents TxtId As System.Windows.Forms.TextBox
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TxtLandlord As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblLandlordBalance As System.Windows.Forms.Label
    Friend WithEvents LblManager As System.Windows.Forms.Label
    Friend WithEvents ComboManager As System.Windows.Forms.ComboBox
    Friend WithEvents ButAddH As System.Windows.Forms.Button
    Friend WithEvents Room_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DefaultRental As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rental As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClosePic As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Memo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Room_Id As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

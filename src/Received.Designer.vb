Partial Class Received
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Received))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButDeleteMe = New System.Windows.Forms.Button()
        Me.ButLast = New System.Windows.Forms.Button()
        Me.ButNext = New System.Windows.Forms.Button()
        Me.ButAddP = New System.Windows.Forms.Button()
        Me.ButDelete = New System.Windows.Forms.Button()
        Me.ButAddNew = New System.Windows.Forms.Button()
        Me.ButEdit = New System.Windows.Forms.Button()
        Me.ButUpListBox = New System.Windows.Forms.Button()
        Me.ButDownListBox = New System.Windows.Forms.Button()
        Me.ButPrint = New System.Windows.Forms.Button()
        Me.ButAddH = New System.Windows.Forms.Button()
        Me.ButExport = New System.Windows.Forms.Button()
        Me.ButEMail = New System.Windows.Forms.Button()
        Me.ButSave = New System.Windows.Forms.Button()
        Me.ButTemplate = New System.Windows.Forms.Button()
        Me.TxtNote = New System.Windows.Forms.TextBox()
        Me.LblNoteTitle = New System.Windows.Forms.Label()
        Me.LblFromTitle = New System.Windows.Forms.Label()
        Me.CombFrom = New System.Windows.Forms.ComboBox()
        Me.LblAccountBalance = New System.Windows.Forms.Label()
        Me.LblAccountBalanceTitle = New System.Windows.Forms.Label()
        Me.LblNumberTitle = New System.Windows.Forms.Label()
        Me.TxtId = New System.Windows.Forms.TextBox()
        Me.LblKeptBoneTitle = New System.Windows.Forms.Label()
        Me.LblKeptDepositTitle = New System.Windows.Forms.Label()
        Me.LblKeptDeposit = New System.Windows.Forms.Label()
        Me.LblKeptBone = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblDateTitle = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.CombHouse = New System.Windows.Forms.ComboBox()
        Me.lblPropertyTitle = New System.Windows.Forms.Label()
        Me.LblSubTotal = New System.Windows.Forms.Label()
        Me.LblSubTotalTitle = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblBalanceTitle = New System.Windows.Forms.Label()
        Me.LblBalance = New System.Windows.Forms.Label()
        Me.LblTrulyTitle = New System.Windows.Forms.Label()
        Me.LblTruly1 = New System.Windows.Forms.Label()
        Me.TxtTruly = New System.Windows.Forms.TextBox()
        Me.LblTruly2 = New System.Windows.Forms.Label()
        Me.LblTxtTitle = New System.Windows.Forms.Label()
        Me.LblTax = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Pupose = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Amount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.discount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tax_Name = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Tax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Note = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RD_Discount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Perior_From = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Perior_To = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Metter = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MetterUnit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MetterLast = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PP_Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Discount1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Discount2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.RBindluding = New System.Windows.Forms.RadioButton()
        Me.RBexdluding = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PicCut2 = New System.Windows.Forms.PictureBox()
        Me.PicCut = New System.Windows.Forms.PictureBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.TheDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.How = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Account = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReceExp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Memo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HW_Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Acc_Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.ExportFile1 = New System.Windows.Forms.SaveFileDialog()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.PicCut2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicCut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Name = "Label17"
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ButCancel
        '
        Me.ButCancel.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButCancel, "ButCancel")
        Me.ButCancel.Name = "ButCancel"
        Me.ToolTip1.SetToolTip(Me.ButCancel, resources.GetString("ButCancel.ToolTip"))
        Me.ButCancel.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'ButDeleteMe
        '
        resources.ApplyResources(Me.ButDeleteMe, "ButDeleteMe")
        Me.ButDeleteMe.BackColor = System.Drawing.SystemColors.Control
        Me.ButDeleteMe.Name = "ButDeleteMe"
        Me.ToolTip1.SetToolTip(Me.ButDeleteMe, resources.GetString("ButDeleteMe.ToolTip"))
        Me.ButDeleteMe.UseVisualStyleBackColor = True
        '
        'ButLast
        '
        resources.ApplyResources(Me.ButLast, "ButLast")
        Me.ButLast.BackColor = System.Drawing.SystemColors.Control
        Me.ButLast.Name = "ButLast"
        Me.ToolTip1.SetToolTip(Me.ButLast, resources.GetString("ButLast.ToolTip"))
        Me.ButLast.UseVisualStyleBackColor = True
        '
        'ButNext
        '
        resources.ApplyResources(Me.ButNext, "ButNext")
        Me.ButNext.BackColor = System.Drawing.SystemColors.Control
        Me.ButNext.Name = "ButNext"
        Me.ToolTip1.SetToolTip(Me.ButNext, resources.GetString("ButNext.ToolTip"))
        Me.ButNext.UseVisualStyleBackColor = True
        '
        'ButAddP
        '
        resources.ApplyResources(Me.ButAddP, "ButAddP")
        Me.ButAddP.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddP.Name = "ButAddP"
        Me.ToolTip1.SetToolTip(Me.ButAddP, resources.GetString("ButAddP.ToolTip"))
        Me.ButAddP.UseVisualStyleBackColor = True
        '
        'ButDelete
        '
        Me.ButDelete.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButDelete, "ButDelete")
        Me.ButDelete.Name = "ButDelete"
        Me.ToolTip1.SetToolTip(Me.ButDelete, resources.GetString("ButDelete.ToolTip"))
        Me.ButDelete.UseVisualStyleBackColor = True
        '
        'ButAddNew
        '
        Me.ButAddNew.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButAddNew, "ButAddNew")
        Me.ButAddNew.Name = "ButAddNew"
        Me.ToolTip1.SetToolTip(Me.ButAddNew, resources.GetString("ButAddNew.ToolTip"))
        Me.ButAddNew.UseVisualStyleBackColor = True
        '
        'ButEdit
        '
        Me.ButEdit.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButEdit, "ButEdit")
        Me.ButEdit.Name = "ButEdit"
        Me.ToolTip1.SetToolTip(Me.ButEdit, resources.GetString("ButEdit.ToolTip"))
        Me.ButEdit.UseVisualStyleBackColor = True
        '
        'ButUpListBox
        '
        Me.ButUpListBox.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButUpListBox, "ButUpListBox")
        Me.ButUpListBox.Name = "ButUpListBox"
        Me.ToolTip1.SetToolTip(Me.ButUpListBox, resources.GetString("ButUpListBox.ToolTip"))
        Me.ButUpListBox.UseVisualStyleBackColor = True
        '
        'ButDownListBox
        '
        Me.ButDownListBox.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButDownListBox, "ButDownListBox")
        Me.ButDownListBox.Name = "ButDownListBox"
        Me.ToolTip1.SetToolTip(Me.ButDownListBox, resources.GetString("ButDownListBox.ToolTip"))
        Me.ButDownListBox.UseVisualStyleBackColor = True
        '
        'ButPrint
        '
        resources.ApplyResources(Me.ButPrint, "ButPrint")
        Me.ButPrint.BackColor = System.Drawing.SystemColors.Control
        Me.ButPrint.Name = "ButPrint"
        Me.ToolTip1.SetToolTip(Me.ButPrint, resources.GetString("ButPrint.ToolTip"))
        Me.ButPrint.UseVisualStyleBackColor = True
        '
        'ButAddH
        '
        resources.ApplyResources(Me.ButAddH, "ButAddH")
        Me.ButAddH.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddH.Name = "ButAddH"
        Me.ToolTip1.SetToolTip(Me.ButAddH, resources.GetString("ButAddH.ToolTip"))
        Me.ButAddH.UseVisualStyleBackColor = True
        '
        'ButExport
        '
        resources.ApplyResources(Me.ButExport, "ButExport")
        Me.ButExport.BackColor = System.Drawing.SystemColors.Control
        Me.ButExport.Name = "ButExport"
        Me.ToolTip1.SetToolTip(Me.ButExport, resources.GetString("ButExport.ToolTip"))
        Me.ButExport.UseVisualStyleBackColor = True
        '
        'ButEMail
        '
        resources.ApplyResources(Me.ButEMail, "ButEMail")
        Me.ButEMail.BackColor = System.Drawing.SystemColors.Control
        Me.ButEMail.Name = "ButEMail"
        Me.ToolTip1.SetToolTip(Me.ButEMail, resources.GetString("ButEMail.ToolTip"))
        Me.ButEMail.UseVisualStyleBackColor = True
        '
        'ButSave
        '
        Me.ButSave.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButSave, "ButSave")
        Me.ButSave.Name = "ButSave"
        Me.ToolTip1.SetToolTip(Me.ButSave, resources.GetString("ButSave.ToolTip"))
        Me.ButSave.UseVisualStyleBackColor = True
        '
        'ButTemplate
        '
        resources.ApplyResources(Me.ButTemplate, "ButTemplate")
        Me.ButTemplate.BackColor = System.Drawing.SystemColors.Control
        Me.ButTemplate.Name = "ButTemplate"
        Me.ButTemplate.Tag = ""
        Me.ToolTip1.SetToolTip(Me.ButTemplate, resources.GetString("ButTemplate.ToolTip"))
        Me.ButTemplate.UseVisualStyleBackColor = True
        '
        'TxtNote
        '
        resources.ApplyResources(Me.TxtNote, "TxtNote")
        Me.TxtNote.Name = "TxtNote"
        '
        'LblNoteTitle
        '
        resources.ApplyResources(Me.LblNoteTitle, "LblNoteTitle")
        Me.LblNoteTitle.BackColor = System.Drawing.Color.Transparent
        Me.LblNoteTitle.Name = "LblNoteTitle"
        '
        'LblFromTitle
        '
        resources.ApplyResources(Me.LblFromTitle, "LblFromTitle")
        Me.LblFromTitle.Name = "LblFromTitle"
        '
        'CombFrom
        '
        resources.ApplyResources(Me.CombFrom, "CombFrom")
        Me.CombFrom.BackColor = System.Drawing.Color.LemonChiffon
        Me.CombFrom.DropDownHeight = 200
        Me.CombFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombFrom.FormattingEnabled = True
        Me.CombFrom.Name = "CombFrom"
        '
        'LblAccountBalance
        '
        resources.ApplyResources(Me.LblAccountBalance, "LblAccountBalance")
        Me.LblAccountBalance.ForeColor = System.Drawing.Color.Black
        Me.LblAccountBalance.Name = "LblAccountBalance"
        Me.LblAccountBalance.Tag = "0"
        '
        'LblAccountBalanceTitle
        '
        resources.ApplyResources(Me.LblAccountBalanceTitle, "LblAccountBalanceTitle")
        Me.LblAccountBalanceTitle.ForeColor = System.Drawing.Color.Black
        Me.LblAccountBalanceTitle.Name = "LblAccountBalanceTitle"
        '
        'LblNumberTitle
        '
        resources.ApplyResources(Me.LblNumberTitle, "LblNumberTitle")
        Me.LblNumberTitle.Name = "LblNumberTitle"
        '
        'TxtId
        '
        resources.ApplyResources(Me.TxtId, "TxtId")
        Me.TxtId.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtId.Name = "TxtId"
        '
        'LblKeptBoneTitle
        '
        resources.ApplyResources(Me.LblKeptBoneTitle, "LblKeptBoneTitle")
        Me.LblKeptBoneTitle.ForeColor = System.Drawing.Color.Black
        Me.LblKeptBoneTitle.Name = "LblKeptBoneTitle"
        '
        'LblKeptDepositTitle
        '
        resources.ApplyResources(Me.LblKeptDepositTitle, "LblKeptDepositTitle")
        Me.LblKeptDepositTitle.ForeColor = System.Drawing.Color.Black
        Me.LblKeptDepositTitle.Name = "LblKeptDepositTitle"
        '
        'LblKeptDeposit
        '
        resources.ApplyResources(Me.LblKeptDeposit, "LblKeptDeposit")
        Me.LblKeptDeposit.ForeColor = System.Drawing.Color.Black
        Me.LblKeptDeposit.Name = "LblKeptDeposit"
        Me.LblKeptDeposit.Tag = "0"
        '
        'LblKeptBone
        '
        resources.ApplyResources(Me.LblKeptBone, "LblKeptBone")
        Me.LblKeptBone.ForeColor = System.Drawing.Color.Black
        Me.LblKeptBone.Name = "LblKeptBone"
        Me.LblKeptBone.Tag = "0"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CombHouse, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblKeptBone, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblKeptBoneTitle, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CombFrom, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblNumberTitle, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblFromTitle, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ButAddP, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPropertyTitle, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ButAddH, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAccountBalanceTitle, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAccountBalance, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblKeptDepositTitle, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblKeptDeposit, 4, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.LblDateTitle, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.DateTimePicker1, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TxtId, 0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'LblDateTitle
        '
        resources.ApplyResources(Me.LblDateTitle, "LblDateTitle")
        Me.LblDateTitle.Name = "LblDateTitle"
        '
        'DateTimePicker1
        '
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.CalendarMonthBackground = System.Drawing.Color.Cornsilk
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Name = "DateTimePicker1"
        '
        'CombHouse
        '
        resources.ApplyResources(Me.CombHouse, "CombHouse")
        Me.CombHouse.BackColor = System.Drawing.Color.LemonChiffon
        Me.CombHouse.DisplayMember = "House_Id"
        Me.CombHouse.DropDownHeight = 200
        Me.CombHouse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombHouse.FormattingEnabled = True
        Me.CombHouse.Name = "CombHouse"
        Me.CombHouse.ValueMember = "House_Id"
        '
        'lblPropertyTitle
        '
        resources.ApplyResources(Me.lblPropertyTitle, "lblPropertyTitle")
        Me.lblPropertyTitle.Name = "lblPropertyTitle"
        '
        'LblSubTotal
        '
        resources.ApplyResources(Me.LblSubTotal, "LblSubTotal")
        Me.LblSubTotal.ForeColor = System.Drawing.Color.Blue
        Me.LblSubTotal.Name = "LblSubTotal"
        Me.LblSubTotal.Tag = "0"
        '
        'LblSubTotalTitle
        '
        resources.ApplyResources(Me.LblSubTotalTitle, "LblSubTotalTitle")
        Me.LblSubTotalTitle.ForeColor = System.Drawing.Color.Blue
        Me.LblSubTotalTitle.Name = "LblSubTotalTitle"
        Me.LblSubTotalTitle.Tag = "0"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.LblBalanceTitle, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.LblBalance, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.LblTrulyTitle, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LblTruly1, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TxtTruly, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LblTruly2, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LblSubTotalTitle, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LblTxtTitle, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblSubTotal, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LblTax, 2, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'LblBalanceTitle
        '
        resources.ApplyResources(Me.LblBalanceTitle, "LblBalanceTitle")
        Me.LblBalanceTitle.ForeColor = System.Drawing.Color.Blue
        Me.LblBalanceTitle.Name = "LblBalanceTitle"
        Me.LblBalanceTitle.Tag = "0"
        '
        'LblBalance
        '
        resources.ApplyResources(Me.LblBalance, "LblBalance")
        Me.LblBalance.ForeColor = System.Drawing.Color.Blue
        Me.LblBalance.Name = "LblBalance"
        Me.LblBalance.Tag = "0"
        '
        'LblTrulyTitle
        '
        resources.ApplyResources(Me.LblTrulyTitle, "LblTrulyTitle")
        Me.LblTrulyTitle.ForeColor = System.Drawing.Color.Black
        Me.LblTrulyTitle.Name = "LblTrulyTitle"
        Me.LblTrulyTitle.Tag = "0"
        '
        'LblTruly1
        '
        resources.ApplyResources(Me.LblTruly1, "LblTruly1")
        Me.LblTruly1.ForeColor = System.Drawing.Color.Black
        Me.LblTruly1.Name = "LblTruly1"
        Me.LblTruly1.Tag = "0"
        '
        'TxtTruly
        '
        resources.ApplyResources(Me.TxtTruly, "TxtTruly")
        Me.TxtTruly.BackColor = System.Drawing.Color.White
        Me.TxtTruly.Name = "TxtTruly"
        Me.TxtTruly.ReadOnly = True
        Me.TxtTruly.Tag = "0"
        '
        'LblTruly2
        '
        resources.ApplyResources(Me.LblTruly2, "LblTruly2")
        Me.LblTruly2.ForeColor = System.Drawing.Color.Black
        Me.LblTruly2.Name = "LblTruly2"
        Me.LblTruly2.Tag = "0"
        '
        'LblTxtTitle
        '
        resources.ApplyResources(Me.LblTxtTitle, "LblTxtTitle")
        Me.LblTxtTitle.ForeColor = System.Drawing.Color.Black
        Me.LblTxtTitle.Name = "LblTxtTitle"
        Me.LblTxtTitle.Tag = "0"
        '
        'LblTax
        '
        resources.ApplyResources(Me.LblTax, "LblTax")
        Me.LblTax.ForeColor = System.Drawing.Color.Black
        Me.LblTax.Name = "LblTax"
        Me.LblTax.Tag = "0"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Name = "Panel1"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Pupose, Me.Amount, Me.discount, Me.Total, Me.Tax_Name, Me.Tax, Me.Note, Me.RD_Discount, Me.Perior_From, Me.Perior_To, Me.Metter, Me.MetterUnit, Me.MetterLast, Me.PP_Id, Me.Discount1, Me.Discount2})
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Pupose
        '
        Me.Pupose.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Pupose.Frozen = True
        resources.ApplyResources(Me.Pupose, "Pupose")
        Me.Pupose.Name = "Pupose"
        Me.Pupose.ReadOnly = True
        Me.Pupose.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Amount
        '
        Me.Amount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Amount, "Amount")
        Me.Amount.Name = "Amount"
        Me.Amount.ReadOnly = True
        Me.Amount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'discount
        '
        Me.discount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.discount, "discount")
        Me.discount.Name = "discount"
        Me.discount.ReadOnly = True
        Me.discount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Total
        '
        Me.Total.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Total, "Total")
        Me.Total.Name = "Total"
        Me.Total.ReadOnly = True
        Me.Total.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Tax_Name
        '
        Me.Tax_Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Tax_Name, "Tax_Name")
        Me.Tax_Name.Items.AddRange(New Object() {"ffff", "gggg"})
        Me.Tax_Name.Name = "Tax_Name"
        Me.Tax_Name.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Tax
        '
        Me.Tax.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Tax, "Tax")
        Me.Tax.Name = "Tax"
        Me.Tax.ReadOnly = True
        Me.Tax.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Note
        '
        Me.Note.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.Note, "Note")
        Me.Note.Name = "Note"
        Me.Note.ReadOnly = True
        Me.Note.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'RD_Discount
        '
        resources.ApplyResources(Me.RD_Discount, "RD_Discount")
        Me.RD_Discount.Name = "RD_Discount"
        Me.RD_Discount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Perior_From
        '
        Me.Perior_From.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.Perior_From, "Perior_From")
        Me.Perior_From.Name = "Perior_From"
        Me.Perior_From.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Perior_To
        '
        resources.ApplyResources(Me.Perior_To, "Perior_To")
        Me.Perior_To.Name = "Perior_To"
        Me.Perior_To.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Metter
        '
        resources.ApplyResources(Me.Metter, "Metter")
        Me.Metter.Name = "Metter"
        Me.Metter.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'MetterUnit
        '
        resources.ApplyResources(Me.MetterUnit, "MetterUnit")
        Me.MetterUnit.Name = "MetterUnit"
        Me.MetterUnit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'MetterLast
        '
        resources.ApplyResources(Me.MetterLast, "MetterLast")
        Me.MetterLast.Name = "MetterLast"
        Me.MetterLast.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PP_Id
        '
        resources.ApplyResources(Me.PP_Id, "PP_Id")
        Me.PP_Id.Name = "PP_Id"
        Me.PP_Id.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Discount1
        '
        resources.ApplyResources(Me.Discount1, "Discount1")
        Me.Discount1.Name = "Discount1"
        Me.Discount1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Discount2
        '
        resources.ApplyResources(Me.Discount2, "Discount2")
        Me.Discount2.Name = "Discount2"
        Me.Discount2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TableLayoutPanel5)
        Me.Panel2.Controls.Add(Me.PicCut2)
        Me.Panel2.Controls.Add(Me.PicCut)
        Me.Panel2.Controls.Add(Me.DataGridView2)
        Me.Panel2.Controls.Add(Me.ButUpListBox)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Controls.Add(Me.ButAddNew)
        Me.Panel2.Controls.Add(Me.ButDownListBox)
        Me.Panel2.Controls.Add(Me.ButDelete)
        Me.Panel2.Controls.Add(Me.ButEdit)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel2.Controls.Add(Me.DataGridView1)
        Me.Panel2.Controls.Add(Me.LblNoteTitle)
        Me.Panel2.Controls.Add(Me.TxtNote)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'TableLayoutPanel5
        '
        resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
        Me.TableLayoutPanel5.Controls.Add(Me.RBindluding, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.RBexdluding, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label1, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label2, 4, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        '
        'RBindluding
        '
        resources.ApplyResources(Me.RBindluding, "RBindluding")
        Me.RBindluding.Checked = True
        Me.RBindluding.ForeColor = System.Drawing.Color.Red
        Me.RBindluding.Name = "RBindluding"
        Me.RBindluding.TabStop = True
        Me.RBindluding.UseVisualStyleBackColor = True
        '
        'RBexdluding
        '
        resources.ApplyResources(Me.RBexdluding, "RBexdluding")
        Me.RBexdluding.ForeColor = System.Drawing.Color.Red
        Me.RBexdluding.Name = "RBexdluding"
        Me.RBexdluding.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Name = "Label2"
        '
        'PicCut2
        '
        resources.ApplyResources(Me.PicCut2, "PicCut2")
        Me.PicCut2.Name = "PicCut2"
        Me.PicCut2.TabStop = False
        '
        'PicCut
        '
        resources.ApplyResources(Me.PicCut, "PicCut")
        Me.PicCut.Name = "PicCut"
        Me.PicCut.TabStop = False
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.DataGridView2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.DataGridView2, "DataGridView2")
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TheDate, Me.How, Me.Account, Me.ReceExp, Me.Memo, Me.HW_Id, Me.Acc_Id})
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'TheDate
        '
        Me.TheDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TheDate.Frozen = True
        resources.ApplyResources(Me.TheDate, "TheDate")
        Me.TheDate.Name = "TheDate"
        Me.TheDate.ReadOnly = True
        '
        'How
        '
        Me.How.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.How, "How")
        Me.How.Name = "How"
        Me.How.ReadOnly = True
        '
        'Account
        '
        Me.Account.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Account, "Account")
        Me.Account.Name = "Account"
        Me.Account.ReadOnly = True
        '
        'ReceExp
        '
        Me.ReceExp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.ReceExp, "ReceExp")
        Me.ReceExp.Name = "ReceExp"
        Me.ReceExp.ReadOnly = True
        '
        'Memo
        '
        Me.Memo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.Memo, "Memo")
        Me.Memo.Name = "Memo"
        Me.Memo.ReadOnly = True
        '
        'HW_Id
        '
        resources.ApplyResources(Me.HW_Id, "HW_Id")
        Me.HW_Id.Name = "HW_Id"
        Me.HW_Id.ReadOnly = True
        '
        'Acc_Id
        '
        resources.ApplyResources(Me.Acc_Id, "Acc_Id")
        Me.Acc_Id.Name = "Acc_Id"
        Me.Acc_Id.ReadOnly = True
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel4.Controls.Add(Me.ButTemplate, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButEMail, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButPrint, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButExport, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButDeleteMe, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButNext, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButLast, 5, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'ExportFile1
        '
        resources.ApplyResources(Me.ExportFile1, "ExportFile1")
        '
        'Received
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.Controls.Add(Me.ButSave)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ButCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Received"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.PicCut2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicCut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class

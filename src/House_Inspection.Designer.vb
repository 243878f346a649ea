<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class House_Inspection
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(House_Inspection))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lblCheckArea = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ButDownListBox = New System.Windows.Forms.Button()
        Me.ButUpListBox = New System.Windows.Forms.Button()
        Me.ButEditListBox = New System.Windows.Forms.Button()
        Me.ButMinListBox = New System.Windows.Forms.Button()
        Me.ButAddListbox = New System.Windows.Forms.Button()
        Me.ButEditDataGrid = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Check_Title = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Perfect = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Good = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Damage = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Broken = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.MaintainYN = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Command = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Item_Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButDownDataGrid = New System.Windows.Forms.Button()
        Me.ButUpDataGrid = New System.Windows.Forms.Button()
        Me.ButDeleteDataGrid = New System.Windows.Forms.Button()
        Me.ButAddDataGrid = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ButNext = New System.Windows.Forms.Button()
        Me.ButLast = New System.Windows.Forms.Button()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ButMinPicture = New System.Windows.Forms.Button()
        Me.ButAddPicture = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TxtCommand = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.TxtPerson = New System.Windows.Forms.TextBox()
        Me.TxtId = New System.Windows.Forms.TextBox()
        Me.LblDateTitle = New System.Windows.Forms.Label()
        Me.lblNumberTitle = New System.Windows.Forms.Label()
        Me.CombHouse = New System.Windows.Forms.ComboBox()
        Me.LblPropertyNameTitle = New System.Windows.Forms.Label()
        Me.LblPersonTitle = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButPrint = New System.Windows.Forms.Button()
        Me.ButDeleteMe = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ButImport = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SaveBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblCheckArea)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButDownListBox)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButUpListBox)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButEditListBox)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButMinListBox)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButAddListbox)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ButEditDataGrid)
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ButDownDataGrid)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ButUpDataGrid)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ButDeleteDataGrid)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ButAddDataGrid)
        '
        'lblCheckArea
        '
        resources.ApplyResources(Me.lblCheckArea, "lblCheckArea")
        Me.lblCheckArea.BackColor = System.Drawing.SystemColors.Control
        Me.lblCheckArea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCheckArea.Name = "lblCheckArea"
        '
        'ListBox1
        '
        resources.ApplyResources(Me.ListBox1, "ListBox1")
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Name = "ListBox1"
        '
        'ButDownListBox
        '
        Me.ButDownListBox.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButDownListBox, "ButDownListBox")
        Me.ButDownListBox.Name = "ButDownListBox"
        Me.ToolTip1.SetToolTip(Me.ButDownListBox, resources.GetString("ButDownListBox.ToolTip"))
        Me.ButDownListBox.UseVisualStyleBackColor = True
        '
        'ButUpListBox
        '
        Me.ButUpListBox.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButUpListBox, "ButUpListBox")
        Me.ButUpListBox.Name = "ButUpListBox"
        Me.ToolTip1.SetToolTip(Me.ButUpListBox, resources.GetString("ButUpListBox.ToolTip"))
        Me.ButUpListBox.UseVisualStyleBackColor = True
        '
        'ButEditListBox
        '
        Me.ButEditListBox.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButEditListBox, "ButEditListBox")
        Me.ButEditListBox.Name = "ButEditListBox"
        Me.ToolTip1.SetToolTip(Me.ButEditListBox, resources.GetString("ButEditListBox.ToolTip"))
        Me.ButEditListBox.UseVisualStyleBackColor = True
        '
        'ButMinListBox
        '
        Me.ButMinListBox.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButMinListBox, "ButMinListBox")
        Me.ButMinListBox.Name = "ButMinListBox"
        Me.ToolTip1.SetToolTip(Me.ButMinListBox, resources.GetString("ButMinListBox.ToolTip"))
        Me.ButMinListBox.UseVisualStyleBackColor = True
        '
        'ButAddListbox
        '
        Me.ButAddListbox.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButAddListbox, "ButAddListbox")
        Me.ButAddListbox.Name = "ButAddListbox"
        Me.ToolTip1.SetToolTip(Me.ButAddListbox, resources.GetString("ButAddListbox.ToolTip"))
        Me.ButAddListbox.UseVisualStyleBackColor = True
        '
        'ButEditDataGrid
        '
        Me.ButEditDataGrid.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButEditDataGrid, "ButEditDataGrid")
        Me.ButEditDataGrid.Name = "ButEditDataGrid"
        Me.ToolTip1.SetToolTip(Me.ButEditDataGrid, resources.GetString("ButEditDataGrid.ToolTip"))
        Me.ButEditDataGrid.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Check_Title, Me.Perfect, Me.Good, Me.Damage, Me.Broken, Me.MaintainYN, Me.Command, Me.Item_Id})
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Check_Title
        '
        Me.Check_Title.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Check_Title.Frozen = True
        resources.ApplyResources(Me.Check_Title, "Check_Title")
        Me.Check_Title.Name = "Check_Title"
        Me.Check_Title.ReadOnly = True
        '
        'Perfect
        '
        Me.Perfect.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Perfect, "Perfect")
        Me.Perfect.Name = "Perfect"
        '
        'Good
        '
        Me.Good.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Good, "Good")
        Me.Good.Name = "Good"
        '
        'Damage
        '
        Me.Damage.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Damage, "Damage")
        Me.Damage.Name = "Damage"
        '
        'Broken
        '
        Me.Broken.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Broken, "Broken")
        Me.Broken.Name = "Broken"
        '
        'MaintainYN
        '
        Me.MaintainYN.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle10.NullValue = False
        Me.MaintainYN.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.MaintainYN, "MaintainYN")
        Me.MaintainYN.Name = "MaintainYN"
        '
        'Command
        '
        Me.Command.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.Command, "Command")
        Me.Command.Name = "Command"
        Me.Command.ReadOnly = True
        '
        'Item_Id
        '
        resources.ApplyResources(Me.Item_Id, "Item_Id")
        Me.Item_Id.Name = "Item_Id"
        '
        'ButDownDataGrid
        '
        Me.ButDownDataGrid.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButDownDataGrid, "ButDownDataGrid")
        Me.ButDownDataGrid.Name = "ButDownDataGrid"
        Me.ToolTip1.SetToolTip(Me.ButDownDataGrid, resources.GetString("ButDownDataGrid.ToolTip"))
        Me.ButDownDataGrid.UseVisualStyleBackColor = True
        '
        'ButUpDataGrid
        '
        Me.ButUpDataGrid.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButUpDataGrid, "ButUpDataGrid")
        Me.ButUpDataGrid.Name = "ButUpDataGrid"
        Me.ToolTip1.SetToolTip(Me.ButUpDataGrid, resources.GetString("ButUpDataGrid.ToolTip"))
        Me.ButUpDataGrid.UseVisualStyleBackColor = True
        '
        'ButDeleteDataGrid
        '
        Me.ButDeleteDataGrid.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButDeleteDataGrid, "ButDeleteDataGrid")
        Me.ButDeleteDataGrid.Name = "ButDeleteDataGrid"
        Me.ToolTip1.SetToolTip(Me.ButDeleteDataGrid, resources.GetString("ButDeleteDataGrid.ToolTip"))
        Me.ButDeleteDataGrid.UseVisualStyleBackColor = True
        '
        'ButAddDataGrid
        '
        Me.ButAddDataGrid.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButAddDataGrid, "ButAddDataGrid")
        Me.ButAddDataGrid.Name = "ButAddDataGrid"
        Me.ToolTip1.SetToolTip(Me.ButAddDataGrid, resources.GetString("ButAddDataGrid.ToolTip"))
        Me.ButAddDataGrid.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Name = "Label17"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SplitContainer1)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ButNext)
        Me.TabPage2.Controls.Add(Me.ButLast)
        Me.TabPage2.Controls.Add(Me.DataGridView2)
        Me.TabPage2.Controls.Add(Me.ButMinPicture)
        Me.TabPage2.Controls.Add(Me.ButAddPicture)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ButNext
        '
        resources.ApplyResources(Me.ButNext, "ButNext")
        Me.ButNext.BackColor = System.Drawing.SystemColors.Control
        Me.ButNext.Name = "ButNext"
        Me.ToolTip1.SetToolTip(Me.ButNext, resources.GetString("ButNext.ToolTip"))
        Me.ButNext.UseVisualStyleBackColor = True
        '
        'ButLast
        '
        resources.ApplyResources(Me.ButLast, "ButLast")
        Me.ButLast.BackColor = System.Drawing.SystemColors.Control
        Me.ButLast.Name = "ButLast"
        Me.ToolTip1.SetToolTip(Me.ButLast, resources.GetString("ButLast.ToolTip"))
        Me.ButLast.UseVisualStyleBackColor = True
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeColumns = False
        Me.DataGridView2.AllowUserToResizeRows = False
        resources.ApplyResources(Me.DataGridView2, "DataGridView2")
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.ColumnHeadersVisible = False
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowHeadersVisible = False
        '
        'Column1
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.NullValue = Nothing
        DataGridViewCellStyle11.Padding = New System.Windows.Forms.Padding(5)
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.NullValue = Nothing
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(5)
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.NullValue = Nothing
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(5)
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.NullValue = Nothing
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(5)
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.Column4, "Column4")
        Me.Column4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.NullValue = CType(resources.GetObject("DataGridViewCellStyle6.NullValue"), Object)
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(5)
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.Column5, "Column5")
        Me.Column5.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'Column6
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.NullValue = CType(resources.GetObject("DataGridViewCellStyle7.NullValue"), Object)
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(5)
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Column6, "Column6")
        Me.Column6.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'ButMinPicture
        '
        Me.ButMinPicture.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButMinPicture, "ButMinPicture")
        Me.ButMinPicture.Name = "ButMinPicture"
        Me.ToolTip1.SetToolTip(Me.ButMinPicture, resources.GetString("ButMinPicture.ToolTip"))
        Me.ButMinPicture.UseVisualStyleBackColor = True
        '
        'ButAddPicture
        '
        Me.ButAddPicture.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButAddPicture, "ButAddPicture")
        Me.ButAddPicture.Name = "ButAddPicture"
        Me.ToolTip1.SetToolTip(Me.ButAddPicture, resources.GetString("ButAddPicture.ToolTip"))
        Me.ButAddPicture.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TxtCommand)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TxtCommand
        '
        resources.ApplyResources(Me.TxtCommand, "TxtCommand")
        Me.TxtCommand.Name = "TxtCommand"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.DateTimePicker1, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtPerson, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtId, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblDateTitle, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNumberTitle, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CombHouse, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblPropertyNameTitle, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblPersonTitle, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'DateTimePicker1
        '
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.CalendarMonthBackground = System.Drawing.Color.Cornsilk
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Name = "DateTimePicker1"
        '
        'TxtPerson
        '
        resources.ApplyResources(Me.TxtPerson, "TxtPerson")
        Me.TxtPerson.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtPerson.Name = "TxtPerson"
        '
        'TxtId
        '
        resources.ApplyResources(Me.TxtId, "TxtId")
        Me.TxtId.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtId.Name = "TxtId"
        '
        'LblDateTitle
        '
        resources.ApplyResources(Me.LblDateTitle, "LblDateTitle")
        Me.LblDateTitle.Name = "LblDateTitle"
        '
        'lblNumberTitle
        '
        resources.ApplyResources(Me.lblNumberTitle, "lblNumberTitle")
        Me.lblNumberTitle.Name = "lblNumberTitle"
        '
        'CombHouse
        '
        resources.ApplyResources(Me.CombHouse, "CombHouse")
        Me.CombHouse.BackColor = System.Drawing.Color.LemonChiffon
        Me.CombHouse.DropDownHeight = 200
        Me.CombHouse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombHouse.FormattingEnabled = True
        Me.CombHouse.Name = "CombHouse"
        '
        'LblPropertyNameTitle
        '
        resources.ApplyResources(Me.LblPropertyNameTitle, "LblPropertyNameTitle")
        Me.LblPropertyNameTitle.Name = "LblPropertyNameTitle"
        '
        'LblPersonTitle
        '
        resources.ApplyResources(Me.LblPersonTitle, "LblPersonTitle")
        Me.LblPersonTitle.Name = "LblPersonTitle"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'ButPrint
        '
        resources.ApplyResources(Me.ButPrint, "ButPrint")
        Me.ButPrint.BackColor = System.Drawing.SystemColors.Control
        Me.ButPrint.Name = "ButPrint"
        Me.ToolTip1.SetToolTip(Me.ButPrint, resources.GetString("ButPrint.ToolTip"))
        Me.ButPrint.UseVisualStyleBackColor = True
        '
        'ButDeleteMe
        '
        resources.ApplyResources(Me.ButDeleteMe, "ButDeleteMe")
        Me.ButDeleteMe.BackColor = System.Drawing.SystemColors.Control
        Me.ButDeleteMe.Name = "ButDeleteMe"
        Me.ToolTip1.SetToolTip(Me.ButDeleteMe, resources.GetString("ButDeleteMe.ToolTip"))
        Me.ButDeleteMe.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ButImport
        '
        resources.ApplyResources(Me.ButImport, "ButImport")
        Me.ButImport.BackColor = System.Drawing.SystemColors.Control
        Me.ButImport.Name = "ButImport"
        Me.ToolTip1.SetToolTip(Me.ButImport, resources.GetString("ButImport.ToolTip"))
        Me.ButImport.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'SaveBut
        '
        resources.ApplyResources(Me.SaveBut, "SaveBut")
        Me.SaveBut.BackColor = System.Drawing.SystemColors.Control
        Me.SaveBut.Name = "SaveBut"
        Me.SaveBut.Tag = "True"
        Me.SaveBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.BackColor = System.Drawing.SystemColors.Control
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Controls.Add(Me.TabControl1)
        Me.Panel2.Name = "Panel2"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButImport, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButDeleteMe, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButPrint, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Check.gif")
        Me.ImageList1.Images.SetKeyName(1, "Empty.png")
        '
        'OpenFileDialog1
        '
        resources.ApplyResources(Me.OpenFileDialog1, "OpenFileDialog1")
        Me.OpenFileDialog1.InitialDirectory = "Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)"
        '
        'House_Inspection
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.SaveBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "House_Inspection"
        Me.ShowInTaskbar = False
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ButDownListBox As System.Windows.Forms.Button
    Friend WithEvents ButUpListBox As System.Windows.Forms.Button
    Friend WithEvents ButEditListBox As System.Windows.Forms.Button
    Friend WithEvents ButMinListBox As System.Windows.Forms.Button
    Friend WithEvents ButAddListbox As System.Windows.Forms.Button
    Friend WithEvents ButDownDataGrid As System.Windows.Forms.Button
    Friend WithEvents ButUpDataGrid As System.Windows.Forms.Button
    Friend WithEvents ButDeleteDataGrid As System.Windows.Forms.Button
    Friend WithEvents ButAddDataGrid As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ButMinPicture As System.Windows.Forms.Button
    Friend WithEvents ButAddPicture As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents LblPersonTitle As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblDateTitle As System.Windows.Forms.Label
    Friend WithEvents TxtId As System.Windows.Forms.TextBox
    Friend WithEvents lblNumberTitle As System.Windows.Forms.Label
    Friend WithEvents CombHouse As System.Windows.Forms.ComboBox
    Friend WithEvents LblPropertyNameTitle As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TxtPerson As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TxtCommand As System.Windows.Forms.TextBox
    Friend WithEvents ButPrint As System.Windows.Forms.Button
    Friend WithEvents ButDeleteMe As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ButImport As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents lblCheckArea As System.Windows.Forms.Label
    Friend WithEvents ButEditDataGrid As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Check_Title As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Perfect As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Good As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Damage As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Broken As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents MaintainYN As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Command As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Item_Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ButNext As System.Windows.Forms.Button
    Friend WithEvents ButLast As System.Windows.Forms.Button
End Class

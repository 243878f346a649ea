<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class House_Equipment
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(House_Equipment))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ButMinGrid = New System.Windows.Forms.Button()
        Me.ButAddGrid = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Equ_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Equ_Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Equ_BuyDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Equ_Price = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Note = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ButMinPicture = New System.Windows.Forms.Button()
        Me.ButAddPicture = New System.Windows.Forms.Button()
        Me.ButEditGrid = New System.Windows.Forms.Button()
        Me.ButUpGrid = New System.Windows.Forms.Button()
        Me.ButDownGrid = New System.Windows.Forms.Button()
        Me.lblAreaTitle = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButNext = New System.Windows.Forms.Button()
        Me.ButLast = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButMinGrid
        '
        Me.ButMinGrid.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButMinGrid, "ButMinGrid")
        Me.ButMinGrid.Name = "ButMinGrid"
        Me.ToolTip1.SetToolTip(Me.ButMinGrid, resources.GetString("ButMinGrid.ToolTip"))
        Me.ButMinGrid.UseVisualStyleBackColor = True
        '
        'ButAddGrid
        '
        Me.ButAddGrid.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButAddGrid, "ButAddGrid")
        Me.ButAddGrid.Name = "ButAddGrid"
        Me.ToolTip1.SetToolTip(Me.ButAddGrid, resources.GetString("ButAddGrid.ToolTip"))
        Me.ButAddGrid.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Equ_Name, Me.Equ_Id, Me.Equ_BuyDate, Me.Equ_Price, Me.Note})
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Equ_Name
        '
        resources.ApplyResources(Me.Equ_Name, "Equ_Name")
        Me.Equ_Name.Name = "Equ_Name"
        Me.Equ_Name.ReadOnly = True
        '
        'Equ_Id
        '
        resources.ApplyResources(Me.Equ_Id, "Equ_Id")
        Me.Equ_Id.Name = "Equ_Id"
        Me.Equ_Id.ReadOnly = True
        '
        'Equ_BuyDate
        '
        resources.ApplyResources(Me.Equ_BuyDate, "Equ_BuyDate")
        Me.Equ_BuyDate.Name = "Equ_BuyDate"
        Me.Equ_BuyDate.ReadOnly = True
        '
        'Equ_Price
        '
        resources.ApplyResources(Me.Equ_Price, "Equ_Price")
        Me.Equ_Price.Name = "Equ_Price"
        Me.Equ_Price.ReadOnly = True
        '
        'Note
        '
        Me.Note.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.Note, "Note")
        Me.Note.Name = "Note"
        Me.Note.ReadOnly = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        resources.ApplyResources(Me.ListBox1, "ListBox1")
        Me.ListBox1.Name = "ListBox1"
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
        'ButEditGrid
        '
        Me.ButEditGrid.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButEditGrid, "ButEditGrid")
        Me.ButEditGrid.Name = "ButEditGrid"
        Me.ToolTip1.SetToolTip(Me.ButEditGrid, resources.GetString("ButEditGrid.ToolTip"))
        Me.ButEditGrid.UseVisualStyleBackColor = True
        '
        'ButUpGrid
        '
        Me.ButUpGrid.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButUpGrid, "ButUpGrid")
        Me.ButUpGrid.Name = "ButUpGrid"
        Me.ToolTip1.SetToolTip(Me.ButUpGrid, resources.GetString("ButUpGrid.ToolTip"))
        Me.ButUpGrid.UseVisualStyleBackColor = True
        '
        'ButDownGrid
        '
        Me.ButDownGrid.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButDownGrid, "ButDownGrid")
        Me.ButDownGrid.Name = "ButDownGrid"
        Me.ToolTip1.SetToolTip(Me.ButDownGrid, resources.GetString("ButDownGrid.ToolTip"))
        Me.ButDownGrid.UseVisualStyleBackColor = True
        '
        'lblAreaTitle
        '
        Me.lblAreaTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblAreaTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblAreaTitle, "lblAreaTitle")
        Me.lblAreaTitle.Name = "lblAreaTitle"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'OpenFileDialog1
        '
        resources.ApplyResources(Me.OpenFileDialog1, "OpenFileDialog1")
        Me.OpenFileDialog1.InitialDirectory = "Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)"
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
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7})
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowHeadersVisible = False
        '
        'Column1
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.NullValue = Nothing
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(5)
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.NullValue = Nothing
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(5)
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.NullValue = Nothing
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(5)
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.NullValue = Nothing
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(5)
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Column4, "Column4")
        Me.Column4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.NullValue = Nothing
        DataGridViewCellStyle6.Padding = New System.Windows.Forms.Padding(5)
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.Column5, "Column5")
        Me.Column5.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'Column6
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.NullValue = resources.GetObject("DataGridViewCellStyle7.NullValue")
        DataGridViewCellStyle7.Padding = New System.Windows.Forms.Padding(5)
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.Column6, "Column6")
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'Column7
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.NullValue = resources.GetObject("DataGridViewCellStyle8.NullValue")
        DataGridViewCellStyle8.Padding = New System.Windows.Forms.Padding(5)
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.Column7, "Column7")
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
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
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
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
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Name = "Panel1"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        '
        'House_Equipment
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.ButNext)
        Me.Controls.Add(Me.ButLast)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblAreaTitle)
        Me.Controls.Add(Me.ButDownGrid)
        Me.Controls.Add(Me.ButUpGrid)
        Me.Controls.Add(Me.ButEditGrid)
        Me.Controls.Add(Me.ButMinGrid)
        Me.Controls.Add(Me.ButAddGrid)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.ButMinPicture)
        Me.Controls.Add(Me.ButAddPicture)
        Me.Name = "House_Equipment"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButMinGrid As System.Windows.Forms.Button
    Friend WithEvents ButAddGrid As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ButMinPicture As System.Windows.Forms.Button
    Friend WithEvents ButAddPicture As System.Windows.Forms.Button
    Friend WithEvents ButEditGrid As System.Windows.Forms.Button
    Friend WithEvents ButUpGrid As System.Windows.Forms.Button
    Friend WithEvents ButDownGrid As System.Windows.Forms.Button
    Friend WithEvents lblAreaTitle As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Equ_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Equ_Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Equ_BuyDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Equ_Price As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Note As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ButNext As System.Windows.Forms.Button
    Friend WithEvents ButLast As System.Windows.Forms.Button

End Class

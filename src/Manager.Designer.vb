<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Manager
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Manager))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.HelpBut = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TxtCompanyName = New System.Windows.Forms.TextBox
        Me.LblCompanyName = New System.Windows.Forms.Label
        Me.TxtMangeName = New System.Windows.Forms.TextBox
        Me.LblManagerName = New System.Windows.Forms.Label
        Me.TxtMangeData2 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.TxtMangeData1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.SaveBut = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButMinPicture = New System.Windows.Forms.Button
        Me.ButAddPicture = New System.Windows.Forms.Button
        Me.PictureCompany = New System.Windows.Forms.PictureBox
        Me.CancelBut = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.House_Name = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClosePic = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.House_Id = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LblTarget = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HelpBut
        '
        Me.HelpBut.AccessibleDescription = Nothing
        Me.HelpBut.AccessibleName = Nothing
        resources.ApplyResources(Me.HelpBut, "HelpBut")
        Me.HelpBut.BackColor = System.Drawing.SystemColors.Control
        Me.HelpBut.BackgroundImage = Nothing
        Me.HelpBut.Font = Nothing
        Me.HelpBut.Name = "HelpBut"
        Me.ToolTip1.SetToolTip(Me.HelpBut, resources.GetString("HelpBut.ToolTip"))
        Me.HelpBut.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = Nothing
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.TxtCompanyName, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblCompanyName, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtMangeName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblManagerName, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtMangeData2, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label25, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtMangeData1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Font = Nothing
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.ToolTip"))
        '
        'TxtCompanyName
        '
        Me.TxtCompanyName.AccessibleDescription = Nothing
        Me.TxtCompanyName.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtCompanyName, "TxtCompanyName")
        Me.TxtCompanyName.BackgroundImage = Nothing
        Me.TxtCompanyName.Font = Nothing
        Me.TxtCompanyName.Name = "TxtCompanyName"
        Me.ToolTip1.SetToolTip(Me.TxtCompanyName, resources.GetString("TxtCompanyName.ToolTip"))
        '
        'LblCompanyName
        '
        Me.LblCompanyName.AccessibleDescription = Nothing
        Me.LblCompanyName.AccessibleName = Nothing
        resources.ApplyResources(Me.LblCompanyName, "LblCompanyName")
        Me.LblCompanyName.Font = Nothing
        Me.LblCompanyName.Name = "LblCompanyName"
        Me.ToolTip1.SetToolTip(Me.LblCompanyName, resources.GetString("LblCompanyName.ToolTip"))
        '
        'TxtMangeName
        '
        Me.TxtMangeName.AccessibleDescription = Nothing
        Me.TxtMangeName.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtMangeName, "TxtMangeName")
        Me.TxtMangeName.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtMangeName.BackgroundImage = Nothing
        Me.TxtMangeName.Font = Nothing
        Me.TxtMangeName.Name = "TxtMangeName"
        Me.ToolTip1.SetToolTip(Me.TxtMangeName, resources.GetString("TxtMangeName.ToolTip"))
        '
        'LblManagerName
        '
        Me.LblManagerName.AccessibleDescription = Nothing
        Me.LblManagerName.AccessibleName = Nothing
        resources.ApplyResources(Me.LblManagerName, "LblManagerName")
        Me.LblManagerName.Font = Nothing
        Me.LblManagerName.Name = "LblManagerName"
        Me.ToolTip1.SetToolTip(Me.LblManagerName, resources.GetString("LblManagerName.ToolTip"))
        '
        'TxtMangeData2
        '
        Me.TxtMangeData2.AccessibleDescription = Nothing
        Me.TxtMangeData2.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtMangeData2, "TxtMangeData2")
        Me.TxtMangeData2.BackgroundImage = Nothing
        Me.TxtMangeData2.Font = Nothing
        Me.TxtMangeData2.Name = "TxtMangeData2"
        Me.ToolTip1.SetToolTip(Me.TxtMangeData2, resources.GetString("TxtMangeData2.ToolTip"))
        '
        'Label25
        '
        Me.Label25.AccessibleDescription = Nothing
        Me.Label25.AccessibleName = Nothing
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Font = Nothing
        Me.Label25.Name = "Label25"
        Me.ToolTip1.SetToolTip(Me.Label25, resources.GetString("Label25.ToolTip"))
        '
        'TxtMangeData1
        '
        Me.TxtMangeData1.AccessibleDescription = Nothing
        Me.TxtMangeData1.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtMangeData1, "TxtMangeData1")
        Me.TxtMangeData1.BackgroundImage = Nothing
        Me.TxtMangeData1.Font = Nothing
        Me.TxtMangeData1.Name = "TxtMangeData1"
        Me.ToolTip1.SetToolTip(Me.TxtMangeData1, resources.GetString("TxtMangeData1.ToolTip"))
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
        'SaveBut
        '
        Me.SaveBut.AccessibleDescription = Nothing
        Me.SaveBut.AccessibleName = Nothing
        resources.ApplyResources(Me.SaveBut, "SaveBut")
        Me.SaveBut.BackColor = System.Drawing.SystemColors.Control
        Me.SaveBut.BackgroundImage = Nothing
        Me.SaveBut.Font = Nothing
        Me.SaveBut.Name = "SaveBut"
        Me.ToolTip1.SetToolTip(Me.SaveBut, resources.GetString("SaveBut.ToolTip"))
        Me.SaveBut.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'ButMinPicture
        '
        Me.ButMinPicture.AccessibleDescription = Nothing
        Me.ButMinPicture.AccessibleName = Nothing
        resources.ApplyResources(Me.ButMinPicture, "ButMinPicture")
        Me.ButMinPicture.BackColor = System.Drawing.SystemColors.Control
        Me.ButMinPicture.BackgroundImage = Nothing
        Me.ButMinPicture.Name = "ButMinPicture"
        Me.ToolTip1.SetToolTip(Me.ButMinPicture, resources.GetString("ButMinPicture.ToolTip"))
        Me.ButMinPicture.UseVisualStyleBackColor = True
        '
        'ButAddPicture
        '
        Me.ButAddPicture.AccessibleDescription = Nothing
        Me.ButAddPicture.AccessibleName = Nothing
        resources.ApplyResources(Me.ButAddPicture, "ButAddPicture")
        Me.ButAddPicture.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddPicture.BackgroundImage = Nothing
        Me.ButAddPicture.Name = "ButAddPicture"
        Me.ToolTip1.SetToolTip(Me.ButAddPicture, resources.GetString("ButAddPicture.ToolTip"))
        Me.ButAddPicture.UseVisualStyleBackColor = True
        '
        'PictureCompany
        '
        Me.PictureCompany.AccessibleDescription = Nothing
        Me.PictureCompany.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureCompany, "PictureCompany")
        Me.PictureCompany.BackgroundImage = Nothing
        Me.PictureCompany.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureCompany.Font = Nothing
        Me.PictureCompany.ImageLocation = Nothing
        Me.PictureCompany.Name = "PictureCompany"
        Me.PictureCompany.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureCompany, resources.GetString("PictureCompany.ToolTip"))
        '
        'CancelBut
        '
        Me.CancelBut.AccessibleDescription = Nothing
        Me.CancelBut.AccessibleName = Nothing
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.BackColor = System.Drawing.SystemColors.Control
        Me.CancelBut.BackgroundImage = Nothing
        Me.CancelBut.Font = Nothing
        Me.CancelBut.Name = "CancelBut"
        Me.ToolTip1.SetToolTip(Me.CancelBut, resources.GetString("CancelBut.ToolTip"))
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.DataGridView1)
        Me.Panel2.Controls.Add(Me.LblTarget)
        Me.Panel2.Controls.Add(Me.ButMinPicture)
        Me.Panel2.Controls.Add(Me.ButAddPicture)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.PictureCompany)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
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
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.House_Name, Me.ClosePic, Me.House_Id})
        Me.DataGridView1.Font = Nothing
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ToolTip1.SetToolTip(Me.DataGridView1, resources.GetString("DataGridView1.ToolTip"))
        '
        'House_Name
        '
        Me.House_Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.House_Name, "House_Name")
        Me.House_Name.Name = "House_Name"
        Me.House_Name.ReadOnly = True
        '
        'ClosePic
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Red
        Me.ClosePic.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.ClosePic, "ClosePic")
        Me.ClosePic.Name = "ClosePic"
        Me.ClosePic.ReadOnly = True
        Me.ClosePic.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ClosePic.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'House_Id
        '
        resources.ApplyResources(Me.House_Id, "House_Id")
        Me.House_Id.Name = "House_Id"
        Me.House_Id.ReadOnly = True
        '
        'LblTarget
        '
        Me.LblTarget.AccessibleDescription = Nothing
        Me.LblTarget.AccessibleName = Nothing
        resources.ApplyResources(Me.LblTarget, "LblTarget")
        Me.LblTarget.BackColor = System.Drawing.Color.Transparent
        Me.LblTarget.Font = Nothing
        Me.LblTarget.Name = "LblTarget"
        Me.ToolTip1.SetToolTip(Me.LblTarget, resources.GetString("LblTarget.ToolTip"))
        '
        'Label18
        '
        Me.Label18.AccessibleDescription = Nothing
        Me.Label18.AccessibleName = Nothing
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Font = Nothing
        Me.Label18.Name = "Label18"
        Me.ToolTip1.SetToolTip(Me.Label18, resources.GetString("Label18.ToolTip"))
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        resources.ApplyResources(Me.OpenFileDialog1, "OpenFileDialog1")
        '
        'Manager
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.HelpBut)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SaveBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Manager"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HelpBut As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TxtMangeName As System.Windows.Forms.TextBox
    Friend WithEvents LblManagerName As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtMangeData1 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TxtMangeData2 As System.Windows.Forms.TextBox
    Friend WithEvents ButMinPicture As System.Windows.Forms.Button
    Friend WithEvents ButAddPicture As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PictureCompany As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents LblTarget As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents House_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClosePic As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents House_Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TxtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents LblCompanyName As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReceivAble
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReceivAble))
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Label3 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButExport = New System.Windows.Forms.Button
        Me.ButPrint = New System.Windows.Forms.Button
        Me.ButEditGrid = New System.Windows.Forms.Button
        Me.ButEMail = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.ButAddHouse = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.LblTarget = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.TheDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PropertyArea = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TheReference = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Amount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Memo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CheckPrint = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Rec_Id = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IsFirstRecord = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LblTitle = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.LblBalanceTitle = New System.Windows.Forms.Label
        Me.LblSubTotal = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ExportFile1 = New System.Windows.Forms.SaveFileDialog
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'ButExport
        '
        Me.ButExport.AccessibleDescription = Nothing
        Me.ButExport.AccessibleName = Nothing
        resources.ApplyResources(Me.ButExport, "ButExport")
        Me.ButExport.BackColor = System.Drawing.SystemColors.Control
        Me.ButExport.BackgroundImage = Nothing
        Me.ButExport.Font = Nothing
        Me.ButExport.Name = "ButExport"
        Me.ToolTip1.SetToolTip(Me.ButExport, resources.GetString("ButExport.ToolTip"))
        Me.ButExport.UseVisualStyleBackColor = True
        '
        'ButPrint
        '
        Me.ButPrint.AccessibleDescription = Nothing
        Me.ButPrint.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPrint, "ButPrint")
        Me.ButPrint.BackColor = System.Drawing.SystemColors.Control
        Me.ButPrint.BackgroundImage = Nothing
        Me.ButPrint.Font = Nothing
        Me.ButPrint.Name = "ButPrint"
        Me.ToolTip1.SetToolTip(Me.ButPrint, resources.GetString("ButPrint.ToolTip"))
        Me.ButPrint.UseVisualStyleBackColor = True
        '
        'ButEditGrid
        '
        Me.ButEditGrid.AccessibleDescription = Nothing
        Me.ButEditGrid.AccessibleName = Nothing
        resources.ApplyResources(Me.ButEditGrid, "ButEditGrid")
        Me.ButEditGrid.BackColor = System.Drawing.SystemColors.Control
        Me.ButEditGrid.BackgroundImage = Nothing
        Me.ButEditGrid.Font = Nothing
        Me.ButEditGrid.Name = "ButEditGrid"
        Me.ToolTip1.SetToolTip(Me.ButEditGrid, resources.GetString("ButEditGrid.ToolTip"))
        Me.ButEditGrid.UseVisualStyleBackColor = True
        '
        'ButEMail
        '
        Me.ButEMail.AccessibleDescription = Nothing
        Me.ButEMail.AccessibleName = Nothing
        resources.ApplyResources(Me.ButEMail, "ButEMail")
        Me.ButEMail.BackColor = System.Drawing.SystemColors.Control
        Me.ButEMail.BackgroundImage = Nothing
        Me.ButEMail.Font = Nothing
        Me.ButEMail.Name = "ButEMail"
        Me.ToolTip1.SetToolTip(Me.ButEMail, resources.GetString("ButEMail.ToolTip"))
        Me.ButEMail.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.AccessibleDescription = Nothing
        Me.Button3.AccessibleName = Nothing
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.BackgroundImage = Nothing
        Me.Button3.Font = Nothing
        Me.Button3.Name = "Button3"
        Me.ToolTip1.SetToolTip(Me.Button3, resources.GetString("Button3.ToolTip"))
        Me.Button3.UseVisualStyleBackColor = True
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
        'Button1
        '
        Me.Button1.AccessibleDescription = Nothing
        Me.Button1.AccessibleName = Nothing
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.BackgroundImage = Nothing
        Me.Button1.Font = Nothing
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'LblTarget
        '
        Me.LblTarget.AccessibleDescription = Nothing
        Me.LblTarget.AccessibleName = Nothing
        resources.ApplyResources(Me.LblTarget, "LblTarget")
        Me.LblTarget.BackColor = System.Drawing.SystemColors.Control
        Me.LblTarget.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblTarget.Font = Nothing
        Me.LblTarget.Name = "LblTarget"
        Me.ToolTip1.SetToolTip(Me.LblTarget, resources.GetString("LblTarget.ToolTip"))
        '
        'DataGridView1
        '
        Me.DataGridView1.AccessibleDescription = Nothing
        Me.DataGridView1.AccessibleName = Nothing
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BackgroundImage = Nothing
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TheDate, Me.PropertyArea, Me.TheReference, Me.Amount, Me.Memo, Me.CheckPrint, Me.Rec_Id, Me.IsFirstRecord})
        Me.DataGridView1.Font = Nothing
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ToolTip1.SetToolTip(Me.DataGridView1, resources.GetString("DataGridView1.ToolTip"))
        '
        'TheDate
        '
        Me.TheDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.TheDate, "TheDate")
        Me.TheDate.Name = "TheDate"
        Me.TheDate.ReadOnly = True
        '
        'PropertyArea
        '
        Me.PropertyArea.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.PropertyArea, "PropertyArea")
        Me.PropertyArea.Name = "PropertyArea"
        Me.PropertyArea.ReadOnly = True
        '
        'TheReference
        '
        Me.TheReference.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.TheReference, "TheReference")
        Me.TheReference.Name = "TheReference"
        Me.TheReference.ReadOnly = True
        '
        'Amount
        '
        Me.Amount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Amount, "Amount")
        Me.Amount.Name = "Amount"
        Me.Amount.ReadOnly = True
        '
        'Memo
        '
        Me.Memo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.Memo, "Memo")
        Me.Memo.Name = "Memo"
        Me.Memo.ReadOnly = True
        '
        'CheckPrint
        '
        Me.CheckPrint.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.CheckPrint, "CheckPrint")
        Me.CheckPrint.Name = "CheckPrint"
        '
        'Rec_Id
        '
        resources.ApplyResources(Me.Rec_Id, "Rec_Id")
        Me.Rec_Id.Name = "Rec_Id"
        Me.Rec_Id.ReadOnly = True
        '
        'IsFirstRecord
        '
        resources.ApplyResources(Me.IsFirstRecord, "IsFirstRecord")
        Me.IsFirstRecord.Name = "IsFirstRecord"
        '
        'ListBox1
        '
        Me.ListBox1.AccessibleDescription = Nothing
        Me.ListBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.ListBox1, "ListBox1")
        Me.ListBox1.BackgroundImage = Nothing
        Me.ListBox1.Font = Nothing
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Name = "ListBox1"
        Me.ToolTip1.SetToolTip(Me.ListBox1, resources.GetString("ListBox1.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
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
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.LblTitle)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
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
        'Label17
        '
        Me.Label17.AccessibleDescription = Nothing
        Me.Label17.AccessibleName = Nothing
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = Nothing
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Name = "Label17"
        Me.ToolTip1.SetToolTip(Me.Label17, resources.GetString("Label17.ToolTip"))
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AccessibleDescription = Nothing
        Me.TableLayoutPanel2.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.BackgroundImage = Nothing
        Me.TableLayoutPanel2.Controls.Add(Me.LblBalanceTitle, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblSubTotal, 1, 0)
        Me.TableLayoutPanel2.Font = Nothing
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel2, resources.GetString("TableLayoutPanel2.ToolTip"))
        '
        'LblBalanceTitle
        '
        Me.LblBalanceTitle.AccessibleDescription = Nothing
        Me.LblBalanceTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.LblBalanceTitle, "LblBalanceTitle")
        Me.LblBalanceTitle.Font = Nothing
        Me.LblBalanceTitle.ForeColor = System.Drawing.Color.Blue
        Me.LblBalanceTitle.Name = "LblBalanceTitle"
        Me.LblBalanceTitle.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.LblBalanceTitle, resources.GetString("LblBalanceTitle.ToolTip"))
        '
        'LblSubTotal
        '
        Me.LblSubTotal.AccessibleDescription = Nothing
        Me.LblSubTotal.AccessibleName = Nothing
        resources.ApplyResources(Me.LblSubTotal, "LblSubTotal")
        Me.LblSubTotal.Font = Nothing
        Me.LblSubTotal.ForeColor = System.Drawing.Color.Blue
        Me.LblSubTotal.Name = "LblSubTotal"
        Me.LblSubTotal.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.LblSubTotal, resources.GetString("LblSubTotal.ToolTip"))
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.ButEMail, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButExport, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButPrint, 0, 0)
        Me.TableLayoutPanel1.Font = Nothing
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel1, resources.GetString("TableLayoutPanel1.ToolTip"))
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Check.gif")
        Me.ImageList1.Images.SetKeyName(1, "Empty.png")
        '
        'ExportFile1
        '
        resources.ApplyResources(Me.ExportFile1, "ExportFile1")
        '
        'ReceivAble
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.ButAddHouse)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButEditGrid)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LblTarget)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.ListBox1)
        Me.Name = "ReceivAble"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LblTarget As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ButExport As System.Windows.Forms.Button
    Friend WithEvents ButPrint As System.Windows.Forms.Button
    Friend WithEvents ButEditGrid As System.Windows.Forms.Button
    Friend WithEvents ButEMail As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblBalanceTitle As System.Windows.Forms.Label
    Friend WithEvents LblSubTotal As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ButAddHouse As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ExportFile1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TheDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PropertyArea As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TheReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Amount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Memo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckPrint As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Rec_Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsFirstRecord As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class

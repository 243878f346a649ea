<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Account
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Account))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1 = New System.Windows.Forms.Button
        Me.ButEdit = New System.Windows.Forms.Button
        Me.ButAdd = New System.Windows.Forms.Button
        Me.ButMin = New System.Windows.Forms.Button
        Me.ButDownListBox = New System.Windows.Forms.Button
        Me.ButUpListBox = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.CancelBut = New System.Windows.Forms.Button
        Me.LblTitle = New System.Windows.Forms.Label
        Me.Account_Number = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Account_Name = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BeginBalance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Balance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Account_Id = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeleteYN = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.CloseYn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ButEdit
        '
        resources.ApplyResources(Me.ButEdit, "ButEdit")
        Me.ButEdit.Name = "ButEdit"
        Me.ToolTip1.SetToolTip(Me.ButEdit, resources.GetString("ButEdit.ToolTip"))
        Me.ButEdit.UseVisualStyleBackColor = True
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
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Name = "Label17"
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
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Account_Number, Me.Account_Name, Me.BeginBalance, Me.Balance, Me.Account_Id, Me.DeleteYN, Me.CloseYn})
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'CancelBut
        '
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'LblTitle
        '
        Me.LblTitle.BackColor = System.Drawing.SystemColors.Control
        Me.LblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LblTitle, "LblTitle")
        Me.LblTitle.Name = "LblTitle"
        '
        'Account_Number
        '
        resources.ApplyResources(Me.Account_Number, "Account_Number")
        Me.Account_Number.Name = "Account_Number"
        Me.Account_Number.ReadOnly = True
        '
        'Account_Name
        '
        Me.Account_Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.Account_Name, "Account_Name")
        Me.Account_Name.Name = "Account_Name"
        Me.Account_Name.ReadOnly = True
        '
        'BeginBalance
        '
        resources.ApplyResources(Me.BeginBalance, "BeginBalance")
        Me.BeginBalance.Name = "BeginBalance"
        Me.BeginBalance.ReadOnly = True
        '
        'Balance
        '
        resources.ApplyResources(Me.Balance, "Balance")
        Me.Balance.Name = "Balance"
        Me.Balance.ReadOnly = True
        '
        'Account_Id
        '
        resources.ApplyResources(Me.Account_Id, "Account_Id")
        Me.Account_Id.Name = "Account_Id"
        Me.Account_Id.ReadOnly = True
        '
        'DeleteYN
        '
        resources.ApplyResources(Me.DeleteYN, "DeleteYN")
        Me.DeleteYN.Name = "DeleteYN"
        Me.DeleteYN.ReadOnly = True
        Me.DeleteYN.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DeleteYN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'CloseYn
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Red
        Me.CloseYn.DefaultCellStyle = DataGridViewCellStyle2
        Me.CloseYn.FillWeight = 40.0!
        resources.ApplyResources(Me.CloseYn, "CloseYn")
        Me.CloseYn.Name = "CloseYn"
        Me.CloseYn.ReadOnly = True
        '
        'Account
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButEdit)
        Me.Controls.Add(Me.ButAdd)
        Me.Controls.Add(Me.ButMin)
        Me.Controls.Add(Me.ButDownListBox)
        Me.Controls.Add(Me.ButUpListBox)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.LblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Account"
        Me.ShowInTaskbar = False
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButEdit As System.Windows.Forms.Button
    Friend WithEvents ButAdd As System.Windows.Forms.Button
    Friend WithEvents ButMin As System.Windows.Forms.Button
    Friend WithEvents ButDownListBox As System.Windows.Forms.Button
    Friend WithEvents ButUpListBox As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents Account_Number As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Account_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BeginBalance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Balance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Account_Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeleteYN As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CloseYn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

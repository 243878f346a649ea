<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ManagerList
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ManagerList))
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButEdit = New System.Windows.Forms.Button
        Me.ButAdd = New System.Windows.Forms.Button
        Me.ButMin = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.ButDown = New System.Windows.Forms.Button
        Me.ButUp = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.CancelBut = New System.Windows.Forms.Button
        Me.LblTitle = New System.Windows.Forms.Label
        Me.MG_Name = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MG_Property = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MG_Id = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MG_DeleteYN = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.MG_Sort = New System.Windows.Forms.DataGridViewTextBoxColumn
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
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ButDown
        '
        resources.ApplyResources(Me.ButDown, "ButDown")
        Me.ButDown.Name = "ButDown"
        Me.ToolTip1.SetToolTip(Me.ButDown, resources.GetString("ButDown.ToolTip"))
        Me.ButDown.UseVisualStyleBackColor = True
        '
        'ButUp
        '
        resources.ApplyResources(Me.ButUp, "ButUp")
        Me.ButUp.Name = "ButUp"
        Me.ToolTip1.SetToolTip(Me.ButUp, resources.GetString("ButUp.ToolTip"))
        Me.ButUp.UseVisualStyleBackColor = True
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
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MG_Name, Me.MG_Property, Me.MG_Id, Me.MG_DeleteYN, Me.MG_Sort})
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
        'MG_Name
        '
        resources.ApplyResources(Me.MG_Name, "MG_Name")
        Me.MG_Name.Name = "MG_Name"
        Me.MG_Name.ReadOnly = True
        '
        'MG_Property
        '
        Me.MG_Property.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.MG_Property, "MG_Property")
        Me.MG_Property.Name = "MG_Property"
        Me.MG_Property.ReadOnly = True
        '
        'MG_Id
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.MG_Id.DefaultCellStyle = DataGridViewCellStyle11
        Me.MG_Id.FillWeight = 40.0!
        resources.ApplyResources(Me.MG_Id, "MG_Id")
        Me.MG_Id.Name = "MG_Id"
        Me.MG_Id.ReadOnly = True
        '
        'MG_DeleteYN
        '
        resources.ApplyResources(Me.MG_DeleteYN, "MG_DeleteYN")
        Me.MG_DeleteYN.Name = "MG_DeleteYN"
        Me.MG_DeleteYN.ReadOnly = True
        '
        'MG_Sort
        '
        resources.ApplyResources(Me.MG_Sort, "MG_Sort")
        Me.MG_Sort.Name = "MG_Sort"
        Me.MG_Sort.ReadOnly = True
        '
        'ManagerList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.ButDown)
        Me.Controls.Add(Me.ButUp)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButEdit)
        Me.Controls.Add(Me.ButAdd)
        Me.Controls.Add(Me.ButMin)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.LblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ManagerList"
        Me.ShowInTaskbar = False
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButEdit As System.Windows.Forms.Button
    Friend WithEvents ButAdd As System.Windows.Forms.Button
    Friend WithEvents ButMin As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents ButDown As System.Windows.Forms.Button
    Friend WithEvents ButUp As System.Windows.Forms.Button
    Friend WithEvents MG_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MG_Property As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MG_Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MG_DeleteYN As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents MG_Sort As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

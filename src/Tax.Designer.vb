<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Tax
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Tax))
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ButEdit = New System.Windows.Forms.Button
        Me.ButAddNew = New System.Windows.Forms.Button
        Me.ButMin = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Tax_Name = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tax_Persen = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CloseYN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tax_Id = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tax_CloseYN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeleteYN = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Label9 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button2 = New System.Windows.Forms.Button
        Me.CancelBut = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButEdit
        '
        Me.ButEdit.AccessibleDescription = Nothing
        Me.ButEdit.AccessibleName = Nothing
        resources.ApplyResources(Me.ButEdit, "ButEdit")
        Me.ButEdit.BackgroundImage = Nothing
        Me.ButEdit.Font = Nothing
        Me.ButEdit.Name = "ButEdit"
        Me.ToolTip1.SetToolTip(Me.ButEdit, resources.GetString("ButEdit.ToolTip"))
        Me.ButEdit.UseVisualStyleBackColor = True
        '
        'ButAddNew
        '
        Me.ButAddNew.AccessibleDescription = Nothing
        Me.ButAddNew.AccessibleName = Nothing
        resources.ApplyResources(Me.ButAddNew, "ButAddNew")
        Me.ButAddNew.BackgroundImage = Nothing
        Me.ButAddNew.Name = "ButAddNew"
        Me.ToolTip1.SetToolTip(Me.ButAddNew, resources.GetString("ButAddNew.ToolTip"))
        Me.ButAddNew.UseVisualStyleBackColor = True
        '
        'ButMin
        '
        Me.ButMin.AccessibleDescription = Nothing
        Me.ButMin.AccessibleName = Nothing
        resources.ApplyResources(Me.ButMin, "ButMin")
        Me.ButMin.BackgroundImage = Nothing
        Me.ButMin.Font = Nothing
        Me.ButMin.Name = "ButMin"
        Me.ToolTip1.SetToolTip(Me.ButMin, resources.GetString("ButMin.ToolTip"))
        Me.ButMin.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AccessibleDescription = Nothing
        Me.DataGridView1.AccessibleName = Nothing
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BackgroundImage = Nothing
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Tax_Name, Me.Tax_Persen, Me.CloseYN, Me.Tax_Id, Me.Tax_CloseYN, Me.DeleteYN})
        Me.DataGridView1.Font = Nothing
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ToolTip1.SetToolTip(Me.DataGridView1, resources.GetString("DataGridView1.ToolTip"))
        '
        'Tax_Name
        '
        Me.Tax_Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.Tax_Name, "Tax_Name")
        Me.Tax_Name.Name = "Tax_Name"
        Me.Tax_Name.ReadOnly = True
        '
        'Tax_Persen
        '
        resources.ApplyResources(Me.Tax_Persen, "Tax_Persen")
        Me.Tax_Persen.Name = "Tax_Persen"
        Me.Tax_Persen.ReadOnly = True
        Me.Tax_Persen.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'CloseYN
        '
        Me.CloseYN.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Red
        Me.CloseYN.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.CloseYN, "CloseYN")
        Me.CloseYN.Name = "CloseYN"
        Me.CloseYN.ReadOnly = True
        Me.CloseYN.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Tax_Id
        '
        Me.Tax_Id.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Tax_Id, "Tax_Id")
        Me.Tax_Id.Name = "Tax_Id"
        Me.Tax_Id.ReadOnly = True
        '
        'Tax_CloseYN
        '
        resources.ApplyResources(Me.Tax_CloseYN, "Tax_CloseYN")
        Me.Tax_CloseYN.Name = "Tax_CloseYN"
        Me.Tax_CloseYN.ReadOnly = True
        '
        'DeleteYN
        '
        resources.ApplyResources(Me.DeleteYN, "DeleteYN")
        Me.DeleteYN.Name = "DeleteYN"
        Me.DeleteYN.ReadOnly = True
        Me.DeleteYN.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DeleteYN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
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
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'Button2
        '
        Me.Button2.AccessibleDescription = Nothing
        Me.Button2.AccessibleName = Nothing
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.BackgroundImage = Nothing
        Me.Button2.Font = Nothing
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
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
        'Tax
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.ButEdit)
        Me.Controls.Add(Me.ButAddNew)
        Me.Controls.Add(Me.ButMin)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.CancelBut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Tax"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButEdit As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ButAddNew As System.Windows.Forms.Button
    Friend WithEvents ButMin As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Tax_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tax_Persen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CloseYN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tax_Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tax_CloseYN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeleteYN As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class

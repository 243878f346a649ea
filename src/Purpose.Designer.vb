<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Purpose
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Purpose))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.PP_Name = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tax_Name = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PP_Note = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PP_Id = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PP_DeleteYn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Label17 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.CancelBut = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButDownListBox = New System.Windows.Forms.Button
        Me.ButUpListBox = New System.Windows.Forms.Button
        Me.ButEdit = New System.Windows.Forms.Button
        Me.ButAddNew = New System.Windows.Forms.Button
        Me.ButMin = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PP_Name, Me.Tax_Name, Me.PP_Note, Me.PP_Id, Me.PP_DeleteYn})
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'PP_Name
        '
        Me.PP_Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.PP_Name.Frozen = True
        resources.ApplyResources(Me.PP_Name, "PP_Name")
        Me.PP_Name.Name = "PP_Name"
        Me.PP_Name.ReadOnly = True
        '
        'Tax_Name
        '
        Me.Tax_Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Tax_Name, "Tax_Name")
        Me.Tax_Name.Name = "Tax_Name"
        Me.Tax_Name.ReadOnly = True
        '
        'PP_Note
        '
        Me.PP_Note.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.PP_Note, "PP_Note")
        Me.PP_Note.Name = "PP_Note"
        Me.PP_Note.ReadOnly = True
        '
        'PP_Id
        '
        resources.ApplyResources(Me.PP_Id, "PP_Id")
        Me.PP_Id.Name = "PP_Id"
        Me.PP_Id.ReadOnly = True
        '
        'PP_DeleteYn
        '
        resources.ApplyResources(Me.PP_DeleteYn, "PP_DeleteYn")
        Me.PP_DeleteYn.Name = "PP_DeleteYn"
        Me.PP_DeleteYn.ReadOnly = True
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
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.UseVisualStyleBackColor = True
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
        'ButEdit
        '
        resources.ApplyResources(Me.ButEdit, "ButEdit")
        Me.ButEdit.Name = "ButEdit"
        Me.ToolTip1.SetToolTip(Me.ButEdit, resources.GetString("ButEdit.ToolTip"))
        Me.ButEdit.UseVisualStyleBackColor = True
        '
        'ButAddNew
        '
        resources.ApplyResources(Me.ButAddNew, "ButAddNew")
        Me.ButAddNew.Name = "ButAddNew"
        Me.ToolTip1.SetToolTip(Me.ButAddNew, resources.GetString("ButAddNew.ToolTip"))
        Me.ButAddNew.UseVisualStyleBackColor = True
        '
        'ButMin
        '
        resources.ApplyResources(Me.ButMin, "ButMin")
        Me.ButMin.Name = "ButMin"
        Me.ToolTip1.SetToolTip(Me.ButMin, resources.GetString("ButMin.ToolTip"))
        Me.ButMin.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Name = "Panel1"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Check.gif")
        Me.ImageList1.Images.SetKeyName(1, "Empty.png")
        '
        'Purpose
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.CancelBut
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButAddNew)
        Me.Controls.Add(Me.ButMin)
        Me.Controls.Add(Me.ButEdit)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.ButDownListBox)
        Me.Controls.Add(Me.ButUpListBox)
        Me.Controls.Add(Me.DataGridView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Purpose"
        Me.ShowInTaskbar = False
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ButDownListBox As System.Windows.Forms.Button
    Friend WithEvents ButUpListBox As System.Windows.Forms.Button
    Friend WithEvents ButEdit As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ButAddNew As System.Windows.Forms.Button
    Friend WithEvents ButMin As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PP_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tax_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PP_Note As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PP_Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PP_DeleteYn As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class

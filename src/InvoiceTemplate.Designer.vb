<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InvoiceTemplate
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InvoiceTemplate))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Pupose = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Amount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tax_Name = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Tax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Note = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PP_Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TempS_RecOrExp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.RBindluding = New System.Windows.Forms.RadioButton()
        Me.RBexdluding = New System.Windows.Forms.RadioButton()
        Me.ButUpListBox = New System.Windows.Forms.Button()
        Me.ButAddNew = New System.Windows.Forms.Button()
        Me.ButDownListBox = New System.Windows.Forms.Button()
        Me.ButDelete = New System.Windows.Forms.Button()
        Me.ButEdit = New System.Windows.Forms.Button()
        Me.LblNoteTitle = New System.Windows.Forms.Label()
        Me.TxtNote = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButSave = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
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
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'DataGridView1
        '
        Me.DataGridView1.AccessibleDescription = Nothing
        Me.DataGridView1.AccessibleName = Nothing
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BackgroundImage = Nothing
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Pupose, Me.Amount, Me.Tax_Name, Me.Tax, Me.Note, Me.PP_Id, Me.TempS_RecOrExp})
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridView1.Font = Nothing
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ToolTip1.SetToolTip(Me.DataGridView1, resources.GetString("DataGridView1.ToolTip"))
        '
        'Pupose
        '
        Me.Pupose.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Pupose.Frozen = True
        resources.ApplyResources(Me.Pupose, "Pupose")
        Me.Pupose.Name = "Pupose"
        Me.Pupose.ReadOnly = True
        '
        'Amount
        '
        Me.Amount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Amount, "Amount")
        Me.Amount.Name = "Amount"
        Me.Amount.ReadOnly = True
        '
        'Tax_Name
        '
        Me.Tax_Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Tax_Name, "Tax_Name")
        Me.Tax_Name.Items.AddRange(New Object() {"ffff", "gggg"})
        Me.Tax_Name.Name = "Tax_Name"
        Me.Tax_Name.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Tax_Name.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Tax
        '
        Me.Tax.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.Tax, "Tax")
        Me.Tax.Name = "Tax"
        Me.Tax.ReadOnly = True
        '
        'Note
        '
        Me.Note.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Note, "Note")
        Me.Note.Name = "Note"
        Me.Note.ReadOnly = True
        '
        'PP_Id
        '
        resources.ApplyResources(Me.PP_Id, "PP_Id")
        Me.PP_Id.Name = "PP_Id"
        '
        'TempS_RecOrExp
        '
        resources.ApplyResources(Me.TempS_RecOrExp, "TempS_RecOrExp")
        Me.TempS_RecOrExp.Name = "TempS_RecOrExp"
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TableLayoutPanel5)
        Me.Panel2.Controls.Add(Me.ButUpListBox)
        Me.Panel2.Controls.Add(Me.ButAddNew)
        Me.Panel2.Controls.Add(Me.ButDownListBox)
        Me.Panel2.Controls.Add(Me.ButDelete)
        Me.Panel2.Controls.Add(Me.ButEdit)
        Me.Panel2.Controls.Add(Me.LblNoteTitle)
        Me.Panel2.Controls.Add(Me.TxtNote)
        Me.Panel2.Controls.Add(Me.DataGridView1)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AccessibleDescription = Nothing
        Me.TableLayoutPanel5.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
        Me.TableLayoutPanel5.BackgroundImage = Nothing
        Me.TableLayoutPanel5.Controls.Add(Me.RBindluding, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.RBexdluding, 2, 0)
        Me.TableLayoutPanel5.Font = Nothing
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.ToolTip1.SetToolTip(Me.TableLayoutPanel5, resources.GetString("TableLayoutPanel5.ToolTip"))
        '
        'RBindluding
        '
        Me.RBindluding.AccessibleDescription = Nothing
        Me.RBindluding.AccessibleName = Nothing
        resources.ApplyResources(Me.RBindluding, "RBindluding")
        Me.RBindluding.BackgroundImage = Nothing
        Me.RBindluding.Checked = True
        Me.RBindluding.Font = Nothing
        Me.RBindluding.ForeColor = System.Drawing.Color.Red
        Me.RBindluding.Name = "RBindluding"
        Me.RBindluding.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RBindluding, resources.GetString("RBindluding.ToolTip"))
        Me.RBindluding.UseVisualStyleBackColor = True
        '
        'RBexdluding
        '
        Me.RBexdluding.AccessibleDescription = Nothing
        Me.RBexdluding.AccessibleName = Nothing
        resources.ApplyResources(Me.RBexdluding, "RBexdluding")
        Me.RBexdluding.BackgroundImage = Nothing
        Me.RBexdluding.Font = Nothing
        Me.RBexdluding.ForeColor = System.Drawing.Color.Red
        Me.RBexdluding.Name = "RBexdluding"
        Me.ToolTip1.SetToolTip(Me.RBexdluding, resources.GetString("RBexdluding.ToolTip"))
        Me.RBexdluding.UseVisualStyleBackColor = True
        '
        'ButUpListBox
        '
        Me.ButUpListBox.AccessibleDescription = Nothing
        Me.ButUpListBox.AccessibleName = Nothing
        resources.ApplyResources(Me.ButUpListBox, "ButUpListBox")
        Me.ButUpListBox.BackColor = System.Drawing.SystemColors.Control
        Me.ButUpListBox.BackgroundImage = Nothing
        Me.ButUpListBox.Font = Nothing
        Me.ButUpListBox.Name = "ButUpListBox"
        Me.ToolTip1.SetToolTip(Me.ButUpListBox, resources.GetString("ButUpListBox.ToolTip"))
        Me.ButUpListBox.UseVisualStyleBackColor = True
        '
        'ButAddNew
        '
        Me.ButAddNew.AccessibleDescription = Nothing
        Me.ButAddNew.AccessibleName = Nothing
        resources.ApplyResources(Me.ButAddNew, "ButAddNew")
        Me.ButAddNew.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddNew.BackgroundImage = Nothing
        Me.ButAddNew.Font = Nothing
        Me.ButAddNew.Name = "ButAddNew"
        Me.ToolTip1.SetToolTip(Me.ButAddNew, resources.GetString("ButAddNew.ToolTip"))
        Me.ButAddNew.UseVisualStyleBackColor = True
        '
        'ButDownListBox
        '
        Me.ButDownListBox.AccessibleDescription = Nothing
        Me.ButDownListBox.AccessibleName = Nothing
        resources.ApplyResources(Me.ButDownListBox, "ButDownListBox")
        Me.ButDownListBox.BackColor = System.Drawing.SystemColors.Control
        Me.ButDownListBox.BackgroundImage = Nothing
        Me.ButDownListBox.Font = Nothing
        Me.ButDownListBox.Name = "ButDownListBox"
        Me.ToolTip1.SetToolTip(Me.ButDownListBox, resources.GetString("ButDownListBox.ToolTip"))
        Me.ButDownListBox.UseVisualStyleBackColor = True
        '
        'ButDelete
        '
        Me.ButDelete.AccessibleDescription = Nothing
        Me.ButDelete.AccessibleName = Nothing
        resources.ApplyResources(Me.ButDelete, "ButDelete")
        Me.ButDelete.BackColor = System.Drawing.SystemColors.Control
        Me.ButDelete.BackgroundImage = Nothing
        Me.ButDelete.Font = Nothing
        Me.ButDelete.Name = "ButDelete"
        Me.ToolTip1.SetToolTip(Me.ButDelete, resources.GetString("ButDelete.ToolTip"))
        Me.ButDelete.UseVisualStyleBackColor = True
        '
        'ButEdit
        '
        Me.ButEdit.AccessibleDescription = Nothing
        Me.ButEdit.AccessibleName = Nothing
        resources.ApplyResources(Me.ButEdit, "ButEdit")
        Me.ButEdit.BackColor = System.Drawing.SystemColors.Control
        Me.ButEdit.BackgroundImage = Nothing
        Me.ButEdit.Font = Nothing
        Me.ButEdit.Name = "ButEdit"
        Me.ToolTip1.SetToolTip(Me.ButEdit, resources.GetString("ButEdit.ToolTip"))
        Me.ButEdit.UseVisualStyleBackColor = True
        '
        'LblNoteTitle
        '
        Me.LblNoteTitle.AccessibleDescription = Nothing
        Me.LblNoteTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.LblNoteTitle, "LblNoteTitle")
        Me.LblNoteTitle.BackColor = System.Drawing.Color.Transparent
        Me.LblNoteTitle.Font = Nothing
        Me.LblNoteTitle.Name = "LblNoteTitle"
        Me.ToolTip1.SetToolTip(Me.LblNoteTitle, resources.GetString("LblNoteTitle.ToolTip"))
        '
        'TxtNote
        '
        Me.TxtNote.AccessibleDescription = Nothing
        Me.TxtNote.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtNote, "TxtNote")
        Me.TxtNote.BackgroundImage = Nothing
        Me.TxtNote.Font = Nothing
        Me.TxtNote.Name = "TxtNote"
        Me.ToolTip1.SetToolTip(Me.TxtNote, resources.GetString("TxtNote.ToolTip"))
        '
        'Button2
        '
        Me.Button2.AccessibleDescription = Nothing
        Me.Button2.AccessibleName = Nothing
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.BackgroundImage = Nothing
        Me.Button2.Font = Nothing
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ButCancel
        '
        Me.ButCancel.AccessibleDescription = Nothing
        Me.ButCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.ButCancel, "ButCancel")
        Me.ButCancel.BackColor = System.Drawing.SystemColors.Control
        Me.ButCancel.BackgroundImage = Nothing
        Me.ButCancel.Font = Nothing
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
        'ButSave
        '
        Me.ButSave.AccessibleDescription = Nothing
        Me.ButSave.AccessibleName = Nothing
        resources.ApplyResources(Me.ButSave, "ButSave")
        Me.ButSave.BackColor = System.Drawing.SystemColors.Control
        Me.ButSave.BackgroundImage = Nothing
        Me.ButSave.Font = Nothing
        Me.ButSave.Name = "ButSave"
        Me.ToolTip1.SetToolTip(Me.ButSave, resources.GetString("ButSave.ToolTip"))
        Me.ButSave.UseVisualStyleBackColor = True
        '
        'InvoiceTemplate
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButSave)
        Me.Controls.Add(Me.Panel2)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Nothing
        Me.Name = "InvoiceTemplate"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ButUpListBox As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ButAddNew As System.Windows.Forms.Button
    Friend WithEvents ButDownListBox As System.Windows.Forms.Button
    Friend WithEvents ButDelete As System.Windows.Forms.Button
    Friend WithEvents ButEdit As System.Windows.Forms.Button
    Friend WithEvents LblNoteTitle As System.Windows.Forms.Label
    Friend WithEvents TxtNote As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ButSave As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RBindluding As System.Windows.Forms.RadioButton
    Friend WithEvents RBexdluding As System.Windows.Forms.RadioButton
    Friend WithEvents Pupose As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Amount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tax_Name As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Tax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Note As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PP_Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TempS_RecOrExp As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

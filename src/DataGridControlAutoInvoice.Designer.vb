<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataGridControlAutoInvoice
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
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataGridControlAutoInvoice))
        Me.Context = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextDeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.SaveBut = New System.Windows.Forms.Button
        Me.ButPrint = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.LblTitle = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabRental = New System.Windows.Forms.TabPage
        Me.DGV_Rental = New System.Windows.Forms.DataGridView
        Me.TabNonRental = New System.Windows.Forms.TabPage
        Me.DGV_NonRental = New System.Windows.Forms.DataGridView
        Me.ExportFile1 = New System.Windows.Forms.SaveFileDialog
        Me.Rental_C1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Rental_C2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Rental_C3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Rental_C4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Rental_C5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NonRental_C1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NonRental_C2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NonRental_C3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NonRental_C4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NonRental_C5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NonRental_C6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NonRental_C7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Context.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabRental.SuspendLayout()
        CType(Me.DGV_Rental, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabNonRental.SuspendLayout()
        CType(Me.DGV_NonRental, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Context
        '
        Me.Context.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextDeleteMenuItem})
        Me.Context.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.Context, "Context")
        '
        'ContextDeleteMenuItem
        '
        Me.ContextDeleteMenuItem.Name = "ContextDeleteMenuItem"
        resources.ApplyResources(Me.ContextDeleteMenuItem, "ContextDeleteMenuItem")
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.SaveBut, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButPrint, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'SaveBut
        '
        resources.ApplyResources(Me.SaveBut, "SaveBut")
        Me.SaveBut.BackColor = System.Drawing.SystemColors.Control
        Me.SaveBut.Name = "SaveBut"
        Me.ToolTip1.SetToolTip(Me.SaveBut, resources.GetString("SaveBut.ToolTip"))
        Me.SaveBut.UseVisualStyleBackColor = True
        '
        'ButPrint
        '
        resources.ApplyResources(Me.ButPrint, "ButPrint")
        Me.ButPrint.BackColor = System.Drawing.SystemColors.Control
        Me.ButPrint.Name = "ButPrint"
        Me.ToolTip1.SetToolTip(Me.ButPrint, resources.GetString("ButPrint.ToolTip"))
        Me.ButPrint.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.LblTitle)
        Me.Panel1.Name = "Panel1"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'LblTitle
        '
        Me.LblTitle.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LblTitle, "LblTitle")
        Me.LblTitle.ForeColor = System.Drawing.Color.Gold
        Me.LblTitle.Name = "LblTitle"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 0
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 0
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 0
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabRental)
        Me.TabControl1.Controls.Add(Me.TabNonRental)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabRental
        '
        Me.TabRental.Controls.Add(Me.DGV_Rental)
        resources.ApplyResources(Me.TabRental, "TabRental")
        Me.TabRental.Name = "TabRental"
        Me.TabRental.UseVisualStyleBackColor = True
        '
        'DGV_Rental
        '
        Me.DGV_Rental.AllowUserToAddRows = False
        Me.DGV_Rental.AllowUserToDeleteRows = False
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.LightGray
        Me.DGV_Rental.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle27
        Me.DGV_Rental.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGV_Rental.BackgroundColor = System.Drawing.Color.White
        Me.DGV_Rental.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Rental.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Rental_C1, Me.Rental_C2, Me.Rental_C3, Me.Rental_C4, Me.Rental_C5})
        resources.ApplyResources(Me.DGV_Rental, "DGV_Rental")
        Me.DGV_Rental.Name = "DGV_Rental"
        Me.DGV_Rental.ReadOnly = True
        Me.DGV_Rental.RowHeadersVisible = False
        DataGridViewCellStyle28.ForeColor = System.Drawing.Color.Blue
        Me.DGV_Rental.RowsDefaultCellStyle = DataGridViewCellStyle28
        Me.DGV_Rental.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'TabNonRental
        '
        Me.TabNonRental.Controls.Add(Me.DGV_NonRental)
        resources.ApplyResources(Me.TabNonRental, "TabNonRental")
        Me.TabNonRental.Name = "TabNonRental"
        Me.TabNonRental.UseVisualStyleBackColor = True
        '
        'DGV_NonRental
        '
        Me.DGV_NonRental.AllowUserToAddRows = False
        Me.DGV_NonRental.AllowUserToDeleteRows = False
        DataGridViewCellStyle29.BackColor = System.Drawing.Color.LightGray
        Me.DGV_NonRental.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle29
        Me.DGV_NonRental.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGV_NonRental.BackgroundColor = System.Drawing.Color.White
        Me.DGV_NonRental.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_NonRental.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NonRental_C1, Me.NonRental_C2, Me.NonRental_C3, Me.NonRental_C4, Me.NonRental_C5, Me.NonRental_C6, Me.NonRental_C7})
        Me.DGV_NonRental.ContextMenuStrip = Me.Context
        resources.ApplyResources(Me.DGV_NonRental, "DGV_NonRental")
        Me.DGV_NonRental.Name = "DGV_NonRental"
        Me.DGV_NonRental.ReadOnly = True
        Me.DGV_NonRental.RowHeadersVisible = False
        DataGridViewCellStyle30.ForeColor = System.Drawing.Color.Blue
        Me.DGV_NonRental.RowsDefaultCellStyle = DataGridViewCellStyle30
        Me.DGV_NonRental.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ExportFile1
        '
        resources.ApplyResources(Me.ExportFile1, "ExportFile1")
        '
        'Rental_C1
        '
        Me.Rental_C1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.Rental_C1, "Rental_C1")
        Me.Rental_C1.Name = "Rental_C1"
        Me.Rental_C1.ReadOnly = True
        Me.Rental_C1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Rental_C2
        '
        Me.Rental_C2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Rental_C2, "Rental_C2")
        Me.Rental_C2.Name = "Rental_C2"
        Me.Rental_C2.ReadOnly = True
        Me.Rental_C2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Rental_C2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Rental_C3
        '
        Me.Rental_C3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Rental_C3, "Rental_C3")
        Me.Rental_C3.Name = "Rental_C3"
        Me.Rental_C3.ReadOnly = True
        Me.Rental_C3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Rental_C3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Rental_C4
        '
        Me.Rental_C4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Rental_C4, "Rental_C4")
        Me.Rental_C4.Name = "Rental_C4"
        Me.Rental_C4.ReadOnly = True
        Me.Rental_C4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Rental_C5
        '
        Me.Rental_C5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Rental_C5, "Rental_C5")
        Me.Rental_C5.Name = "Rental_C5"
        Me.Rental_C5.ReadOnly = True
        Me.Rental_C5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'NonRental_C1
        '
        Me.NonRental_C1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.NonRental_C1, "NonRental_C1")
        Me.NonRental_C1.Name = "NonRental_C1"
        Me.NonRental_C1.ReadOnly = True
        Me.NonRental_C1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'NonRental_C2
        '
        Me.NonRental_C2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.NonRental_C2, "NonRental_C2")
        Me.NonRental_C2.Name = "NonRental_C2"
        Me.NonRental_C2.ReadOnly = True
        Me.NonRental_C2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'NonRental_C3
        '
        Me.NonRental_C3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.NonRental_C3, "NonRental_C3")
        Me.NonRental_C3.Name = "NonRental_C3"
        Me.NonRental_C3.ReadOnly = True
        Me.NonRental_C3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'NonRental_C4
        '
        Me.NonRental_C4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.NonRental_C4, "NonRental_C4")
        Me.NonRental_C4.Name = "NonRental_C4"
        Me.NonRental_C4.ReadOnly = True
        Me.NonRental_C4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'NonRental_C5
        '
        Me.NonRental_C5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.NonRental_C5, "NonRental_C5")
        Me.NonRental_C5.Name = "NonRental_C5"
        Me.NonRental_C5.ReadOnly = True
        Me.NonRental_C5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'NonRental_C6
        '
        Me.NonRental_C6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.NonRental_C6, "NonRental_C6")
        Me.NonRental_C6.Name = "NonRental_C6"
        Me.NonRental_C6.ReadOnly = True
        Me.NonRental_C6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'NonRental_C7
        '
        resources.ApplyResources(Me.NonRental_C7, "NonRental_C7")
        Me.NonRental_C7.Name = "NonRental_C7"
        Me.NonRental_C7.ReadOnly = True
        '
        'DataGridControlAutoInvoice
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TabControl1)
        resources.ApplyResources(Me, "$this")
        Me.Name = "DataGridControlAutoInvoice"
        Me.Context.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabRental.ResumeLayout(False)
        CType(Me.DGV_Rental, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabNonRental.ResumeLayout(False)
        CType(Me.DGV_NonRental, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Context As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextDeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents ButPrint As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents ExportFile1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabRental As System.Windows.Forms.TabPage
    Friend WithEvents DGV_Rental As System.Windows.Forms.DataGridView
    Friend WithEvents TabNonRental As System.Windows.Forms.TabPage
    Friend WithEvents DGV_NonRental As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Rental_C1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rental_C2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rental_C3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rental_C4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rental_C5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NonRental_C1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NonRental_C2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NonRental_C3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NonRental_C4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NonRental_C5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NonRental_C6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NonRental_C7 As System.Windows.Forms.DataGridViewTextBoxColumn

End Class

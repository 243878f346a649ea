<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalendarSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalendarSearch))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.CancelBut = New System.Windows.Forms.Button
        Me.HelpBut = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButEdit = New System.Windows.Forms.Button
        Me.ButSearch = New System.Windows.Forms.Button
        Me.ButDelete = New System.Windows.Forms.Button
        Me.DGV_Search = New System.Windows.Forms.DataGridView
        Me.EventTitle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EventDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RepeatYN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EventId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TxtKeyword = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Panel1.SuspendLayout()
        CType(Me.DGV_Search, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CancelBut
        '
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.BackColor = System.Drawing.SystemColors.Control
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'HelpBut
        '
        resources.ApplyResources(Me.HelpBut, "HelpBut")
        Me.HelpBut.BackColor = System.Drawing.SystemColors.Control
        Me.HelpBut.Name = "HelpBut"
        Me.ToolTip1.SetToolTip(Me.HelpBut, resources.GetString("HelpBut.ToolTip"))
        Me.HelpBut.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Name = "Panel1"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Name = "Label9"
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
        Me.ButEdit.BackColor = System.Drawing.SystemColors.Control
        Me.ButEdit.Name = "ButEdit"
        Me.ToolTip1.SetToolTip(Me.ButEdit, resources.GetString("ButEdit.ToolTip"))
        Me.ButEdit.UseVisualStyleBackColor = True
        '
        'ButSearch
        '
        resources.ApplyResources(Me.ButSearch, "ButSearch")
        Me.ButSearch.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ButSearch.ForeColor = System.Drawing.Color.Black
        Me.ButSearch.Name = "ButSearch"
        Me.ToolTip1.SetToolTip(Me.ButSearch, resources.GetString("ButSearch.ToolTip"))
        Me.ButSearch.UseVisualStyleBackColor = False
        '
        'ButDelete
        '
        resources.ApplyResources(Me.ButDelete, "ButDelete")
        Me.ButDelete.BackColor = System.Drawing.SystemColors.Control
        Me.ButDelete.Name = "ButDelete"
        Me.ToolTip1.SetToolTip(Me.ButDelete, resources.GetString("ButDelete.ToolTip"))
        Me.ButDelete.UseVisualStyleBackColor = True
        '
        'DGV_Search
        '
        Me.DGV_Search.AllowUserToAddRows = False
        Me.DGV_Search.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.DGV_Search.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.DGV_Search, "DGV_Search")
        Me.DGV_Search.BackgroundColor = System.Drawing.Color.White
        Me.DGV_Search.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Search.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.EventTitle, Me.EventDate, Me.RepeatYN, Me.EventId})
        Me.DGV_Search.Name = "DGV_Search"
        Me.DGV_Search.ReadOnly = True
        Me.DGV_Search.RowHeadersVisible = False
        Me.DGV_Search.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'EventTitle
        '
        Me.EventTitle.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.EventTitle, "EventTitle")
        Me.EventTitle.Name = "EventTitle"
        Me.EventTitle.ReadOnly = True
        '
        'EventDate
        '
        resources.ApplyResources(Me.EventDate, "EventDate")
        Me.EventDate.Name = "EventDate"
        Me.EventDate.ReadOnly = True
        '
        'RepeatYN
        '
        resources.ApplyResources(Me.RepeatYN, "RepeatYN")
        Me.RepeatYN.Name = "RepeatYN"
        Me.RepeatYN.ReadOnly = True
        Me.RepeatYN.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RepeatYN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'EventId
        '
        resources.ApplyResources(Me.EventId, "EventId")
        Me.EventId.Name = "EventId"
        Me.EventId.ReadOnly = True
        '
        'TxtKeyword
        '
        resources.ApplyResources(Me.TxtKeyword, "TxtKeyword")
        Me.TxtKeyword.BackColor = System.Drawing.Color.LemonChiffon
        Me.TxtKeyword.Name = "TxtKeyword"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.TxtKeyword, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        '
        'CalendarSearch
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.ButDelete)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ButSearch)
        Me.Controls.Add(Me.ButEdit)
        Me.Controls.Add(Me.DGV_Search)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.HelpBut)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CalendarSearch"
        Me.ShowInTaskbar = False
        Me.Panel1.ResumeLayout(False)
        CType(Me.DGV_Search, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents HelpBut As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DGV_Search As System.Windows.Forms.DataGridView
    Friend WithEvents ButEdit As System.Windows.Forms.Button
    Friend WithEvents EventTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EventDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RepeatYN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EventId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TxtKeyword As System.Windows.Forms.TextBox
    Friend WithEvents ButSearch As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ButDelete As System.Windows.Forms.Button
End Class

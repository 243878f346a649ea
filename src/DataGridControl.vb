Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DataGridControl
    Inherits System.Windows.Forms.UserControl

#Region "Varibles"
    ''' <summary>
    ''' Public so code outside this class can set it; it starts as an empty string rather than
    ''' Nothing, so string members can be called on it without a null check.
    ''' </summary>
    Public SearchId As String = "" ' For Search Part Use
    ''' <summary>
    ''' Upper bound 0 gives each array one slot from the start, so index 0 exists before any resize.
    ''' </summary>
    Dim Con1Id(0) As String
    ''' <summary>
    ''' Growing either array later needs ReDim Preserve to keep existing entries, because a plain
    ''' ReDim clears them.
    ''' </summary>
    Dim Con2Id(0) As String
    Dim ManagerId As String = ""
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to this document's print events; it is created with
    ''' the control and is not added to the components container.
    ''' </summary>
    Dim WithEvents mDoc As New PrintDocument()

    ''' <summary>
    ''' As a field, its value outlives a single print run of mDoc, so a later run starts from
    ''' whatever the previous one left.
    ''' </summary>
    Dim PageNumber As Integer = 0
#End Region

    ''' <summary>
    ''' InitializeComponent must run before any control field is used; until then those fields are
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                ' ToolTip1 and Context were created with Me.components, so they are disposed here.
                components.Dispose()
            End If
        Finally
            ' The base Dispose also disposes the child controls added through Me.Controls.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataGridControl))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Context = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextDeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButPrint = New System.Windows.Forms.Button()
        Me.SaveBut = New System.Windows.Forms.Button()
        Me.UnclearBut = New System.Windows.Forms.Button()
        Me.ButSearch = New System.Windows.Forms.Button()
        Me.PanelSearchBar = New System.Windows.Forms.TableLayoutPanel()
        Me.LblPiror2 = New System.Windows.Forms.Label()
        Me.DateTimeFrom = New System.Windows.Forms.DateTimePicker()
        Me.LblCon2 = New System.Windows.Forms.Label()
        Me.LblCon1 = New System.Windows.Forms.Label()
        Me.ComboCon1 = New System.Windows.Forms.ComboBox()
        Me.ComboCon2 = New System.Windows.Forms.ComboBox()
        Me.LblPrior = New System.Windows.Forms.Label()
        Me.DateTimeTo = New System.Windows.Forms.DateTimePicker()
        Me.DGV_Up = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DGV_Total = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ExportFile1 = New System.Windows.Forms.SaveFileDialog()
        Me.Context.SuspendLayout()
        Me.PanelSearchBar.SuspendLayout()
        CType(Me.DGV_Up, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.DGV_Total, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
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
        'ButPrint
        '
        resources.ApplyResources(Me.ButPrint, "ButPrint")
        Me.ButPrint.BackColor = System.Drawing.SystemColors.Control
        Me.ButPrint.Name = "ButPrint"
        Me.ToolTip1.SetToolTip(Me.ButPrint, resources.GetString("ButPrint.ToolTip"))
        Me.ButPrint.UseVisualStyleBackColor = True
        '
        'SaveBut
        '
        resources.ApplyResources(Me.SaveBut, "SaveBut")
        Me.SaveBut.BackColor = System.Drawing.SystemColors.Control
        Me.SaveBut.Name = "SaveBut"
        Me.ToolTip1.SetToolTip(Me.SaveBut, resources.GetString("SaveBut.ToolTip"))
        Me.SaveBut.UseVisualStyleBackColor = True
        '
        'UnclearBut
        '
        resources.ApplyResources(Me.UnclearBut, "UnclearBut")
        Me.UnclearBut.BackColor = System.Drawing.SystemColors.Control
        Me.UnclearBut.Name = "UnclearBut"
        Me.ToolTip1.SetToolTip(Me.UnclearBut, resources.GetString("UnclearBut.ToolTip"))
        Me.UnclearBut.UseVisualStyleBackColor = True
        '
        'ButSearch
        '
        resources.ApplyResources(Me.ButSearch, "ButSearch")
        Me.ButSearch.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ButSearch.ForeColor = System.Drawing.Color.Black
        Me.ButSearch.Name = "ButSearch"
        Me.ButSearch.UseVisualStyleBackColor = False
        '
        'PanelSearchBar
        '
        Me.PanelSearchBar.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PanelSearchBar, "PanelSearchBar")
        Me.PanelSearchBar.Controls.Add(Me.LblPiror2, 6, 0)
        Me.PanelSearchBar.Controls.Add(Me.DateTimeFrom, 5, 0)
        Me.PanelSearchBar.Controls.Add(Me.LblCon2, 2, 0)
        Me.PanelSearchBar.Controls.Add(Me.LblCon1, 0, 0)
        Me.PanelSearchBar.Controls.Add(Me.ComboCon1, 1, 0)
        Me.PanelSearchBar.Controls.Add(Me.ComboCon2, 3, 0)
        Me.PanelSearchBar.Controls.Add(Me.LblPrior, 4, 0)
        Me.PanelSearchBar.Controls.Add(Me.DateTimeTo, 7, 0)
        Me.PanelSearchBar.Controls.Add(Me.ButSearch, 8, 0)
        Me.PanelSearchBar.ForeColor = System.Drawing.Color.White
        Me.PanelSearchBar.Name = "PanelSearchBar"
        '
        'LblPiror2
        '
        resources.ApplyResources(Me.LblPiror2, "LblPiror2")
        Me.LblPiror2.Name = "LblPiror2"
        '
        'DateTimeFrom
        '
        resources.ApplyResources(Me.DateTimeFrom, "DateTimeFrom")
        Me.DateTimeFrom.CalendarMonthBackground = System.Drawing.Color.Cornsilk
        Me.DateTimeFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimeFrom.Name = "DateTimeFrom"
        '
        'LblCon2
        '
        resources.ApplyResources(Me.LblCon2, "LblCon2")
        Me.LblCon2.ForeColor = System.Drawing.Color.White
        Me.LblCon2.Name = "LblCon2"
        '
        'LblCon1
        '
        resources.ApplyResources(Me.LblCon1, "LblCon1")
        Me.LblCon1.ForeColor = System.Drawing.Color.White
        Me.LblCon1.Name = "LblCon1"
        '
        'ComboCon1
        '
        resources.ApplyResources(Me.ComboCon1, "ComboCon1")
        Me.ComboCon1.BackColor = System.Drawing.SystemColors.Window
        Me.ComboCon1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCon1.FormattingEnabled = True
        Me.ComboCon1.Name = "ComboCon1"
        '
        'ComboCon2
        '
        resources.ApplyResources(Me.ComboCon2, "ComboCon2")
        Me.ComboCon2.BackColor = System.Drawing.SystemColors.Window
        Me.ComboCon2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCon2.FormattingEnabled = True
        Me.ComboCon2.Name = "ComboCon2"
        '
        'LblPrior
        '
        resources.ApplyResources(Me.LblPrior, "LblPrior")
        Me.LblPrior.Name = "LblPrior"
        '
        'DateTimeTo
        '
        resources.ApplyResources(Me.DateTimeTo, "DateTimeTo")
        Me.DateTimeTo.CalendarMonthBackground = System.Drawing.Color.Cornsilk
        Me.DateTimeTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimeTo.Name = "DateTimeTo"
        '
        'DGV_Up
        '
        Me.DGV_Up.AllowUserToAddRows = False
        Me.DGV_Up.AllowUserToDeleteRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.LightGray
        Me.DGV_Up.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.DGV_Up, "DGV_Up")
        Me.DGV_Up.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGV_Up.BackgroundColor = System.Drawing.Color.White
        Me.DGV_Up.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Up.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9})
        Me.DGV_Up.Name = "DGV_Up"
        Me.DGV_Up.ReadOnly = True
        Me.DGV_Up.RowHeadersVisible = False
        Me.DGV_Up.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Column4
        '
        Me.Column4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column4, "Column4")
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column5, "Column5")
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Column6
        '
        Me.Column6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column6, "Column6")
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Column7
        '
        Me.Column7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column7, "Column7")
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Column8
        '
        Me.Column8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column8, "Column8")
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Column9
        '
        resources.ApplyResources(Me.Column9, "Column9")
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.PanelSearchBar)
        Me.Panel1.Controls.Add(Me.LblTitle)
        Me.Panel1.Name = "Panel1"
        '
        'DGV_Total
        '
        Me.DGV_Total.AllowUserToAddRows = False
        Me.DGV_Total.AllowUserToDeleteRows = False
        Me.DGV_Total.AllowUserToResizeColumns = False
        Me.DGV_Total.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.DGV_Total.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.DGV_Total, "DGV_Total")
        Me.DGV_Total.BackgroundColor = System.Drawing.Color.White
        Me.DGV_Total.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Total.ColumnHeadersVisible = False
        Me.DGV_Total.Name = "DGV_Total"
        Me.DGV_Total.ReadOnly = True
        Me.DGV_Total.RowHeadersVisible = False
        Me.DGV_Total.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.White
        Me.DGV_Total.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.DGV_Total.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.White
        Me.DGV_Total.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.DGV_Total.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.Controls.Add(Me.UnclearBut, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SaveBut, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButPrint, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ExportFile1
        '
        resources.ApplyResources(Me.ExportFile1, "ExportFile1")
        '
        'DataGridControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.DGV_Total)
        Me.Controls.Add(Me.DGV_Up)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "DataGridControl"
        Me.Context.ResumeLayout(False)
        Me.PanelSearchBar.ResumeLayout(False)
        Me.PanelSearchBar.PerformLayout()
        CType(Me.DGV_Up, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.DGV_Total, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Renaming these fields breaks any Handles clause and designer reference that uses them.
    ''' </summary>
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    ''' <summary>
    ''' Created with zero delays and balloon style, so tips appear immediately over the three action
    ''' buttons.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Context As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextDeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Holds the search row in row 0, columns 0 to 8: each condition label with its combo box, then
    ''' the two date pickers with their labels, and ButSearch last.
    ''' </summary>
    Friend WithEvents PanelSearchBar As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblCon2 As System.Windows.Forms.Label
    Friend WithEvents LblCon1 As System.Windows.Forms.Label
    ''' <summary>
    ''' DropDownList style limits both combo boxes to listed items, so no free text can be typed.
    ''' </summary>
    Friend WithEvents ComboCon1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboCon2 As System.Windows.Forms.ComboBox
    Friend WithEvents LblPrior As System.Windows.Forms.Label
    ''' <summary>
    ''' Both pickers use a Custom format whose pattern comes from resources.
    ''' </summary>
    Friend WithEvents DateTimeFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimeTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblPiror2 As System.Windows.Forms.Label
    Friend WithEvents ButSearch As System.Windows.Forms.Button
    ''' <summary>
    ''' The grid is read-only and selects whole rows. Users cannot add or delete rows in it.
    ''' </summary>
    Friend WithEvents DGV_Up As System.Windows.Forms.DataGridView
    Friend WithEvents ButPrint As System.Windows.Forms.Button
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Column headers are hidden here, and the selection colours match the normal colours, so
    ''' selecting a row changes nothing visible.
    ''' </summary>
    Friend WithEvents DGV_Total As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents UnclearBut As System.Windows.Forms.Button
    ''' <summary>
    ''' Columns 1 to 8 have AutoSizeMode None, so the grid's Fill mode skips them.
    ''' </summary>
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Column9 keeps the default mode and so takes the width that Fill hands out.
    ''' </summary>
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This dialog is not created with Me.components, so Dispose does not reach it through that
    ''' container.
    ''' </summary>
    Friend WithEvents ExportFile1 As System.Windows.Forms.SaveFileDialog

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Analyze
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

    '注意:  以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Analyze))
        Me.ButLine = New System.Windows.Forms.Button
        Me.ButStraight = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ButSearch = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.ComboAnalyzeType = New System.Windows.Forms.ComboBox
        Me.ComboUnit = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.DTStart = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.DTEnd = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.CombType = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.CombName = New System.Windows.Forms.ComboBox
        Me.CombItems = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButPrint = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LblReceive = New System.Windows.Forms.Label
        Me.LblPay = New System.Windows.Forms.Label
        Me.LblProfit = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButLine
        '
        resources.ApplyResources(Me.ButLine, "ButLine")
        Me.ButLine.Name = "ButLine"
        Me.ButLine.UseVisualStyleBackColor = True
        '
        'ButStraight
        '
        resources.ApplyResources(Me.ButStraight, "ButStraight")
        Me.ButStraight.Name = "ButStraight"
        Me.ButStraight.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.ButSearch)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'ButSearch
        '
        resources.ApplyResources(Me.ButSearch, "ButSearch")
        Me.ButSearch.BackColor = System.Drawing.Color.Transparent
        Me.ButSearch.ForeColor = System.Drawing.Color.Black
        Me.ButSearch.Name = "ButSearch"
        Me.ToolTip1.SetToolTip(Me.ButSearch, resources.GetString("ButSearch.ToolTip"))
        Me.ButSearch.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.ComboAnalyzeType, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboUnit, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CombType, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CombName, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CombItems, 4, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ComboAnalyzeType
        '
        resources.ApplyResources(Me.ComboAnalyzeType, "ComboAnalyzeType")
        Me.ComboAnalyzeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAnalyzeType.FormattingEnabled = True
        Me.ComboAnalyzeType.Name = "ComboAnalyzeType"
        '
        'ComboUnit
        '
        resources.ApplyResources(Me.ComboUnit, "ComboUnit")
        Me.ComboUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboUnit.FormattingEnabled = True
        Me.ComboUnit.Items.AddRange(New Object() {resources.GetString("ComboUnit.Items"), resources.GetString("ComboUnit.Items1"), resources.GetString("ComboUnit.Items2"), resources.GetString("ComboUnit.Items3"), resources.GetString("ComboUnit.Items4")})
        Me.ComboUnit.Name = "ComboUnit"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.DTStart, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.DTEnd, 2, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'DTStart
        '
        resources.ApplyResources(Me.DTStart, "DTStart")
        Me.DTStart.CalendarMonthBackground = System.Drawing.Color.Cornsilk
        Me.DTStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTStart.Name = "DTStart"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'DTEnd
        '
        resources.ApplyResources(Me.DTEnd, "DTEnd")
        Me.DTEnd.CalendarMonthBackground = System.Drawing.Color.Cornsilk
        Me.DTEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTEnd.Name = "DTEnd"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'CombType
        '
        resources.ApplyResources(Me.CombType, "CombType")
        Me.CombType.BackColor = System.Drawing.SystemColors.Window
        Me.CombType.DropDownHeight = 200
        Me.CombType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombType.FormattingEnabled = True
        Me.CombType.Name = "CombType"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'CombName
        '
        resources.ApplyResources(Me.CombName, "CombName")
        Me.CombName.BackColor = System.Drawing.SystemColors.Window
        Me.CombName.DropDownHeight = 200
        Me.CombName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombName.FormattingEnabled = True
        Me.CombName.Items.AddRange(New Object() {resources.GetString("CombName.Items")})
        Me.CombName.Name = "CombName"
        '
        'CombItems
        '
        resources.ApplyResources(Me.CombItems, "CombItems")
        Me.CombItems.BackColor = System.Drawing.SystemColors.Window
        Me.CombItems.DropDownHeight = 200
        Me.CombItems.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombItems.FormattingEnabled = True
        Me.CombItems.Items.AddRange(New Object() {resources.GetString("CombItems.Items")})
        Me.CombItems.Name = "CombItems"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Name = "Panel1"
        '
        'ButPrint
        '
        resources.ApplyResources(Me.ButPrint, "ButPrint")
        Me.ButPrint.BackColor = System.Drawing.Color.Transparent
        Me.ButPrint.Name = "ButPrint"
        Me.ButPrint.UseVisualStyleBackColor = False
        '
        'LblReceive
        '
        resources.ApplyResources(Me.LblReceive, "LblReceive")
        Me.LblReceive.BackColor = System.Drawing.Color.YellowGreen
        Me.LblReceive.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblReceive.Name = "LblReceive"
        Me.ToolTip1.SetToolTip(Me.LblReceive, resources.GetString("LblReceive.ToolTip"))
        '
        'LblPay
        '
        resources.ApplyResources(Me.LblPay, "LblPay")
        Me.LblPay.BackColor = System.Drawing.Color.DarkGreen
        Me.LblPay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblPay.Name = "LblPay"
        Me.ToolTip1.SetToolTip(Me.LblPay, resources.GetString("LblPay.ToolTip"))
        '
        'LblProfit
        '
        resources.ApplyResources(Me.LblProfit, "LblProfit")
        Me.LblProfit.BackColor = System.Drawing.Color.White
        Me.LblProfit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblProfit.Name = "LblProfit"
        Me.ToolTip1.SetToolTip(Me.LblProfit, resources.GetString("LblProfit.ToolTip"))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel3.Controls.Add(Me.ButStraight, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ButLine, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 8, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LblProfit, 7, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 6, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LblPay, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LblReceive, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ButPrint, 2, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'ColorDialog1
        '
        Me.ColorDialog1.FullOpen = True
        '
        'Analyze
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me, "$this")
        Me.Name = "Analyze"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButLine As System.Windows.Forms.Button
    Friend WithEvents ButStraight As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CombItems As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DTStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DTEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CombName As System.Windows.Forms.ComboBox
    Friend WithEvents CombType As System.Windows.Forms.ComboBox
    Friend WithEvents ComboUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButPrint As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ComboAnalyzeType As System.Windows.Forms.ComboBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LblReceive As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LblPay As System.Windows.Forms.Label
    Friend WithEvents LblProfit As System.Windows.Forms.Label
    Friend WithEvents ButSearch As System.Windows.Forms.Button

End Class

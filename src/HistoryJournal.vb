Imports System.Windows.Forms.MessageBox
Imports System.Drawing.Printing 'Library that is used for Print Operation
Imports System.Drawing.PrintPreviewDialog
Imports System.Drawing.PrintDocument
Imports System.Drawing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class HistoryJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public so code outside the form can assign it; it starts as an empty string rather than
    ''' Nothing.
    ''' </summary>
    Public ActiveId As String = "" 'active id of the client to retrieve his information from different tabels

    ''' <summary>
    ''' Both arrays are declared without a size, so they stay Nothing until assigned, and any code
    ''' that reads them must assign them first.
    ''' </summary>
    Private NameArr() As String
    Private ItemArr() As String
    ''' <summary>
    ''' Like EndDate, this holds Date's minimum value until a value is assigned to it.
    ''' </summary>
    Private StartDate As Date
    Private EndDate As Date
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string members such as Length can be used
    ''' on it before anything is added.
    ''' </summary>
    Private TheBodyString As String = ""
    ''' <summary>
    ''' These views are built in field initializers, which run when the form is constructed and
    ''' before InitializeComponent, so TheDataSet must already hold these tables by the time New is
    ''' called.
    ''' </summary>
    Private TheDataView_MG As New DataView(TheDataSet.Tables("MG"))
    ''' <summary>
    ''' Each view starts with no RowFilter or Sort, so it exposes every current row of its table
    ''' until a filter is set.
    ''' </summary>
    Private TheDataView_MGComp As New DataView(TheDataSet.Tables("MGComp"))
    Private TheDataView_T As New DataView(TheDataSet.Tables("T"))
    Private theDataview_P As New DataView(TheDataSet.Tables("P")) 'Payments table availables
    Private TheDataView_NP As New DataView(TheDataSet.Tables("NP"))
    Private TheDataView_A As New DataView(TheDataSet.Tables("A")) 'account table Information
    Private TheDataView_H As New DataView(TheDataSet.Tables("H")) 'history table
    Private TheDataView_R As New DataView(TheDataSet.Tables("R")) 'revinues table
    Private TheDataView_Rec As New DataView(TheDataSet.Tables("Rec")) 'records
    Private TheDataView_RecD As New DataView(TheDataSet.Tables("RecD")) 'recordsdetails
    Private TheDataView_PP As New DataView(TheDataSet.Tables("PP")) 'previous payments for an account
    Private theDataview_HR As New DataView(TheDataSet.Tables("HR")) 'HR
    ''' <summary>
    ''' This is a second view over table "A", kept apart from TheDataView_A so its RowFilter and
    ''' Sort can change without disturbing the other view.
    ''' </summary>
    Private TheDataView_Acc As New DataView(TheDataSet.Tables("A")) 'used for fillng Account Information
    Private TheDataView_Tax As New DataView(TheDataSet.Tables("Tax"))
    Private TheDataView_Tran As New DataView(TheDataSet.Tables("Tran"))
    Private TheDataView_RecP As New DataView(TheDataSet.Tables("RecP"))


    ''' <summary>
    ''' WithEvents lets the print handlers attach with a Handles clause on mDoc.
    ''' </summary>
    Private WithEvents mDoc As New PrintDocument() 'the name of the printing document sent to the printer
    ''' <summary>
    ''' As a form field it keeps its value between print jobs for the life of the form, so each new
    ''' job needs it reset to start counting from one.
    ''' </summary>
    Private PageNumber As Integer = 0 'Used to enumerate the pages that are sent to the printer after adding one if 3 pages are printed the last page number would be three

    ''' <summary>
    ''' These totals are Decimal so money sums avoid binary rounding errors.
    ''' </summary>
    Private Count01 As Decimal 'for Account IsPayment
    ''' <summary>
    ''' All three totals start at zero and, being fields, keep their values between calls, so a
    ''' fresh sum needs them cleared first.
    ''' </summary>
    Private Count02 As Decimal ' for the Account Bad Debt
    Private Count03 As Decimal ' for the Account Escrow

    ''' <summary>
    ''' In Visual Basic the field initializers above run after the base Form constructor and before
    ''' this body, so the DataViews and mDoc already exist when InitializeComponent builds the
    ''' controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, and managed components
            ' must not be touched then.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base Dispose runs even if disposing the components throws.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HistoryJournal))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Condition_RecExpHistory = New System.Windows.Forms.TableLayoutPanel
        Me.ButSearch = New System.Windows.Forms.Button
        Me.DTStart = New System.Windows.Forms.DateTimePicker
        Me.PiorDash = New System.Windows.Forms.Label
        Me.PiorTitle = New System.Windows.Forms.Label
        Me.DTEnd = New System.Windows.Forms.DateTimePicker
        Me.CombNameTitle = New System.Windows.Forms.Label
        Me.CombName = New System.Windows.Forms.ComboBox
        Me.CombItemsTitle = New System.Windows.Forms.Label
        Me.CombItems = New System.Windows.Forms.ComboBox
        Me.TxtValue = New System.Windows.Forms.TextBox
        Me.ValueTitle = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveBut = New System.Windows.Forms.Button
        Me.ButPrint = New System.Windows.Forms.Button
        Me.Helpbut = New System.Windows.Forms.Button
        Me.CancelBut = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.WebBrowser2 = New System.Windows.Forms.WebBrowser
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.ExportFile1 = New System.Windows.Forms.SaveFileDialog
        Me.GroupBox1.SuspendLayout()
        Me.Condition_RecExpHistory.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Condition_RecExpHistory)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Condition_RecExpHistory
        '
        resources.ApplyResources(Me.Condition_RecExpHistory, "Condition_RecExpHistory")
        Me.Condition_RecExpHistory.Controls.Add(Me.ButSearch, 6, 1)
        Me.Condition_RecExpHistory.Controls.Add(Me.DTStart, 4, 0)
        Me.Condition_RecExpHistory.Controls.Add(Me.PiorDash, 5, 0)
        Me.Condition_RecExpHistory.Controls.Add(Me.PiorTitle, 3, 0)
        Me.Condition_RecExpHistory.Controls.Add(Me.DTEnd, 6, 0)
        Me.Condition_RecExpHistory.Controls.Add(Me.CombNameTitle, 0, 0)
        Me.Condition_RecExpHistory.Controls.Add(Me.CombName, 1, 0)
        Me.Condition_RecExpHistory.Controls.Add(Me.CombItemsTitle, 0, 1)
        Me.Condition_RecExpHistory.Controls.Add(Me.CombItems, 1, 1)
        Me.Condition_RecExpHistory.Controls.Add(Me.TxtValue, 4, 1)
        Me.Condition_RecExpHistory.Controls.Add(Me.ValueTitle, 3, 1)
        Me.Condition_RecExpHistory.Name = "Condition_RecExpHistory"
        '
        'ButSearch
        '
        resources.ApplyResources(Me.ButSearch, "ButSearch")
        Me.ButSearch.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ButSearch.ForeColor = System.Drawing.Color.Black
        Me.ButSearch.Name = "ButSearch"
        Me.ButSearch.UseVisualStyleBackColor = False
        '
        'DTStart
        '
        resources.ApplyResources(Me.DTStart, "DTStart")
        Me.DTStart.CalendarMonthBackground = System.Drawing.Color.Cornsilk
        Me.DTStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTStart.Name = "DTStart"
        '
        'PiorDash
        '
        resources.ApplyResources(Me.PiorDash, "PiorDash")
        Me.PiorDash.Name = "PiorDash"
        '
        'PiorTitle
        '
        resources.ApplyResources(Me.PiorTitle, "PiorTitle")
        Me.PiorTitle.Name = "PiorTitle"
        '
        'DTEnd
        '
        resources.ApplyResources(Me.DTEnd, "DTEnd")
        Me.DTEnd.CalendarMonthBackground = System.Drawing.Color.Cornsilk
        Me.DTEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTEnd.Name = "DTEnd"
        '
        'CombNameTitle
        '
        resources.ApplyResources(Me.CombNameTitle, "CombNameTitle")
        Me.CombNameTitle.Name = "CombNameTitle"
        '
        'CombName
        '
        resources.ApplyResources(Me.CombName, "CombName")
        Me.CombName.BackColor = System.Drawing.Color.LemonChiffon
        Me.CombName.DropDownHeight = 200
        Me.CombName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombName.FormattingEnabled = True
        Me.CombName.Items.AddRange(New Object() {resources.GetString("CombName.Items")})
        Me.CombName.Name = "CombName"
        '
        'CombItemsTitle
        '
        resources.ApplyResources(Me.CombItemsTitle, "CombItemsTitle")
        Me.CombItemsTitle.Name = "CombItemsTitle"
        '
        'CombItems
        '
        resources.ApplyResources(Me.CombItems, "CombItems")
        Me.CombItems.BackColor = System.Drawing.Color.LemonChiffon
        Me.CombItems.DropDownHeight = 200
        Me.CombItems.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombItems.FormattingEnabled = True
        Me.CombItems.Items.AddRange(New Object() {resources.GetString("CombItems.Items")})
        Me.CombItems.Name = "CombItems"
        '
        'TxtValue
        '
        resources.ApplyResources(Me.TxtValue, "TxtValue")
        Me.TxtValue.Name = "TxtValue"
        Me.TxtValue.Tag = "0"
        '
        'ValueTitle
        '
        resources.ApplyResources(Me.ValueTitle, "ValueTitle")
        Me.ValueTitle.Name = "ValueTitle"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.Gold
        Me.Label17.Name = "Label17"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Gold
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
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
        'Helpbut
        '
        resources.ApplyResources(Me.Helpbut, "Helpbut")
        Me.Helpbut.BackColor = System.Drawing.SystemColors.Control
        Me.Helpbut.Name = "Helpbut"
        Me.ToolTip1.SetToolTip(Me.Helpbut, resources.GetString("Helpbut.ToolTip"))
        Me.Helpbut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.BackColor = System.Drawing.SystemColors.Control
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.ProgressBar1)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.WebBrowser2)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'WebBrowser2
        '
        resources.ApplyResources(Me.WebBrowser2, "WebBrowser2")
        Me.WebBrowser2.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser2.Name = "WebBrowser2"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.Controls.Add(Me.SaveBut, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButPrint, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ExportFile1
        '
        resources.ApplyResources(Me.ExportFile1, "ExportFile1")
        '
        'HistoryJournal
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Helpbut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HistoryJournal"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.Condition_RecExpHistory.ResumeLayout(False)
        Me.Condition_RecExpHistory.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' The control fields stay Nothing until InitializeComponent assigns them, so no code may use
    ''' them before the constructor has finished.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' DialogResult is set to Cancel in InitializeComponent, so clicking this button closes a form
    ''' shown with ShowDialog and returns Cancel without any click handler.
    ''' </summary>
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents WebBrowser2 As System.Windows.Forms.WebBrowser
    Friend WithEvents SaveBut As System.Windows.Forms.Button
    Friend WithEvents ButPrint As System.Windows.Forms.Button
    Friend WithEvents Helpbut As System.Windows.Forms.Button
    Friend WithEvents ValueTitle As System.Windows.Forms.Label
    Friend WithEvents Condition_RecExpHistory As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Like CombName, this is a DropDownList, so the user can only pick listed entries and cannot
    ''' type free text; it is loaded with one item from the resources.
    ''' </summary>
    Friend WithEvents CombItems As System.Windows.Forms.ComboBox
    Friend WithEvents CombItemsTitle As System.Windows.Forms.Label
    ''' <summary>
    ''' DTStart and DTEnd use the Custom format, with their format string taken from the resources;
    ''' they sit in row 0, columns 4 and 6, with PiorDash between them.
    ''' </summary>
    Friend WithEvents DTStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents PiorDash As System.Windows.Forms.Label
    Friend WithEvents DTEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents PiorTitle As System.Windows.Forms.Label
    Friend WithEvents CombNameTitle As System.Windows.Forms.Label
    Friend WithEvents CombName As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' InitializeComponent sets Tag to the string "0".
    ''' </summary>
    Friend WithEvents TxtValue As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButSearch As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' All settings for this dialog come from the resources through ApplyResources.
    ''' </summary>
    Friend WithEvents ExportFile1 As System.Windows.Forms.SaveFileDialog

    ''' <summary>
    ''' Each DataView field is released here, so any view added above needs a matching Dispose call.
    ''' </summary>
    Private Sub HistoryJournal_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Disposed

        'Clear the dataViews

        TheDataView_MG.Dispose()
        ' Disposing a view leaves its DataTable in TheDataSet in place, so the order of these
        ' calls does not matter.
        TheDataView_MGComp.Dispose()
        TheDataView_T.Dispose()
        theDataview_P.Dispose()
        TheDataView_NP.Dispose()
        TheDataView_A.Dispose()
        TheDataView_H.Dispose()
        TheDataView_R.Dispose()
        TheDataView_Rec.Dispose()
        TheDataView_RecD.Dispose()
        TheDataView_PP.Dispose()
        theDataview_HR.Dispose()
        ' This view is a separate object over the same table "A" as TheDataView_A, so it needs its
        ' own Dispose call.
        TheDataView_Acc.Dispose()
        TheDataView_Tax.Dispose()
        TheDataView_Tran.Dispose()
        TheDataView_RecP.Dispose()

    End Sub
End Class

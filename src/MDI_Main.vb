' Main MDI window for the application, split across partial files. The WithEvents fields hold its
' menu items, toolbar buttons, tree view, timer and status label, and any method of the class can
' handle their events through a Handles clause. The private fields create one instance of each
' content control when the form object is built. Dispose releases the designer's component
' container and then the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MDI_Main
    Inherits System.Windows.Forms.Form

    '為 Windows Form 設計工具所需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents EditMenu_ReceiveItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditMenu_Payment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditMenu_Target As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TreeView3 As System.Windows.Forms.TreeView
    Friend WithEvents ReportMenu_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportMenu_20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportMenu_30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportMenu_50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportMenu_60 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportMenu_70 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportMenu_80 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalyzeMenu_ReceivePay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditMenu_SearchEvent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindEventFormBigButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpMenu_Activation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu_CheckUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can touch this form's
    ''' controls directly.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents LogoutBigButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FileMenu_Logout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsMenu_Login As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu_RentalMateTransfer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents AutoBigButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewMenu_AutoInvoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportMenu_40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaymentBigButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ViewMenu_PaymentList As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' VB runs these field initializers before the constructor body, so each control instance
    ''' already exists by the time InitializeComponent runs.
    ''' </summary>
    Private DataGridControl1 As New DataGridControl
    Private DataGridControlAutoInvoiec1 As New DataGridControlAutoInvoice
    Private House_Detail1 As New House_Detail
    Private House_Equipment1 As New House_Equipment
    Private House_Photos1 As New House_Photos
    Private Ten_Detail1 As New Ten_Detail
    Private Calender1 As New Calender
    Private Calender_Day1 As New Calender_Day
    Private Receivable1 As New ReceivAble
    Private RentalSituation1 As New RentalSituation
    Private Analyze1 As New Analyze

    ''' <summary>
    ''' The designer layout must be built here, before any handler touches the WithEvents fields,
    ''' which are Nothing until InitializeComponent assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed even if disposing the
        ' container throws.
        Try
            ' The container is only disposed on an explicit Dispose (disposing is True). It is
            ' Nothing when no component was ever added to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

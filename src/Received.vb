Imports System.Data.OleDb
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Received
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures MyBase.Dispose runs even if disposing the component container
        ' throws, so the form's handle and controls are still released.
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

    Friend WithEvents ButEMail As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RBexdluding As System.Windows.Forms.RadioButton
    Friend WithEvents RBindluding As System.Windows.Forms.RadioButton
    Friend WithEvents ExportFile1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Pupose As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Amount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents discount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Total As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tax_Name As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Tax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Note As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RD_Discount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Perior_From As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Perior_To As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Metter As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MetterUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MetterLast As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PP_Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Discount1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Discount2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButTemplate As System.Windows.Forms.Button

    'From invoice form
    Public UpdateId As String = ""
    ''' <summary>
    ''' Both P and H are one-element String arrays with upper bound 0, so only index 0 exists. A
    ''' caller must ReDim them before storing more than one value.
    ''' </summary>
    Public P(0), H(0) As String
    Public ReceivedAmount As Decimal = 0
    Public ExpendAmount As Decimal = 0 'from Expend_B

    'From invoiceTemplate form
    Public InfoInhiry As String = ""
    Public TemplateSaveYN As Boolean = False
    Public TemplateId As String = ""
    Public TemplateRepeatTime As Integer = 1
    Public TemplateRepeatUnit As Integer = 0
    Public ThisInvoiceDate As String = ""
    Public NeedCreateInvoice As Byte = 2

    'Shared data for both received and expene
    Private HR_Id As String = ""
    Private NextPaymentStartDate As String = ""
    Private NextPaymentStartDateNew As String = ""
    ''' <summary>
    ''' Both dates start as Date.MinValue until assigned, so a comparison made before loading treats
    ''' any real date as later.
    ''' </summary>
    Private SkeepingCheckLastPaymentDate As Date
    Private SkeepingCheckStartDate As Date
    Private TheAgreementEndDate As String = ""
    ''' <summary>
    ''' This view and the ones below are built by field initializers, which run before
    ''' InitializeComponent in New, so TheDataSet must already hold the HR, Rec, ITemplate and
    ''' ITemplateD tables when the form is created. Each view reads its table directly, so rows
    ''' added or removed later show through without rebuilding it.
    ''' </summary>
    Dim theDataview_HR As New DataView(TheDataSet.Tables("HR"))
    Private theDataview_Rec As New DataView(TheDataSet.Tables("Rec")) 'For lest part of the form, inclus(account balalce, date, fome account
    ''' <summary>
    ''' A value of -1 means no row of theDataview_Rec is selected. Guard any indexing into the view
    ''' against it.
    ''' </summary>
    Dim theRowIndex_Rec As Integer = -1
    Private theDataview_InvoictTemplate As New DataView(TheDataSet.Tables("ITemplate"))
    Private theDataview_InvoiceTemplateD As New DataView(TheDataSet.Tables("ITemplateD"))

    'Two ways of calculating utility "previous month charge" and "this month fees"
    '1. Difference between "(last month remainder)" and "(today ramainder)" 'TrulyElectr - NewElectorUnit
    Private TrulyElectr, NewElectorUnit, TrulyGas, NewGasUnit As Decimal
    Private TrulyWater, NewWaterUnit, TrulyOther, NewOtherUnit As Decimal
    '2. Get sum of daily usage, plus form the first use has been counted, then minus the last remainder (Formular been used, but first version) 'Po +P1 - Pn - Po

    Public PrintSitut As String = ""

    'part of print program
    Private WithEvents mDoc As New System.Drawing.Printing.PrintDocument
    ' Where mdoc_PrintPage stopped: the next charge row, totals line, payment row and note character.
    Private intkeepindex, intkeepindex2, intkeepindex3, intkeepstart As Integer

    ''' <summary>
    ''' PageNumber is a field, so it keeps its value across PrintPage events and across separate
    ''' print runs of mDoc. Reset it before each new print run.
    ''' </summary>
    Dim PageNumber As Integer = 0

    ''' <summary>
    ''' Controls exist only after InitializeComponent, so code that touches them belongs after this
    ''' call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class

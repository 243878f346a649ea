' Refreshes named DataTables in the shared TheDataSet from several OleDb databases, with one
' loader per table. Each loader empties its DataTable, fills it through a throwaway
' OleDbDataAdapter running a SELECT (usually with an ORDER BY), shows a critical message box
' tagged with the table on failure, and disposes the adapter in Finally. The connection string
' decides the source: strConn, strConnA, strConnP, strConnC or strConnI. Getsystem also stores
' AmountDime in DecimalsInt. SettingSystem reads the rows Getsystem loaded into "S", so Getsystem
' must run first for it to see anything.
Option Explicit On
Module ModuleDB
    ''' <summary>
    ''' Holds the AmountDime value of the first "S" row, copied in by Getsystem; it stays 0 until
    ''' that load succeeds.
    ''' </summary>
    Public DecimalsInt As Integer = 0
#Region "設定"
#Region "DoSet 設定系統設定"
    ''' <summary>
    ''' Builds MaskDateformatStr from the Dateformat of the first "S" row and returns that row's
    ''' AutoLogin flag.
    ''' </summary>
    Public Function SettingSystem() As Boolean
        ' With no rows loaded, nothing is assigned, so the function returns Boolean's default
        ' False and MaskDateformatStr keeps its previous value.
        If TheDataSet.Tables("S").Rows.Count > 0 Then
            ' Each y, M and d in the format becomes 0, while separators are kept; for example
            ' "yyyy/MM/dd" turns into "0000/00/00" over these three Replace calls.
            MaskDateformatStr = TheDataSet.Tables("S").Rows(0).Item("Dateformat").Replace("y", "0")
            MaskDateformatStr = MaskDateformatStr.Replace("M", "0")
            MaskDateformatStr = MaskDateformatStr.Replace("d", "0")
            ' AutoLogin comes back as an Object from the row and is converted to Boolean on
            ' return.
            Return TheDataSet.Tables("S").Rows(0).Item("AutoLogin")
        End If
    End Function

#End Region
#Region "Get 載入相關資料"
    ''' <summary>
    ''' Every Get loader below follows the same steps: clear the DataTable, run a SELECT with a new
    ''' adapter, report any exception, dispose the adapter. The DataTable must already exist in
    ''' TheDataSet, because the Clear line runs before the Try.
    ''' </summary>
    Public Sub GetAccount()
        ' Fill adds rows to whatever the table already holds, so clearing first makes each call a
        ' full reload instead of piling up repeated rows.
        TheDataSet.Tables("A").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from A order by Acc_Sort,Acc_Name", strConn)
            myDataAdapter.Fill(TheDataSet, "A")
        Catch ex As Exception
            ' The tag after String31 names the loader and table that failed; the exception text
            ' follows on a new line. The caller is not told of the failure and carries on with an
            ' empty or partly filled table.
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_A" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            ' Finally runs on both the success path and the error path, so each call releases its
            ' adapter.
            myDataAdapter.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the single settings table "S" and, after filling, pulls DecimalsInt from its first
    ''' row.
    ''' </summary>
    Public Sub Getsystem()
        TheDataSet.Tables("S").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from S", strConn)
            myDataAdapter.Fill(TheDataSet, "S")
            ' If "S" comes back empty, Rows(0) throws inside the Try and the error box appears
            ' tagged MM_S. The rows already filled stay, but DecimalsInt keeps its old value.
            DecimalsInt = TheDataSet.Tables("S").Rows(0).Item("AmountDime")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_S" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub GetHouse()
        TheDataSet.Tables("H").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from H order by House_Order,House_Id DESC", strConn)
            myDataAdapter.Fill(TheDataSet, "H")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MDB_H" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub GetRoom()
        TheDataSet.Tables("R").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from R order by Room_Order,Room_Id DESC", strConn)
            myDataAdapter.Fill(TheDataSet, "R")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MDB_R" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub GetRental()
        TheDataSet.Tables("HR").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from HR order by HR_Order,HR_Date DESC,HR_Id DESC", strConnA)
            myDataAdapter.Fill(TheDataSet, "HR")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MDB_HR" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub GetTenant()
        TheDataSet.Tables("T").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from T order by Ten_Company", strConn)
            myDataAdapter.Fill(TheDataSet, "T")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MDB_T" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub GetEquip()
        TheDataSet.Tables("HE").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from HE order by Equ_Order,Equ_Id DESC", strConn)
            myDataAdapter.Fill(TheDataSet, "HE")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_HE" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub GetPhoto()
        TheDataSet.Tables("HEP").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from HEP order by HouPic_Id DESC", strConn)
            myDataAdapter.Fill(TheDataSet, "HEP")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_HEP" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub GetPurpose()
        TheDataSet.Tables("PP").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from PP order by PP_Sort, PP_Id DESC", strConn)
            myDataAdapter.Fill(TheDataSet, "PP")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_PP" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' This is the only loader that tolerates a missing DataTable. Contains guards the Clear, and
    ''' on a first call Fill creates "NP" itself.
    ''' </summary>
    Public Sub GetNewPiror()
        If TheDataSet.Tables.Contains("NP") Then TheDataSet.Tables("NP").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from NewPiror order by PirorId", strConnP)
            myDataAdapter.Fill(TheDataSet, "NP")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_NP" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub GetPaymentType()
        TheDataSet.Tables("HW").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from HW order by How_Sort,How_Id DESC", strConn)
            myDataAdapter.Fill(TheDataSet, "HW")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_HW" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub GetReceive()
        TheDataSet.Tables("Rec").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from Rec order by Rec_Date DESC,Rec_Id DESC", strConnA)
            myDataAdapter.Fill(TheDataSet, "Rec")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_Rec" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub GetReceiveDetail()
        TheDataSet.Tables("RecD").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from RecD order by RD_Id", strConnA)
            myDataAdapter.Fill(TheDataSet, "RecD")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_RecD" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub getReceivePayment()
        TheDataSet.Tables("RecP").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from RecP order by RP_Id", strConnA)
            myDataAdapter.Fill(TheDataSet, "RecP")

        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_RecP" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub GetPeople()
        TheDataSet.Tables("P").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from P order by Peop_Sort,Peop_Id DESC", strConn)
            myDataAdapter.Fill(TheDataSet, "P")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_P " + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub GetCalendarEven()
        TheDataSet.Tables("CE").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from Even order by CE_Important", strConnC)
            myDataAdapter.Fill(TheDataSet, "CE")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_CE " + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try

    End Sub
    Public Sub getReceiveRepit()
        TheDataSet.Tables("RecA").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from RecA order by RA_Id", strConnA)
            myDataAdapter.Fill(TheDataSet, "RecA")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_RecA" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub getReceiveRepitDetail()
        TheDataSet.Tables("RecAD").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from RecAD order by RA_Id,RD_Id", strConnA)
            myDataAdapter.Fill(TheDataSet, "RecAD")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_RecAD" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub getTransfer()
        TheDataSet.Tables("Tran").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from Tran order by Tran_Date DESC,Tran_Id", strConnA)
            myDataAdapter.Fill(TheDataSet, "Tran")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_Tran" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub

#Region "House Ispection"
    ''' <summary>
    ''' Every inspection loader in this region reads from the strConnI database. This one lists the
    ''' most recent CheckDay first.
    ''' </summary>
    Public Sub getHouseIspection()
        TheDataSet.Tables("HI").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT Query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from HI order by CheckDay DESC", strConnI)
            myDataAdapter.Fill(TheDataSet, "HI")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_HI" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub getHouseIspection_Picture()
        TheDataSet.Tables("HIP").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT Query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from HIP", strConnI)
            myDataAdapter.Fill(TheDataSet, "HIP")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_HIP" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub getHouseIspection_Area()
        TheDataSet.Tables("HIA").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT Query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from HIA order by Area_Order", strConnI)
            myDataAdapter.Fill(TheDataSet, "HIA")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_HIA" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub getHouseIspection_Item()
        TheDataSet.Tables("HIAI").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT Query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from HIAI order by Item_Order", strConnI)
            myDataAdapter.Fill(TheDataSet, "HIAI")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_HIAI" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Loads the Tax table from strConn as is, with no sort order.
    ''' </summary>
    Public Sub getTax()
        TheDataSet.Tables("Tax").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from Tax", strConn)
            myDataAdapter.Fill(TheDataSet, "Tax")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_Tax" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub getTaxDate()
        TheDataSet.Tables("TaxDate").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from TaxDate", strConn)
            myDataAdapter.Fill(TheDataSet, "TaxDate")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_TaxDate" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub getManager()
        TheDataSet.Tables("MG").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from MG", strConn)
            myDataAdapter.Fill(TheDataSet, "MG")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_MG" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub getTemplateStructure()
        TheDataSet.Tables("TempS").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from UBTable01", strConnA)
            myDataAdapter.Fill(TheDataSet, "TempS")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_TempS" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub getMGCompanyName()
        TheDataSet.Tables("MGComp").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from UBTable02", strConn)
            myDataAdapter.Fill(TheDataSet, "MGComp")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_MGComp" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub getInvoiceTemplate()
        TheDataSet.Tables("ITemplate").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from UBTable02", strConnA)
            myDataAdapter.Fill(TheDataSet, "ITemplate")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_ITemplate" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
    Public Sub getInvoiceTemplateDetail()
        TheDataSet.Tables("ITemplateD").Rows.Clear()
        Dim myDataAdapter As OleDb.OleDbDataAdapter
        myDataAdapter = Nothing
        Try
            'The SELECT query 
            myDataAdapter = New OleDb.OleDbDataAdapter("select * from UBTable03", strConnA)
            myDataAdapter.Fill(TheDataSet, "ITemplateD")
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 + "MM_ITemplateD" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            myDataAdapter.Dispose()
        End Try
    End Sub
#End Region
#End Region
End Module

''' <summary>
''' Shared helpers for a property-rental program that read and write the global TheDataSet tables
''' and OleDb connections. They cover ID generation, date conversion between the configured display
''' format and the stored yyyy/MM/dd form, tax, discount and rounding arithmetic, lookups of names
''' by id, and file backups. Most lookups build a DataView over a named table, then either filter it
''' with RowFilter or sort it and use Find. Settings come from row 0 of table "S", so that table
''' must hold a row before any method reading it runs. Stored dates are yyyy/MM/dd strings and are
''' often compared as text, which orders them correctly only because of that fixed zero-padded
''' layout.
''' </summary>
Module ModuleFunction
    ''' <summary>
    ''' Returns the next unused ID after AllStr. The trailing run of digits is split off,
    ''' incremented and left-padded with zeros back to its width, and each candidate is checked
    ''' against the TableName_Id column of table TableName until no row matches. For "INV0099" the
    ''' prefix is "INV" and 99 becomes 100, padded to "INV0100"; if that row exists, "INV0101" is
    ''' tried next. An input with no trailing digits, including an empty string, returns "".
    ''' </summary>
    Public Function SeprateStr(ByVal AllStr As String, ByVal TableName As String) As String
        Dim Final As String = ""
        Dim SameStr As String
        Dim NumberStr As String = ""

        SameStr = ""
        ' Scans from the last character backwards. i ends on the last non-digit, or at -1 when the
        ' whole string is digits, so Substring(0, i + 1) is the full prefix in both cases.
        Dim i As Integer = AllStr.Length - 1
        Do While i >= 0
            SameStr = AllStr.Substring(i, 1)
            If SameStr Like "[0-9]" Then
                NumberStr = SameStr + NumberStr
                i = i - 1
            Else
                Exit Do
            End If
        Loop
        Final = AllStr.Substring(0, i + 1)
        If NumberStr.Length > 0 Then

            ' CLng throws if the digit run is too long for a Long.
            Dim TheLong As Long = CLng(NumberStr)
            Dim DV0a As New DataView(TheDataSet.Tables.Item(TableName))
            Do
                TheLong = TheLong + 1

                ' The pad width is recomputed from the current AllStr. Once a carry adds a digit
                ' (9999 to 10000), the wider number stays unpadded and later candidates keep the
                ' new width.
                AllStr = TheLong.ToString.PadLeft(AllStr.Length - Final.Length, "0"c)
                AllStr = Final + AllStr

                ' IDs longer than 20 characters are refused with a message. The candidate becomes
                ' "", and "" is returned when no row has an empty ID.
                If AllStr.Length > 20 Then
                    MsgBox(My.Resources.MsgBoxGeneral.String65, MsgBoxStyle.Exclamation, "ALVERO RentalGuy Message")
                    AllStr = ""
                End If

                'Make sure this ID is not existing
                DV0a.RowFilter = TableName & "_Id='" & AllStr & "'"
            Loop Until DV0a.Count = 0
            DV0a.Dispose()
        Else
            AllStr = ""
        End If
        Return AllStr
    End Function

    ''' <summary>
    ''' Converts a stored yyyy/MM/dd string into the display format held in S.Dateformat; an empty
    ''' input returns "".
    ''' </summary>
    Public Function TranslateDateFromDB(ByVal theDatestr As String) As String
        If theDatestr = "" Then
            Return ""
        Else
            Dim datestr As String = theDatestr
            Dim strs() As String = datestr.Split(CChar("/")) 'Year=Strs(0) Month=Strs(1) Day=Strs(2)
            Dim Thedates As New Date(CInt(strs(0)), CInt(strs(1)), CInt(strs(2)))
            ' When the setting is exactly yyyy/MM/dd, the slashes are escaped so they print
            ' literally, because in a .NET custom format an unescaped "/" becomes the culture's
            ' date separator. Other settings go to Format unchanged. Non-numeric parts or an
            ' impossible day make CInt or the Date constructor throw to the caller.
            Return Format(Thedates, CStr(IIf(TheDataSet.Tables.Item("S").Rows(0).Item("Dateformat").ToString = "yyyy/MM/dd", "yyyy\/MM\/dd", TheDataSet.Tables.Item("S").Rows(0).Item("Dateformat").ToString)))
        End If
    End Function

    ''' <summary>
    ''' Parses a stored yyyy/MM/dd string into a Date. An empty string gives the default Date value,
    ''' which callers can test with = Nothing.
    ''' </summary>
    Public Function TranslateDate(ByVal theDatestr As String) As Date
        If theDatestr = "" Then
            Dim theDateReturn As Date
            Return theDateReturn
        Else
            Dim datestr As String = theDatestr
            ' The string needs at least three slash-separated numeric parts. Otherwise indexing,
            ' CInt or the Date constructor throws to the caller, since there is no Try here.
            Dim strs() As String = datestr.Split(CChar("/")) 'Year=Strs(0) Month=Strs(1) Day=Strs(2)
            Dim Thedates As New Date(CInt(strs(0)), CInt(strs(1)), CInt(strs(2)))
            Return Thedates
        End If
    End Function
    ''' <summary>
    ''' Inverse of TranslateDateFromDB: takes text typed in the configured display format and
    ''' returns it as yyyy/MM/dd with literal slashes, the form that ChangeingLastPaymentDate
    ''' compares as text.
    ''' </summary>
    Public Function TranslateDateForDB(ByVal theDatestr As String) As String
        Dim theDate As String = theDatestr
        ' Separators and spaces are stripped only for the blank test, so input such as " / / "
        ' also returns "". Parsing below uses the original string. Mono's MaskedTextBox gives its
        ' prompt characters ("____/__/__") while its Mask is being set, so they go too.
        theDate = theDate.Replace("_", "")
        theDate = theDate.Replace("/", "")
        theDate = theDate.Replace(".", "")
        theDate = theDate.Replace("-", "")
        theDate = theDate.Replace(" ", "")

        If theDate = "" Then 'if date is blank string, then return blank
            Return ""
        Else
            Try
                ' The configured format decides both the separator to split on and which part is
                ' the year, month and day. For dd.MM.yyyy the text is split on "." and read as
                ' day, month, year. A format not listed here shows a message and returns today's
                ' date.
                Select Case TheDataSet.Tables.Item("S").Rows(0).Item("Dateformat")
                    Case "yyyy/MM/dd"
                        Dim strs() As String = theDatestr.Split(CChar("/")) 'Year=Strs(0) Month=Strs(1) Day=Strs(2)
                        Dim Thedates As New Date(CInt(strs(0)), CInt(strs(1)), CInt(strs(2)))
                        Return Format(Thedates, "yyyy\/MM\/dd")
                    Case "yyyy.MM.dd"
                        Dim strs() As String = theDatestr.Split(CChar(".")) 'Year=Strs(0) Month=Strs(1) Day=Strs(2)
                        Dim Thedates As New Date(CInt(strs(0)), CInt(strs(1)), CInt(strs(2)))
                        Return Format(Thedates, "yyyy\/MM\/dd")
                    Case "yyyy-MM-dd"
                        Dim strs() As String = theDatestr.Split(CChar("-")) 'Year=Strs(0) Month=Strs(1) Day=Strs(2)
                        Dim Thedates As New Date(CInt(strs(0)), CInt(strs(1)), CInt(strs(2)))
                        Return Format(Thedates, "yyyy\/MM\/dd")
                    Case "dd/MM/yyyy"
                        Dim strs() As String = theDatestr.Split(CChar("/")) 'Year=Strs(2) Month=Strs(1) Day=Strs(0)
                        Dim Thedates As New Date(CInt(strs(2)), CInt(strs(1)), CInt(strs(0)))
                        Return Format(Thedates, "yyyy\/MM\/dd")
                    Case "dd.MM.yyyy"
                        Dim strs() As String = theDatestr.Split(CChar(".")) 'Year=Strs(2) Month=Strs(1) Day=Strs(0)
                        Dim Thedates As New Date(CInt(strs(2)), CInt(strs(1)), CInt(strs(0)))
                        Return Format(Thedates, "yyyy\/MM\/dd")
                    Case "dd-MM-yyyy"
                        Dim strs() As String = theDatestr.Split(CChar("-")) 'Year=Strs(2) Month=Strs(1) Day=Strs(0)
                        Dim Thedates As New Date(CInt(strs(2)), CInt(strs(1)), CInt(strs(0)))
                        Return Format(Thedates, "yyyy\/MM\/dd")
                    Case "MM/dd/yyyy"
                        Dim strs() As String = theDatestr.Split(CChar("/")) 'Year=Strs(2) Month=Strs(0) Day=Strs(1)
                        Dim Thedates As New Date(CInt(strs(2)), CInt(strs(0)), CInt(strs(1)))
                        Return Format(Thedates, "yyyy\/MM\/dd")
                    Case "MM.dd.yyyy"
                        Dim strs() As String = theDatestr.Split(CChar(".")) 'Year=Strs(2) Month=Strs(0) Day=Strs(1)
                        Dim Thedates As New Date(CInt(strs(2)), CInt(strs(0)), CInt(strs(1)))
                        Return Format(Thedates, "yyyy\/MM\/dd")
                    Case "MM-dd-yyyy"
                        Dim strs() As String = theDatestr.Split(CChar("-")) 'Year=Strs(2) Month=Strs(0) Day=Strs(1)
                        Dim Thedates As New Date(CInt(strs(2)), CInt(strs(0)), CInt(strs(1)))
                        Return Format(Thedates, "yyyy\/MM\/dd")
                    Case Else
                        MsgBox(My.Resources.MsgBoxGeneral.String50 & "MF_TDFD_02" & vbNewLine & theDatestr, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
                        Return Format(Today(), "yyyy\/MM\/dd")
                End Select
            Catch ex As Exception
                ' A parse failure, such as a wrong separator, too few parts or month 13, is
                ' reported together with the input and falls back to today's date. Callers
                ' therefore get a stored-form date string rather than an exception from the
                ' parsing.
                MsgBox(My.Resources.MsgBoxGeneral.String50 & "MF_TDFD_03" & vbNewLine & theDatestr & vbNewLine & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ALVERO RentalGuy Message")
                Return Format(Today(), "yyyy\/MM\/dd")
            End Try
        End If
    End Function

    ''' <summary>
    ''' Reads bytes of a file opened read-only with FileShare.ReadWrite, so a file that other
    ''' handles hold open for writing can still be read. Returns Nothing for a missing or empty
    ''' file.
    ''' </summary>
    Public Function MyGetBinaryFile(ByVal lpFilename As String, Optional ByVal hFileSeek As Long = 0, Optional ByVal GetLen As Long = 0) As Byte()
        Dim fi As New System.IO.FileInfo(lpFilename)
        Dim bts() As Byte
        If Not fi.Exists Then Return Nothing
        Dim dwBytesRead As Integer
        Dim dwFileLen As Long = fi.Length
        If dwFileLen = 0 Then Return Nothing
        ' With GetLen > 0 the count is the bytes from hFileSeek to the end, capped at GetLen. A
        ' 100-byte file with hFileSeek 10 and GetLen 50 gives 90, then 50, so bytes 10 to 59 are
        ' returned. With GetLen 0 the buffer is sized to the whole file whatever hFileSeek is, and
        ' Read fills it only up to the end of the file, leaving any remainder as zeros.
        If GetLen > 0 Then
            dwFileLen = dwFileLen - hFileSeek
            If dwFileLen > GetLen Then dwFileLen = GetLen
        End If
        Dim fs As System.IO.FileStream = fi.Open(System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
        Try
            ' ReDim takes the upper bound, hence dwFileLen - 1 for an array of exactly dwFileLen
            ' bytes. The Integer conversion throws for lengths above Integer.MaxValue.
            ReDim bts(CType(dwFileLen - 1, Integer))
            fs.Seek(hFileSeek, System.IO.SeekOrigin.Begin)
            dwBytesRead = fs.Read(bts, 0, CType(dwFileLen, Integer))
        Finally
            ' Closing in Finally releases the file handle even when the seek or read throws.
            fs.Close()
            fs.Dispose()
        End Try
        Return bts
    End Function

    ''' <summary>
    ''' Returns CE_Detail of the CE row with the given CE_Id, or "" if none. The view must be sorted
    ''' on CE_Id first because DataView.Find searches the Sort key.
    ''' </summary>
    Public Function FindingEvent(ByVal EventId As String) As String
        Dim DV0 As New DataView(TheDataSet.Tables.Item("CE"))
        DV0.Sort = "CE_Id"
        Dim ZZint As Integer = DV0.Find(EventId)
        If ZZint > -1 Then Return DV0.Item(ZZint).Item("CE_Detail").ToString
        Return ""
    End Function

    ''' <summary>
    ''' Builds a filter expression that matches FieldName against the house id and against the id of
    ''' every room of that house in table R. For house "H1" with rooms "R1" and "R2" and FieldName
    ''' "X", it returns "X='H1' or X='R1' or X='R2'"; a house with no rooms gives just "X='H1'".
    ''' </summary>
    Public Function MakeingHouseRoomString(ByVal House_Id As String, ByVal FieldName As String) As String
        Dim Myrule As String = FieldName & "='" & House_Id & "'"
        Dim R2 As New DataView(TheDataSet.Tables.Item("R"))
        R2.RowFilter = " House_Id='" & House_Id & "'"
        If R2.Count > 0 Then
            For i As Integer = 0 To R2.Count - 1
                Myrule = Myrule & " or " & FieldName & "='" & R2.Item(i).Item("Room_Id").ToString & "'"
            Next
        End If
        R2.Dispose()
        Return Myrule
    End Function

    ''' <summary>
    ''' Resolves an HW row and an account through the ByRef arguments. If HW_Id matches no row in
    ''' HW, the first row by How_Sort is used instead and both HW_Id and HW_Name are overwritten.
    ''' </summary>
    Public Sub FindingDefaultAccount(ByRef HW_Id As String, ByRef HW_Name As String, ByRef Acc_Id As String, ByRef Acc_Name As String)
        Dim AV0 As New DataView(TheDataSet.Tables.Item("HW"))
        Dim DV0 As New DataView(TheDataSet.Tables.Item("A"))
        AV0.RowFilter = "How_Id='" & HW_Id & "'"
        If AV0.Count = 0 Then
            AV0.RowFilter = ""
            AV0.Sort = "How_Sort"
        End If
        If AV0.Count > 0 Then
            HW_Id = AV0.Item(0).Item("How_Id").ToString
            HW_Name = AV0.Item(0).Item("How_Name").ToString
        End If

        ' An empty Acc_Id is filled from How_DefaultAccount of the chosen HW row before the
        ' account lookup. This reads row 0 of AV0, so HW must hold at least one row.
        If Acc_Id = "" Then Acc_Id = AV0.Item(0).Item("How_DefaultAccount").ToString

        ' If no account has this Acc_Id, the first account by Acc_Sort supplies Acc_Name only.
        ' Acc_Id keeps the value passed in or taken from How_DefaultAccount, and an empty table A
        ' leaves Acc_Name as passed.
        DV0.RowFilter = "Acc_Id='" & Acc_Id & "'"
        If DV0.Count = 0 Then
            DV0.RowFilter = ""
            DV0.Sort = "Acc_Sort"
        End If
        If DV0.Count > 0 Then Acc_Name = DV0.Item(0).Item("Acc_Name").ToString

        AV0.Dispose()
        DV0.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the tax on TheAmount at the rate of TaxId in effect on TheDate. Rate rows are
    ''' scanned from the highest NoId down, and the first with Tax_Date on or before TheDate is
    ''' used. Tax_Date and TheDate are compared as strings, which orders correctly only when both
    ''' are yyyy/MM/dd.
    ''' </summary>
    Public Function countingTaxPersen(ByVal TaxId As String, ByVal TheDate As String, ByVal TheAmount As Decimal, ByVal TaxIncluded As Boolean) As Decimal
        Dim TaxPersen As Decimal = 0
        Dim DV0 As New DataView(TheDataSet.Tables.Item("TaxDate"))
        DV0.RowFilter = "Tax_Id='" & TaxId & "'"
        DV0.Sort = "NoId"
        If DV0.Count > 0 Then
            For i As Integer = DV0.Count - 1 To 0 Step -1
                If DV0.Item(i).Item("Tax_Date").ToString <= TheDate Then
                    TaxPersen = CDec(DV0.Item(i).Item("Tax_Persen"))
                    Exit For
                End If
            Next
        End If
        DV0.Dispose()
        ' Tax_Persen is a fraction, not a percent. Included: the tax is the part of the gross
        ' above the net, so 110 at 0.1 gives 110 - 110/1.1 = 10. Excluded: 100 at 0.1 gives 10.
        ' With no matching rate, the rate stays 0 and both branches return 0.
        If TaxIncluded = True Then
            Return Rounding45(TheAmount - (TheAmount / (TaxPersen + 1)))
        Else
            Return Rounding45(TheAmount * TaxPersen)
        End If
    End Function

    ''' <summary>
    ''' Returns Peop_Name of the P row with this Peop_Id, or "" if none.
    ''' </summary>
    Public Function FindLandlordName(ByVal PeopId As String) As String
        Dim DV As New DataView(TheDataSet.Tables.Item("P"))
        DV.RowFilter = "Peop_Id='" & PeopId & "'"
        If DV.Count > 0 Then
            Return DV.Item(0).Item("Peop_Name").ToString
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Copies the eight data files in the startup folder, renamed mta1.mta to mta8.mta, in two
    ''' stages. The first copy goes into a fixed folder under the startup path whose suffix is a
    ''' timestamp stored once in the current user's registry, so runs keep overwriting that same
    ''' folder. The second, dated copy is made only when the settings in S say a backup is due.
    ''' Afterwards, dated copies beyond KeepBackUp are deleted, oldest first.
    ''' </summary>
    Public Sub AutoBackup()
        Dim ShellStr As Object
        ' WScript.Shell is created late bound. RegRead throws when the value does not exist yet,
        ' and the empty Catch turns that into "", so a new timestamp is generated and written.
        ShellStr = CreateObject("WScript.Shell")
        Dim BackupDateFolderStr As String
        Dim DateTimeStr As String = ""
        Try
            DateTimeStr = ShellStr.regread("HKEY_CURRENT_USER\Software\ALVERO\SetupDD")
        Catch ex As Exception
        End Try
        If DateTimeStr = "" Then
            DateTimeStr = Format(Now, "yyyyMMddHHmmss")
            ShellStr.RegWrite("HKEY_CURRENT_USER\Software\ALVERO\SetupDD", DateTimeStr)
        End If
        BackupDateFolderStr = Application.StartupPath & "\" & "RGBackUp" & DateTimeStr

        Try
            If System.IO.Directory.Exists(BackupDateFolderStr) = False Then
                System.IO.Directory.CreateDirectory(BackupDateFolderStr)
            End If
            ' Overwrite is True because this folder is reused. If any copy fails, the whole folder
            ' is deleted and the method stops before the dated backup.
            System.IO.File.Copy(Application.StartupPath & "\" & "RentalGuyA.mta", BackupDateFolderStr & "\" & "mta1.mta", True)
            System.IO.File.Copy(Application.StartupPath & "\" & "RentalGuyC.mta", BackupDateFolderStr & "\" & "mta2.mta", True)
            System.IO.File.Copy(Application.StartupPath & "\" & "RentalGuyD.mta", BackupDateFolderStr & "\" & "mta3.mta", True)
            System.IO.File.Copy(Application.StartupPath & "\" & "RentalGuyI.mta", BackupDateFolderStr & "\" & "mta4.mta", True)
            System.IO.File.Copy(Application.StartupPath & "\" & "RentalGuyUB.mta", BackupDateFolderStr & "\" & "mta5.mta", True)
            System.IO.File.Copy(Application.StartupPath & "\" & "RA.mta", BackupDateFolderStr & "\" & "mta6.mta", True)
            System.IO.File.Copy(Application.StartupPath & "\" & "RentalGuyP.mta", BackupDateFolderStr & "\" & "mta7.mta", True)
            System.IO.File.Copy(Application.StartupPath & "\" & "AN.mta", BackupDateFolderStr & "\" & "mta8.mta", True)
        Catch ex As Exception
            If System.IO.Directory.Exists(BackupDateFolderStr) Then System.IO.Directory.Delete(BackupDateFolderStr, True)
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "BK_BC" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Exit Sub
        End Try

        Dim BKok As Boolean = False
        ' AutoBackupEveryTime makes a dated backup due on every call. Otherwise AutoBackupDay
        ' makes it due when no last-backup day can be read, or when at least BackupDays days have
        ' passed since it.
        If CBool(TheDataSet.Tables.Item("S").Rows(0).Item("AutoBackupEveryTime")) = True Then
            BKok = True
        ElseIf CBool(TheDataSet.Tables.Item("S").Rows(0).Item("AutoBackupDay")) = True Then
            Dim LastBKdate As Date = Nothing
            If System.IO.File.Exists(Application.StartupPath & "\" & "LastBK.mta") Then
                Try
                    ' LastBK.mta holds the last backup day in display format. If its content
                    ' cannot be parsed, TranslateDateForDB shows its message and returns today
                    ' instead of throwing, so the day difference is 0 and no dated backup follows
                    ' unless BackupDays is 0 or less.
                    LastBKdate = CDate(TranslateDateForDB(System.IO.File.ReadAllText(Application.StartupPath & "\" & "LastBK.mta")))
                Catch ex As Exception
                    LastBKdate = Nothing
                End Try
            End If
            ' Nothing here is the default Date, left when the file is missing or CDate fails.
            If LastBKdate = Nothing Then
                BKok = True
            ElseIf DateDiff(Microsoft.VisualBasic.DateInterval.Day, LastBKdate, Today()) >= CInt(TheDataSet.Tables.Item("S").Rows(0).Item("BackupDays")) Then
                BKok = True
            End If
        End If

        If BKok = True Then
            ' BackupPath stores the last dated backup folder itself (written below), so its parent
            ' is the folder holding all dated backups. When no path is set or that parent is gone,
            ' the startup folder is used.
            Dim TargetBackupFolder As New System.IO.DirectoryInfo(Application.StartupPath)
            If TheDataSet.Tables.Item("S").Rows(0).Item("BackupPath").ToString <> "" Then
                TargetBackupFolder = New System.IO.DirectoryInfo(TheDataSet.Tables.Item("S").Rows(0).Item("BackupPath").ToString)
                If TargetBackupFolder.Parent.Exists Then
                    TargetBackupFolder = TargetBackupFolder.Parent
                Else
                    TargetBackupFolder = New System.IO.DirectoryInfo(Application.StartupPath)
                End If
            End If

            Dim ix As Integer = 0
            Dim BackupDateFolderString As String
            ' Picks a folder name that does not exist yet: RGBackUp plus the current
            ' yyyyMMddHHmmss time, then with 1, 2 and so on appended when that name is taken. The
            ' time is read again on each pass, so a new second also yields a fresh name.
            Do
                If ix = 0 Then
                    BackupDateFolderString = TargetBackupFolder.FullName & "\" & "RGBackUp" & Format(Now(), "yyyyMMddHHmmss")
                Else
                    BackupDateFolderString = TargetBackupFolder.FullName & "\" & "RGBackUp" & Format(Now(), "yyyyMMddHHmmss") & ix
                End If
                ix = ix + 1
            Loop Until System.IO.Directory.Exists(BackupDateFolderString) = False

            Try
                System.IO.Directory.CreateDirectory(BackupDateFolderString)
                ' These copies do not overwrite, and they target the folder just created. On any
                ' failure the partial folder is removed, and the method returns before the day or
                ' the path is recorded.
                System.IO.File.Copy(Application.StartupPath & "\" & "RentalGuyA.mta", BackupDateFolderString & "\" & "mta1.mta")
                System.IO.File.Copy(Application.StartupPath & "\" & "RentalGuyC.mta", BackupDateFolderString & "\" & "mta2.mta")
                System.IO.File.Copy(Application.StartupPath & "\" & "RentalGuyD.mta", BackupDateFolderString & "\" & "mta3.mta")
                System.IO.File.Copy(Application.StartupPath & "\" & "RentalGuyI.mta", BackupDateFolderString & "\" & "mta4.mta")
                System.IO.File.Copy(Application.StartupPath & "\" & "RentalGuyUB.mta", BackupDateFolderString & "\" & "mta5.mta")
                System.IO.File.Copy(Application.StartupPath & "\" & "RA.mta", BackupDateFolderString & "\" & "mta6.mta")
                System.IO.File.Copy(Application.StartupPath & "\" & "RentalGuyP.mta", BackupDateFolderString & "\" & "mta7.mta")
                System.IO.File.Copy(Application.StartupPath & "\" & "AN.mta", BackupDateFolderString & "\" & "mta8.mta")
            Catch ex As Exception
                If System.IO.Directory.Exists(BackupDateFolderString) Then System.IO.Directory.Delete(BackupDateFolderString, True)
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "BK_BC" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
                Exit Sub
            End Try
            ' The day is written through TranslateDateFromDB, so it is in the display format that
            ' TranslateDateForDB expects when the file is read back.
            System.IO.File.WriteAllText(Application.StartupPath & "\" & "LastBK.mta", TranslateDateFromDB(Format(Today(), "yyyy\/MM\/dd")))

            'Updating Backup Path in DB
            Dim SqlCmd0 As New OleDb.OleDbCommand("	UPDATE [S]	SET [BackupPath] = @BackupPath", strConn)
            ' The new folder becomes BackupPath in every row of S, which is why the next run uses
            ' its parent as the target. Getsystem runs in Finally whether or not the update
            ' succeeded.
            SqlCmd0.Parameters.Add(New OleDb.OleDbParameter("@BackupPath", BackupDateFolderString))
            Try
                strConn.Open()
                SqlCmd0.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "BK_BC" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                SqlCmd0.Dispose()
                strConn.Close()
                Getsystem()
            End Try

            ' Names sort by their timestamp, so scanning from the end visits the newest first. The
            ' scan counts only RGBackUp folders and stops at the first one that makes the count
            ' exceed KeepBackUp. With KeepBackUp 3 and folders A to E, it counts E, D and C, then
            ' stops at B. When the target is the startup folder, the fixed registry-stamped folder
            ' is counted too.
            Dim theStr() As String = System.IO.Directory.GetDirectories(TargetBackupFolder.FullName)
            System.Array.Sort(theStr)
            Dim AlreadycopyCount As Integer = 0
            Dim i As Integer
            For i = theStr.Length - 1 To 0 Step -1
                ' Each entry is cut to its bare folder name so the prefix test sees the name only.
                theStr(i) = theStr(i).Replace(TargetBackupFolder.FullName & IO.Path.DirectorySeparatorChar, "")
                If theStr(i).Length >= 8 AndAlso theStr(i).Substring(0, 8) = "RGBackUp" Then
                    AlreadycopyCount = AlreadycopyCount + 1
                    If AlreadycopyCount > CInt(TheDataSet.Tables.Item("S").Rows(0).Item("KeepBackUp")) Then
                        Exit For
                    End If
                End If
            Next

            ' If the scan never exceeded KeepBackUp, the loop ran out with i at -1 and nothing is
            ' deleted. Otherwise every RGBackUp folder from index 0 up to and including i is
            ' removed; in the example, A and B.
            If AlreadycopyCount > CInt(TheDataSet.Tables.Item("S").Rows(0).Item("KeepBackUp")) Then
                For j As Integer = 0 To i
                    theStr(j) = theStr(j).Replace(TargetBackupFolder.FullName & IO.Path.DirectorySeparatorChar, "")
                    If theStr(j).Length >= 8 AndAlso theStr(j).Substring(0, 8) = "RGBackUp" Then
                        System.IO.Directory.Delete(TargetBackupFolder.FullName & "\" & theStr(j), True)
                    End If
                Next
            End If

        End If 'Bkok =true
    End Sub

    ''' <summary>
    ''' Returns True only for ASCII digits 0-9 and letters A-Z and a-z. Anything else, including
    ''' accented letters and punctuation, gives False.
    ''' </summary>
    Public Function CheckNumberAndChar(ByVal TheChar As Char) As Boolean
        Dim DecimalCharCode As Integer = Asc(TheChar)
        If (DecimalCharCode >= 48 AndAlso DecimalCharCode <= 57) OrElse (DecimalCharCode >= 65 AndAlso DecimalCharCode <= 90) OrElse (DecimalCharCode >= 97 AndAlso DecimalCharCode <= 122) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fills House_Inspection.HA_Table_Name with an inspection grid for a house: one row per area,
    ''' the area name in column 0, and one item per further column. Columns are added only as
    ''' needed, so the width is one more than the largest item count.
    ''' </summary>
    Public Sub FoundingHouseArea(ByVal HouseId As String)
        House_Inspection.HA_Table_Name.Rows.Clear()
        House_Inspection.HA_Table_Name.Columns.Clear()
        House_Inspection.HA_Table_Name.Columns.Add() 'form cells[0,0]
        Dim HI0 As New DataView(TheDataSet.Tables.Item("HI"))
        HI0.RowFilter = "House_Id='" & HouseId & "'"
        ' Descending Checkday makes row 0 the newest inspection, whose areas and items are copied
        ' as the template.
        HI0.Sort = "Checkday DESC"
        If HI0.Count > 0 Then
            Dim HIA0 As New DataView(TheDataSet.Tables.Item("HIA"))
            HIA0.RowFilter = "HI_Id='" & HI0.Item(0).Item("HI_Id").ToString & "'"
            HIA0.Sort = "Area_Order"
            Dim HIAI0 As New DataView(TheDataSet.Tables.Item("HIAI"))
            HIAI0.Sort = "Item_Order"
            If HIA0.Count > 0 Then
                For i As Integer = 0 To (HIA0.Count - 1)
                    House_Inspection.HA_Table_Name.Rows.Add()
                    House_Inspection.HA_Table_Name.Rows.Item(i).Item(0) = HIA0.Item(i).Item("Area_Name").ToString
                    HIAI0.RowFilter = "Area_Id='" & HIA0.Item(i).Item("Area_Id").ToString & "'"
                    If HIAI0.Count > 0 Then
                        For j As Integer = 0 To (HIAI0.Count - 1)
                            If (j + 1) >= House_Inspection.HA_Table_Name.Columns.Count Then House_Inspection.HA_Table_Name.Columns.Add()
                            ' Each item cell is a semicolon-separated record: the name, then fixed
                            ' default fields. Semicolons inside a name become a null character so
                            ' the name stays one field when the cell is split on ";".
                            House_Inspection.HA_Table_Name.Rows.Item(i).Item(j + 1) = HIAI0.Item(j).Item("Item_Name").ToString.Replace(";", vbNullChar) & ";" & "false;;false;false;false;false"
                        Next
                    End If
                Next
            End If
            HIA0.Dispose()
            HIAI0.Dispose()
        Else
            ' With no earlier inspection, a default three-column grid is built: each room of the
            ' house in Room_Order, then four fixed rows from resources, every row carrying the
            ' same two default items.
            House_Inspection.HA_Table_Name.Columns.Add()
            House_Inspection.HA_Table_Name.Columns.Add()
            Dim R0 As New DataView(TheDataSet.Tables.Item("R"))
            R0.RowFilter = "House_Id='" & HouseId & "'"
            R0.Sort = "Room_Order"
            If R0.Count > 0 Then
                For i As Integer = 0 To (R0.Count - 1)
                    House_Inspection.HA_Table_Name.Rows.Add()
                    House_Inspection.HA_Table_Name.Rows.Item(i).Item(0) = R0.Item(i).Item("Room_Name").ToString
                    House_Inspection.HA_Table_Name.Rows.Item(i).Item(1) = My.Resources.FormTitle.String39 & ";" & "false;;false;false;false;false"
                    House_Inspection.HA_Table_Name.Rows.Item(i).Item(2) = My.Resources.FormTitle.String40 & ";" & "false;;false;false;false;false"
                Next
            End If
            R0.Dispose()

            House_Inspection.HA_Table_Name.Rows.Add()
            House_Inspection.HA_Table_Name.Rows.Item(House_Inspection.HA_Table_Name.Rows.Count - 1).Item(0) = My.Resources.FormTitle.String35
            House_Inspection.HA_Table_Name.Rows.Item(House_Inspection.HA_Table_Name.Rows.Count - 1).Item(1) = My.Resources.FormTitle.String39 & ";" & "false;;false;false;false;false"
            House_Inspection.HA_Table_Name.Rows.Item(House_Inspection.HA_Table_Name.Rows.Count - 1).Item(2) = My.Resources.FormTitle.String40 & ";" & "false;;false;false;false;false"

            House_Inspection.HA_Table_Name.Rows.Add()
            House_Inspection.HA_Table_Name.Rows.Item(House_Inspection.HA_Table_Name.Rows.Count - 1).Item(0) = My.Resources.FormTitle.String36
            House_Inspection.HA_Table_Name.Rows.Item(House_Inspection.HA_Table_Name.Rows.Count - 1).Item(1) = My.Resources.FormTitle.String39 & ";" & "false;;false;false;false;false"
            House_Inspection.HA_Table_Name.Rows.Item(House_Inspection.HA_Table_Name.Rows.Count - 1).Item(2) = My.Resources.FormTitle.String40 & ";" & "false;;false;false;false;false"

            House_Inspection.HA_Table_Name.Rows.Add()
            House_Inspection.HA_Table_Name.Rows.Item(House_Inspection.HA_Table_Name.Rows.Count - 1).Item(0) = My.Resources.FormTitle.String37
            House_Inspection.HA_Table_Name.Rows.Item(House_Inspection.HA_Table_Name.Rows.Count - 1).Item(1) = My.Resources.FormTitle.String39 & ";" & "false;;false;false;false;false"
            House_Inspection.HA_Table_Name.Rows.Item(House_Inspection.HA_Table_Name.Rows.Count - 1).Item(2) = My.Resources.FormTitle.String40 & ";" & "false;;false;false;false;false"

            House_Inspection.HA_Table_Name.Rows.Add()
            House_Inspection.HA_Table_Name.Rows.Item(House_Inspection.HA_Table_Name.Rows.Count - 1).Item(0) = My.Resources.FormTitle.String38
            House_Inspection.HA_Table_Name.Rows.Item(House_Inspection.HA_Table_Name.Rows.Count - 1).Item(1) = My.Resources.FormTitle.String39 & ";" & "false;;false;false;false;false"
            House_Inspection.HA_Table_Name.Rows.Item(House_Inspection.HA_Table_Name.Rows.Count - 1).Item(2) = My.Resources.FormTitle.String40 & ";" & "false;;false;false;false;false"

        End If
        HI0.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the summed rent of the open rentals (HR_CloseYn False) of house TheId, then " / "
    ''' and the unit text from UnitSimpleStr2. While every rental shares the first rental's unit,
    ''' amounts are simply added in that unit. At the first rental with another unit, the running
    ''' total and each later amount are converted to a daily figure using 7, 30, 365 or 180, and the
    ''' unit becomes 0. A monthly 3000 followed by a weekly 700 gives 3000/30 + 700/7 = 200 with
    ''' unit 0.
    ''' </summary>
    Public Function CountRoomRental(ByVal TheId As String) As String
        Dim R_Rental_UnitId As Integer = 0
        Dim HR0 As New DataView(TheDataSet.Tables.Item("HR"))
        Dim Iamount As Decimal = 0
        HR0.RowFilter = "House_Id='" & TheId & "' and HR_CloseYn=False"
        If HR0.Count > 0 Then
            Dim T0 As New DataView(TheDataSet.Tables.Item("T"))
            T0.Sort = "Ten_Id"
            R_Rental_UnitId = CInt(HR0.Item(0).Item("HR_RentalUnit"))
            For i As Integer = 0 To (HR0.Count - 1)
                If R_Rental_UnitId = HR0.Item(i).Item("HR_RentalUnit") Then
                    Iamount = Iamount + CDec(HR0.Item(i).Item("HR_Rental"))
                Else
                    ' A unit above 0 means the total so far is still in a longer unit and must be
                    ' converted first. Once the unit is 0 the total is already daily, and only the
                    ' new amount is converted.
                    If R_Rental_UnitId > 0 Then
                        'make sure we just want to count daily, so reduce other unit rental.
                        Select Case R_Rental_UnitId
                            Case 1 'Weekly
                                Iamount = Iamount / 7
                            Case 2 'Monthly
                                Iamount = Iamount / 30
                            Case 3 'Yearly
                                Iamount = Iamount / 365
                            Case 4 '6-months
                                Iamount = Iamount / 180
                        End Select
                        Select Case CInt(HR0.Item(i).Item("HR_RentalUnit"))
                            Case 1 'Weekly
                                Iamount = Iamount + (CDec(HR0.Item(i).Item("HR_Rental")) / 7)
                            Case 2 'Monthly
                                Iamount = Iamount + (CDec(HR0.Item(i).Item("HR_Rental")) / 30)
                            Case 3 'Yearly
                                Iamount = Iamount + (CDec(HR0.Item(i).Item("HR_Rental")) / 365)
                            Case 4 '6-months
                                Iamount = Iamount + (CDec(HR0.Item(i).Item("HR_Rental")) / 180)
                            Case Else
                                Iamount = Iamount + CDec(HR0.Item(i).Item("HR_Rental"))
                        End Select
                    Else
                        'make sure we just want to count daily, so reduce other unit rental.
                        Select Case HR0.Item(i).Item("HR_RentalUnit")
                            Case 1 'Weekly
                                Iamount = Iamount + (CDec(HR0.Item(i).Item("HR_Rental")) / 7)
                            Case 2 'Monthly
                                Iamount = Iamount + (CDec(HR0.Item(i).Item("HR_Rental")) / 30)
                            Case 3 'Yearly
                                Iamount = Iamount + (CDec(HR0.Item(i).Item("HR_Rental")) / 365)
                            Case 4 '6-months
                                Iamount = Iamount + (CDec(HR0.Item(i).Item("HR_Rental")) / 180)
                            Case Else
                                Iamount = Iamount + (CDec(HR0.Item(i).Item("HR_Rental")) / 7)
                        End Select
                    End If
                    R_Rental_UnitId = 0
                End If
            Next
            HR0.Dispose()
            ' Rounding45 is applied before FormatNumber, both using DecimalsInt places.
            Return FormatNumber(Rounding45(Iamount), DecimalsInt) & " / " & UnitSimpleStr2(R_Rental_UnitId)
        Else
            HR0.Dispose()
            Return FormatNumber(0, DecimalsInt) & " / " & UnitSimpleStr2(R_Rental_UnitId)
        End If
    End Function

    ''' <summary>
    ''' Returns Ten_Company of the T row with this Ten_Id, or "" if none.
    ''' </summary>
    Public Function FindingTenantName(ByVal Ten_Id As String) As String
        Dim DV0 As New DataView(TheDataSet.Tables.Item("T"))
        DV0.Sort = "Ten_Id"
        Dim ZZint As Integer = DV0.Find(Ten_Id)
        If ZZint > -1 Then Return DV0.Item(ZZint).Item("Ten_Company").ToString
        Return ""
    End Function

    ''' <summary>
    ''' The id is tried first as a room id. A room gives "house name - room name", or "id-room name"
    ''' without spaces when its house row is missing. Otherwise the id is tried as a house id, and
    ''' an id found in neither table is returned unchanged.
    ''' </summary>
    Public Function FindingRentalHouseRoomName(ByVal House_Id As String) As String
        Dim R0 As New DataView(TheDataSet.Tables.Item("R"))
        R0.Sort = "Room_Id"
        Dim ZZint As Integer = R0.Find(House_Id)
        If ZZint > -1 Then
            Dim H0 As New DataView(TheDataSet.Tables.Item("H"))
            H0.Sort = "House_Id"
            Dim XZint As Integer = H0.Find(R0.Item(ZZint).Item("House_Id").ToString)
            If XZint > -1 Then
                Return H0.Item(XZint).Item("House_Name").ToString & " - " & R0.Item(ZZint).Item("Room_Name").ToString
            Else
                Return House_Id & "-" & R0.Item(ZZint).Item("Room_Name").ToString
            End If
        End If
        Dim H1 As New DataView(TheDataSet.Tables.Item("H"))
        H1.Sort = "House_Id"
        Dim ZZint2 As Integer = H1.Find(House_Id)
        If ZZint2 > -1 Then Return H1.Item(ZZint2).Item("House_Name").ToString
        Return House_Id
    End Function

    ''' <summary>
    ''' Uses the same two-step lookup as FindingRentalHouseRoomName but returns MG_Id of the house,
    ''' or of the room's house, with "" when nothing matches.
    ''' </summary>
    Public Function FindingRentalHouseRoomManagerId(ByVal House_Id As String) As String
        Dim R0 As New DataView(TheDataSet.Tables.Item("R"))
        R0.Sort = "Room_Id"
        Dim ZZint As Integer = R0.Find(House_Id)
        If ZZint > -1 Then
            Dim H0 As New DataView(TheDataSet.Tables.Item("H"))
            H0.Sort = "House_Id"
            Dim XZint As Integer = H0.Find(R0.Item(ZZint).Item("House_Id").ToString)
            If XZint > -1 Then
                Return H0.Item(XZint).Item("MG_Id").ToString
            Else
                Return ""
            End If
        End If
        Dim H1 As New DataView(TheDataSet.Tables.Item("H"))
        H1.Sort = "House_Id"
        Dim ZZint2 As Integer = H1.Find(House_Id)
        If ZZint2 > -1 Then Return H1.Item(ZZint2).Item("MG_Id").ToString
        Return ""
    End Function

    ''' <summary>
    ''' Returns the last day covered by theRentalPayment periods of the given unit starting on
    ''' TheFromDate, so both ends are included. Two weekly payments from a Monday end on the second
    ''' Sunday after it. One monthly payment from the 1st ends on that month's last day. Unit codes
    ''' outside 0 to 4 count as days.
    ''' </summary>
    Public Function findingEndDate0(ByVal TheFromDate As Date, ByVal TheRentalUnit As Integer, ByVal theRentalPayment As Integer) As Date
        Select Case TheRentalUnit
            Case 0 'Daily 
                'This is for Charge in advance and In arrears DATE, not Charge In Advance Date and Charge in Arrears Date
                Return TheFromDate.AddDays(theRentalPayment - 1)

            Case 1 'Weekly 
                Return TheFromDate.AddDays((theRentalPayment * 7) - 1)
            Case 2 'Monthly 
                ' AddMonths clamps to the last valid day of the target month, so adding a month to
                ' the 31st can land on the 30th or earlier before the -1 is applied.
                Return TheFromDate.AddMonths(theRentalPayment).AddDays(-1)
            Case 3 'Yearly 
                Return TheFromDate.AddYears(theRentalPayment).AddDays(-1)
            Case 4 '6-months
                Return TheFromDate.AddMonths(theRentalPayment * 6).AddDays(-1)
            Case Else
                Return TheFromDate.AddDays(theRentalPayment - 1)
        End Select
    End Function
    ''' <summary>
    ''' Returns the day after findingEndDate0's result, which is the first day of the next period,
    ''' for the same unit codes.
    ''' </summary>
    Public Function findingEndDate1(ByVal TheFromDate As Date, ByVal TheRentalUnit As Integer, ByVal theRentalPayment As Integer) As Date
        Select Case TheRentalUnit
            Case 0 'Daily 
                'This is for Charge in advance and In arrears DATE, not Charge In Advance Date and Charge in Arrears Date
                Return TheFromDate.AddDays(theRentalPayment)

            Case 1 'Weekly 
                Return TheFromDate.AddDays(theRentalPayment * 7)
            Case 2 'Monthly 
                Return TheFromDate.AddMonths(theRentalPayment)
            Case 3 'Yearly 
                Return TheFromDate.AddYears(theRentalPayment)
            Case 4 '6-months
                Return TheFromDate.AddMonths(theRentalPayment * 6)
            Case Else
                Return TheFromDate.AddDays(theRentalPayment)
        End Select
    End Function

    ''' <summary>
    ''' A plain number is a fixed discount, returned as given without rounding. Otherwise every "%"
    ''' is removed and the rest is taken as a percent of BaseAmount and rounded: "10%" of 250 gives
    ''' 25, and "%" alone gives 0. Leftover text that is not a number makes CDec throw. IsNumeric
    ''' follows the current culture.
    ''' </summary>
    Public Function CountingDiscount(ByVal DiscountStr As String, ByVal BaseAmount As Decimal) As Decimal
        Dim theNum As String = ""
        Dim retnum As Decimal = 0
        If IsNumeric(DiscountStr) Then
            Return CDec(DiscountStr)
        Else
            theNum = DiscountStr.Replace("%", "")
            If theNum = "" Then theNum = "0"
            Return Rounding45(BaseAmount * CDec(theNum) / 100)
        End If
    End Function

    ''' <summary>
    ''' Recomputes HR_LastPaymentDate for rental HR_Id from the PP_Rental lines of its Rec rows and
    ''' writes it to HR. It then sets the start day of that rental's type-1 row in Even. Rec rows
    ''' are visited in Rec_Date, Rec_Time order and their lines by RD_From, so later entries are
    ''' applied last.
    ''' </summary>
    Public Sub ChangeingLastPaymentDate(ByVal HR_Id As String)
        Dim DV0 As New DataView(TheDataSet.Tables.Item("Rec"))
        Dim DV1 As New DataView(TheDataSet.Tables.Item("RecD"))
        DV0.RowFilter = "HR_Id='" & HR_Id & "'"
        DV0.Sort = "Rec_Date,Rec_Time"
        Dim LastPaymentDate As String = ""
        If DV0.Count > 0 Then
            For i As Integer = 0 To (DV0.Count - 1)
                'PP_Rental=True
                DV1.RowFilter = "Rec_Id='" & DV0.Item(i).Item("Rec_Id").ToString & "' and PP_Id='PP_Rental' and RD_To<>''"
                DV1.Sort = "RD_From"
                If DV1.Count > 0 Then
                    For j As Integer = 0 To DV1.Count - 1
                        ' A line with RD_RecOrExp True moves the date forward to its RD_To, or
                        ' under DateCountingRule 0 to the day after RD_To. A False line whose
                        ' range covers the current date pulls it back to RD_From. Dates are
                        ' compared as yyyy/MM/dd strings. And binds tighter than Or, so an empty
                        ' date accepts the line.
                        If CBool(DV1.Item(j).Item("RD_RecOrExp")) = True Then 'Rec
                            'RD_To > Last Date / Last Date = ""
                            Select Case TheDataSet.Tables.Item("S").Rows(0).Item("DateCountingRule")
                                Case 0
                                    If DV1.Item(j).Item("RD_To").ToString > LastPaymentDate Or LastPaymentDate = "" Then
                                        LastPaymentDate = Format(TranslateDate(DV1.Item(j).Item("RD_To").ToString).AddDays(1), "yyyy\/MM\/dd")
                                    End If
                                Case 1
                                    If DV1.Item(j).Item("RD_To").ToString > LastPaymentDate Or LastPaymentDate = "" Then
                                        LastPaymentDate = DV1.Item(j).Item("RD_To").ToString
                                    End If
                            End Select
                        Else 'RD_RecOrExp = "Exp"
                            'RD_From <= Last Date AND RD_to >= Last Date / Last Date = ""
                            Select Case TheDataSet.Tables.Item("S").Rows(0).Item("DateCountingRule")
                                Case 0
                                    If DV1.Item(j).Item("RD_From").ToString <= LastPaymentDate And Format(TranslateDate(DV1.Item(j).Item("RD_to").ToString).AddDays(1), "yyyy\/MM\/dd") >= LastPaymentDate Or LastPaymentDate = "" Then
                                        LastPaymentDate = DV1.Item(j).Item("RD_From").ToString
                                    End If
                                Case 1
                                    If DV1.Item(j).Item("RD_From").ToString <= LastPaymentDate And DV1.Item(j).Item("RD_to").ToString >= LastPaymentDate Or LastPaymentDate = "" Then
                                        LastPaymentDate = DV1.Item(j).Item("RD_From").ToString
                                    End If
                            End Select
                        End If
                    Next
                End If
            Next
        End If
        DV0.Dispose()
        DV1.Dispose()

        Dim HR0 As New DataView(TheDataSet.Tables.Item("HR"))
        HR0.RowFilter = "HR_Id='" & HR_Id & "'"

        If HR0.Count > 0 Then
            ' UBfield_03 on the rental wins when it sorts later than the date found from the
            ' lines, including when no line gave one.
            If HR0.Item(0).Item("UBfield_03").ToString > LastPaymentDate Then LastPaymentDate = HR0.Item(0).Item("UBfield_03").ToString
        End If

        ' strConnA is used without Open here, so it must already be open when this runs. GetRental
        ' is called in Finally even when the update fails.
        Dim SqlCmd0 As New OleDb.OleDbCommand("Update HR Set HR_LastPaymentDate=@HR_LastPaymentDate Where HR_Id=@HR_Id", strConnA)
        SqlCmd0.Parameters.Add("@HR_LastPaymentDate", OleDb.OleDbType.Char)
        SqlCmd0.Parameters.Add("@HR_Id", OleDb.OleDbType.Char)
        Try
            SqlCmd0.Parameters.Item("@HR_LastPaymentDate").Value = LastPaymentDate
            SqlCmd0.Parameters.Item("@HR_Id").Value = HR_Id
            SqlCmd0.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(My.Resources.MsgBoxGeneral.String31 & "MF_CLPD" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
        Finally
            SqlCmd0.Dispose()
            GetRental()
        End Try

        If HR0.Count > 0 Then 'Update Start Date for Expire in Even
            Dim SqlCmd1 As New OleDb.OleDbCommand("Update Even Set CE_StartDay=@CE_StartDay where CE_Refence=@CE_Refence and CE_Type=1", strConnC)
            SqlCmd1.Parameters.Add("@CE_StartDay", OleDb.OleDbType.Char)
            SqlCmd1.Parameters.Add("@CE_Refence", OleDb.OleDbType.Char)
            Try
                ' strConnC must likewise already be open. With no payment date the row starts at
                ' HR_Date; otherwise it starts at the computed date, which under DateCountingRule
                ' 0 is already the day after the paid range.
                If LastPaymentDate = "" Then
                    'Expire day use HR_Date
                    SqlCmd1.Parameters.Item("@CE_StartDay").Value = HR0.Item(0).Item("HR_Date").ToString
                    SqlCmd1.Parameters.Item("@CE_Refence").Value = HR0.Item(0).Item("HR_Id").ToString
                    SqlCmd1.ExecuteNonQuery()
                Else
                    'Expire day use RD_To+1
                    SqlCmd1.Parameters.Item("@CE_StartDay").Value = LastPaymentDate
                    SqlCmd1.Parameters.Item("@CE_Refence").Value = HR0.Item(0).Item("HR_Id").ToString
                    SqlCmd1.ExecuteNonQuery()
                End If
            Catch ex As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String31 & "MF_CLPD2" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "ALVERO RentalGuy Message")
            Finally
                SqlCmd1.Dispose()
                GetCalendarEven()
            End Try
        End If
        HR0.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the FAQ page for the Language setting in S with the system's default handler, then
    ''' with a named browser executable. If both fail, the address is shown in a message.
    ''' </summary>
    Public Sub DisplayMCTAweb()
        Dim FAQStr As String = "http://www.alvero.example/RentalGuy_FAQ.aspx?Lan=" & TheDataSet.Tables.Item("S").Rows(0).Item("Language").ToString
        Try
            System.Diagnostics.Process.Start(FAQStr) ' Default Browser
        Catch ex As Exception
            Try
                System.Diagnostics.Process.Start("IExplore.exe", FAQStr) 'Microsoft Internet Explorer 
            Catch ex0 As Exception
                MsgBox(My.Resources.MsgBoxGeneral.String110 & FAQStr)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Formats a rounded amount. A negative one is shown in parentheses, so -12.5 with 2 decimals
    ''' gives "(12.50)", unless UBfield_01 is "0", which keeps the minus sign.
    ''' </summary>
    Public Function CheckNegative(ByVal OrgNumber As Decimal) As String
        If OrgNumber >= 0 OrElse TheDataSet.Tables.Item("S").Rows(0).Item("UBfield_01").ToString = "0" Then
            Return FormatNumber(Rounding45(OrgNumber), DecimalsInt)
        Else
            Return "(" & FormatNumber(Math.Abs(Rounding45(OrgNumber)), DecimalsInt) & ")"
        End If
    End Function

    ''' <summary>
    ''' Works like CheckNegative with CurrenceTitle placed before the number. When UBfield_01 is
    ''' "0", a negative amount gives "-", then the currency text, then the number.
    ''' </summary>
    Public Function CheckNegativeWithCurrence(ByVal OrgNumber As Decimal) As String
        If OrgNumber >= 0 Then
            Return TheDataSet.Tables.Item("S").Rows(0).Item("CurrenceTitle").ToString & FormatNumber(Rounding45(OrgNumber), DecimalsInt)
        Else
            If TheDataSet.Tables.Item("S").Rows(0).Item("UBfield_01").ToString = "0" Then
                Return "-" & TheDataSet.Tables.Item("S").Rows(0).Item("CurrenceTitle").ToString & FormatNumber(Math.Abs(Rounding45(OrgNumber)), DecimalsInt)
            Else
                Return "(" & TheDataSet.Tables.Item("S").Rows(0).Item("CurrenceTitle").ToString & FormatNumber(Math.Abs(Rounding45(OrgNumber)), DecimalsInt) & ")"
            End If
        End If
    End Function

    ''' <summary>
    ''' Rounds to DecimalsInt places. Positive values round halves away from zero and negative
    ''' values round halves to even, so with 2 places 2.345 gives 2.35, -2.345 gives -2.34 and
    ''' -2.355 gives -2.36.
    ''' </summary>
    Public Function Rounding45(ByVal OrgDec As Decimal) As Decimal
        If OrgDec >= 0 Then
            Return Math.Round(OrgDec, DecimalsInt, MidpointRounding.AwayFromZero)
        Else
            Return Math.Round(OrgDec, DecimalsInt, MidpointRounding.ToEven)
        End If
    End Function

    ''' <summary>
    ''' The day moved back by the reminder lead: Reminday counted in ReminUnit, where 0 means days,
    ''' 1 weeks, 2 months, 3 years and 4 half-years.
    ''' </summary>
    Public Function ReminderLeadBack(ByVal TheDay As Date) As Date
        ' The Single count goes to AddDays, which takes a Double, so fractional days and weeks are
        ' kept. AddMonths and AddYears take an Integer, so the count is rounded to a whole number
        ' there. An unrecognised unit returns TheDay unchanged.
        Select Case CType(TheDataSet.Tables("S").Rows(0)("ReminUnit"), Integer)
            Case 0
                Return TheDay.AddDays(-CType(TheDataSet.Tables("S").Rows(0)("Reminday"), Single))
            Case 1
                Return TheDay.AddDays(-CType(TheDataSet.Tables("S").Rows(0)("Reminday"), Single) * 7)
            Case 2
                Return TheDay.AddMonths(-CType(TheDataSet.Tables("S").Rows(0)("Reminday"), Single))
            Case 3
                Return TheDay.AddYears(-CType(TheDataSet.Tables("S").Rows(0)("Reminday"), Single))
            Case 4
                Return TheDay.AddMonths(-CType(TheDataSet.Tables("S").Rows(0)("Reminday"), Single) * 6)
        End Select
        Return TheDay
    End Function

    ''' <summary>
    ''' Writes Id as line Index of AN.mta and keeps its other lines. A missing or short file gets
    ''' empty lines up to Index.
    ''' </summary>
    Public Sub SaveLastId(ByVal Index As Integer, ByVal Id As String)
        Dim Lines() As String = Nothing
        ' Any read error, not only a missing file, is swallowed and treated as an empty file. The
        ' file is then rewritten with only the lines built here.
        Try
            Lines = System.IO.File.ReadAllLines(Application.StartupPath & "\AN.mta")
        Catch
        End Try
        ' ReDim Preserve keeps existing lines and pads with Nothing entries, which WriteAllLines
        ' writes as empty lines. Index is zero-based, so Index 2 on a missing file gives two empty
        ' lines, then Id. AN.mta is also one of the files AutoBackup copies.
        If Lines Is Nothing OrElse Lines.Length <= Index Then ReDim Preserve Lines(Index)
        Lines(Index) = Id
        System.IO.File.WriteAllLines(Application.StartupPath & "\AN.mta", Lines)
    End Sub

    ' A field holding a comma is quoted, with inner quotes doubled, so it stays one CSV cell.
    Public Function CsvField(ByVal s As String) As String
        ' Only a comma triggers quoting: a,"b" becomes "a,""b""", while a value with quotes but no
        ' comma is returned unchanged.
        If s.Contains(",") Then Return """" + s.Replace("""", """""") + """"
        Return s
    End Function

End Module

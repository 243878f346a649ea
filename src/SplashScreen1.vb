Imports System.IO
Imports System.Text

''' <summary>
''' Splash form that runs the license and trial gate at startup: it loads all data tables, reads the
''' stored codes from the registry, and then either opens MDI_Main, shows the remaining trial days
''' with an OK button, or hands off to ActivateApplication and ends the process.
''' </summary>
Public NotInheritable Class SplashScreen1
    Dim Rcode As String = ""
    Dim Code As String = ""
    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal eArgs As System.EventArgs) Handles MyBase.Load

        ' Late-bound WScript.Shell object, used for every registry read and write in this method.
        ' RegRead throws when a value is missing, so a missing value ends the Try block early.
        Dim WshShell As Object = CreateObject("WScript.Shell")

        SettingLoad()

        Try
            ' If this first read fails, the next two reads and the file write are skipped. In that
            ' case Rcode and Code keep their empty defaults.
            MoudleDim.TrialCheckingString = WshShell.regread("HKEY_CURRENT_USER\Software\Slash\WindowTU")
            Rcode = WshShell.regread("HKEY_CURRENT_USER\Software\ALVERO\SetupAppG")
            Code = WshShell.regread("HKEY_CURRENT_USER\Software\ALVERO\AllUsersG")

            ' Overwrites RCstring.mta in the user's Documents folder with "R=<reference>&C=<code>"
            ' as UTF-8. It only runs when all three registry values were read.
            System.IO.File.WriteAllText(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\RCstring.mta", "R=" + Rcode + "&C=" + Code, System.Text.Encoding.UTF8)
        Catch ex As Exception

        End Try

        ' Starts from "Trial". The code checks below can only raise it to "Full" or "Basic".
        MoudleDim.CurrentAppVersion = "Trial"

        ' Activation is checked only when both codes are non-empty. If either is empty, the
        ' trial-date logic in the Else branch runs instead.
        If Rcode <> "" AndAlso Code <> "" Then
            LblReferenceNo.Text = Rcode
            LblActivationCode.Text = Code
            About.LblReferenceNo.Text = Rcode
            About.LblActivateCode.Text = Code

            ' The first character picks the edition. Characters 2, 5, 9 and 14 are then tested
            ' against digit or FindingAlf classes. For example, "G" passes its first rule when
            ' char 2 has class 0, chars 5 and 9 are digits, and char 14 has class 3.
            Dim TmpFirstCode As String = Code.Substring(0, 1)

            Select Case TmpFirstCode
                Case "G"
                    If FindingAlf(Code.Substring(2, 1)) = 0 AndAlso _
                        IsNumeric(Code.Substring(5, 1)) AndAlso _
                        IsNumeric(Code.Substring(9, 1)) AndAlso _
                        FindingAlf(Code.Substring(14, 1)) = 3 Then
                        MoudleDim.CurrentAppVersion = "Full"
                    ElseIf IsNumeric(Code.Substring(2, 1)) AndAlso _
                        FindingAlf(Code.Substring(5, 1)) = 1 AndAlso _
                        FindingAlf(Code.Substring(9, 1)) = 2 AndAlso _
                        IsNumeric(Code.Substring(14, 1)) Then
                        MoudleDim.CurrentAppVersion = "Full"
                    End If
                Case "B"
                    If IsNumeric(Code.Substring(2, 1)) AndAlso _
                        FindingAlf(Code.Substring(5, 1)) = 2 AndAlso _
                        IsNumeric(Code.Substring(9, 1)) AndAlso _
                        FindingAlf(Code.Substring(14, 1)) = 1 Then
                        MoudleDim.CurrentAppVersion = "Basic"
                    ElseIf FindingAlf(Code.Substring(2, 1)) = 3 AndAlso _
                        IsNumeric(Code.Substring(5, 1)) AndAlso _
                        FindingAlf(Code.Substring(9, 1)) = 0 AndAlso _
                        IsNumeric(Code.Substring(14, 1)) Then
                        MoudleDim.CurrentAppVersion = "Basic"
                    End If
            End Select

            ' Any version that still starts with "Trial" means no pattern matched. PleaseActivate
            ' never returns, so only a Full or Basic code reaches MDI_Main.
            If MoudleDim.CurrentAppVersion.Length >= 5 AndAlso _
                        MoudleDim.CurrentAppVersion.Substring(0, 5) = "Trial" Then
                PleaseActivate(My.Resources.MsgBoxGeneral.String82)
            Else
                Me.Dispose()
                MDI_Main.Show()
            End If
        Else
            ' The OK button stays hidden unless a trial path below finds days left and turns it
            ' back on.
            ButOK.Visible = False
            ' Reads LastTrialDay from settings row 0, the trial start date the database holds.
            ' When it is empty, this registry sync is skipped.
            If MoudleDim.TheDataSet.Tables("S").Rows(0)("LastTrialDay").ToString <> "" Then
                Dim LastDay As Date = TranslateDate(MoudleDim.TheDataSet.Tables("S").Rows(0)("LastTrialDay").ToString)
                Dim DayCheck As Boolean = False


                If MoudleDim.TrialCheckingString <> "" Then
                    ' The trial string has the layout A x C ( B ) F x D ( E ), so this split
                    ' yields A, C, B, F, D, E and a trailing empty entry. Indexes 0–2 hold the
                    ' trial start and indexes 3–5 hold the last-seen date.
                    Dim TmpTrial() As String = MoudleDim.TrialCheckingString.Split(New Char() {"x"c, "("c, ")"c})

                    ' Decodes the registry start date. For example, "13" read as octal is 11, plus
                    ' 2001 gives 2012; B=2606 gives month 2606 Mod 13 = 6; C=2605 gives day 2605
                    ' Mod 32 = 13.
                    Dim Checking As New Date(Convert.ToInt32(TmpTrial(0), 8) + 2001, CInt(TmpTrial(2)) Mod 13, CInt(TmpTrial(1)) Mod 32)
                    ' A registry start later than the database start sets DayCheck. The registry
                    ' is then rewritten from the earlier database date, so the older of the two
                    ' starts wins.
                    If Checking > LastDay Then
                        DayCheck = True ' Changed the day
                    End If
                Else
                    ' An empty registry value is rebuilt from the database date, so the trial
                    ' start is restored rather than reset to today.
                    DayCheck = True
                End If


                If DayCheck Then
                    ' Oct returns octal digits, and assigning them to an Integer keeps those
                    ' digits. For example, 11 years becomes 13, which Convert.ToInt32(..., 8)
                    ' reverses to 11.
                    Dim A As Integer = Oct(LastDay.Year - 2001)
                    Dim B As Integer
                    ' Draws 1–10000 until the value Mod 13 equals the month. Months 1–12 are
                    ' always reachable, so the loop ends. The day loops use Mod 32 in the same way
                    ' for days 1–31.
                    Do
                        Randomize()
                        B = Int((10000 * Rnd()) + 1)
                    Loop Until B Mod 13 = LastDay.Month

                    Dim C As Integer
                    Do
                        Randomize()
                        C = Int((10000 * Rnd()) + 1)
                    Loop Until C Mod 32 = LastDay.Day

                    ' D, E and F encode today as the last-seen date, with years counted from 2010
                    ' instead of 2001.
                    Dim D As Integer = Oct(Now.Year - 2010)
                    Dim E As Integer
                    Do
                        Randomize()
                        E = Int((10000 * Rnd()) + 1)
                    Loop Until E Mod 13 = Now.Month

                    Dim F As Integer
                    Do
                        Randomize()
                        F = Int((10000 * Rnd()) + 1)
                    Loop Until F Mod 32 = Now.Day

                    MoudleDim.TrialCheckingString = A.ToString + "x" + C.ToString + "(" + B.ToString + ")" + F.ToString + "x" + D.ToString + "(" + E.ToString + ")"

                    WshShell.RegWrite("HKEY_CURRENT_USER\Software\Slash\WindowTU", MoudleDim.TrialCheckingString)
                End If

            End If

            ' Still empty here only when both the registry and LastTrialDay were empty, which is
            ' treated as the first run: the trial starts today in both stores.
            If MoudleDim.TrialCheckingString = "" Then
                Dim A As Integer = Oct(Now.Year - 2001)
                Dim B As Integer
                Do
                    Randomize()
                    B = Int((10000 * Rnd()) + 1)
                Loop Until B Mod 13 = Now.Month

                Dim C As Integer
                Do
                    Randomize()
                    C = Int((10000 * Rnd()) + 1)
                Loop Until C Mod 32 = Now.Day

                Dim D As Integer = Oct(Now.Year - 2010)
                Dim E As Integer
                Do
                    Randomize()
                    E = Int((10000 * Rnd()) + 1)
                Loop Until E Mod 13 = Now.Month

                Dim F As Integer
                Do
                    Randomize()
                    F = Int((10000 * Rnd()) + 1)
                Loop Until F Mod 32 = Now.Day


                MoudleDim.TrialCheckingString = A.ToString + "x" + C.ToString + "(" + B.ToString + ")" + F.ToString + "x" + D.ToString + "(" + E.ToString + ")"

                WshShell.RegWrite("HKEY_CURRENT_USER\Software\Slash\WindowTU", MoudleDim.TrialCheckingString)


                ' There is no WHERE clause, so every row of [S] gets today's date. The whitespace
                ' before SET is only a separator.
                Dim cmd As New OleDb.OleDbCommand("UPDATE [S]	SET [LastTrialDay] = @LastTrialDay", strConn)
                ' The escaped slashes keep a literal "/" whatever the current culture's date
                ' separator is.
                cmd.Parameters.Add(New OleDb.OleDbParameter("@LastTrialDay", Format$(Now, "yyyy\/MM\/dd")))
                ' A failed update is swallowed, and the registry value written above still stands.
                ' The connection is closed in every case.
                Try
                    strConn.Open()
                    cmd.ExecuteNonQuery()

                Catch cmdex As Exception

                Finally
                    cmd.Dispose()
                    strConn.Close()
                End Try

                ' Day zero of the trial, so all four labels show 30 days remaining.
                MoudleDim.TrialDay = 0

                LblReferenceNo.Text = My.Resources.MsgBoxGeneral.String103 + "30" + My.Resources.MsgBoxGeneral.String104
                LblActivationCode.Text = My.Resources.MsgBoxGeneral.String103 + "30" + My.Resources.MsgBoxGeneral.String104
                About.LblReferenceNo.Text = My.Resources.MsgBoxGeneral.String103 + "30" + My.Resources.MsgBoxGeneral.String104
                About.LblActivateCode.Text = My.Resources.MsgBoxGeneral.String103 + "30" + My.Resources.MsgBoxGeneral.String104
                ButOK.Visible = True

            Else

                Dim TmpTrial() As String = MoudleDim.TrialCheckingString.Split(New Char() {"x"c, "("c, ")"c})

                Try
                    ' Checking1 is the trial start and Checking2 the last-seen date. A non-numeric
                    ' part, a month of 0 (Mod 13) or an impossible day throws, and the Catch then
                    ' rejects the trial.
                    Dim Checking1 As New Date(Convert.ToInt32(TmpTrial(0), 8) + 2001, CInt(TmpTrial(2)) Mod 13, CInt(TmpTrial(1)) Mod 32)
                    Dim Checking2 As New Date(Convert.ToInt32(TmpTrial(4), 8) + 2010, CInt(TmpTrial(5)) Mod 13, CInt(TmpTrial(3)) Mod 32)
                    ' Checking2 is a midnight date, so a last-seen date of today still passes. A
                    ' last-seen date after now, such as after the clock was set back, ends the
                    ' trial.
                    If Checking2 <= Now Then
                        ' Whole days since the start. For example, a start of June 13 and a
                        ' current date of July 1 gives 18, and the labels show 12 days left.
                        MoudleDim.TrialDay = CInt(DateDiff(DateInterval.Day, Checking1, Now))

                        If MoudleDim.TrialDay < 30 Then

                            LblReferenceNo.Text = My.Resources.MsgBoxGeneral.String103 + CStr(30 - MoudleDim.TrialDay) + My.Resources.MsgBoxGeneral.String104
                            LblActivationCode.Text = My.Resources.MsgBoxGeneral.String103 + CStr(30 - MoudleDim.TrialDay) + My.Resources.MsgBoxGeneral.String104
                            About.LblReferenceNo.Text = My.Resources.MsgBoxGeneral.String103 + CStr(30 - MoudleDim.TrialDay) + My.Resources.MsgBoxGeneral.String104
                            About.LblActivateCode.Text = My.Resources.MsgBoxGeneral.String103 + CStr(30 - MoudleDim.TrialDay) + My.Resources.MsgBoxGeneral.String104


                            Dim D As Integer = Oct(Now.Year - 2010)
                            Dim E As Integer
                            Do
                                Randomize()
                                E = Int((10000 * Rnd()) + 1)
                            Loop Until E Mod 13 = Now.Month

                            Dim F As Integer
                            Do
                                Randomize()
                                F = Int((10000 * Rnd()) + 1)
                            Loop Until F Mod 32 = Now.Day

                            ' Keeps the original start fields and replaces only the last-seen part
                            ' with today. Each launch therefore moves the clock-rollback check
                            ' forward.
                            MoudleDim.TrialCheckingString = TmpTrial(0).ToString + "x" + TmpTrial(1).ToString + "(" + TmpTrial(2).ToString + ")" + F.ToString + "x" + D.ToString + "(" + E.ToString + ")"

                            WshShell.RegWrite("HKEY_CURRENT_USER\Software\Slash\WindowTU", MoudleDim.TrialCheckingString)
                            ' Timer2 on the main form is started only on this still-in-trial path.
                            MDI_Main.Timer2.Start()
                            ButOK.Visible = True
                        Else
                            ' Reached at 30 or more days. The message shows the decoded start and
                            ' last-seen dates.
                            PleaseActivate(My.Resources.MsgBoxGeneral.String102 & " (" & Format(Checking1, "yyyy\/MM\/dd") & "~" & Format(Checking2, "yyyy\/MM\/dd") & ")")
                        End If
                    Else
                        PleaseActivate(My.Resources.MsgBoxGeneral.String102 & " (" & Format(Checking1, "yyyy\/MM\/dd") & "~" & Format(Checking2, "yyyy\/MM\/dd") & ")")
                    End If
                Catch ex As Exception
                    ' Decoding failed, so the raw registry string is shown instead of dates.
                    PleaseActivate(My.Resources.MsgBoxGeneral.String102 & " (" & MoudleDim.TrialCheckingString & ")")
                End Try

            End If
        End If
    End Sub
    ''' <summary>
    ''' Closes the splash, shows the activation dialog with cleared fields, and then ends the whole
    ''' process with End once the dialog closes. No caller resumes after this call.
    ''' </summary>
    Private Sub PleaseActivate(ByVal MsgString As String)
        Me.Dispose()
        ActivateApplication.LblMessage.Text = MsgString
        ActivateApplication.TxtReference.Text = ""
        ActivateApplication.TxtActivationCode.Text = ""
        ActivateApplication.ShowDialog()
        End
    End Sub
    ''' <summary>
    ''' Sorts letters into four classes. Class 0 is uppercase A, C, E…Y. Class 1 is the same letters
    ''' in lowercase. Class 2 is uppercase B, D…Z. Class 3 is the same letters in lowercase. Any
    ''' other character matches no case and returns the Integer default 0, so digits also count as
    ''' class 0.
    ''' </summary>
    Private Function FindingAlf(ByVal TheChar As Char) As Integer
        Select Case TheChar
            Case "A"c, "C"c, "E"c, "G"c, "I"c, "K"c, "M"c, "O"c, "Q"c, "S"c, "U"c, "W"c, "Y"c
                Return 0

            Case "a"c, "c"c, "e"c, "g"c, "i"c, "k"c, "m"c, "o"c, "q"c, "s"c, "u"c, "w"c, "y"c
                Return 1

            Case "B"c, "D"c, "F"c, "H"c, "J"c, "L"c, "N"c, "P"c, "R"c, "T"c, "V"c, "X"c, "Z"c
                Return 2

            Case "b"c, "d"c, "f"c, "h"c, "j"c, "l"c, "n"c, "p"c, "r"c, "t"c, "v"c, "x"c, "z"c
                Return 3
        End Select
    End Function
    ''' <summary>
    ''' Offers to restore a backup, then creates and loads every DataSet table and applies the
    ''' stored language. The restore branch ends the process after copying.
    ''' </summary>
    Private Sub SettingLoad()
        ' The restore prompt appears only when BG.mta exists and is empty. The chosen path is then
        ' written back, so the prompt is offered at most once.
        If IO.File.Exists(Application.StartupPath + "\BG.mta") Then
            Dim BGLocation As String
            BGLocation = IO.File.ReadAllText(Application.StartupPath + "\BG.mta")
            If BGLocation = "" Then
                Dim SubDir As String() = System.IO.Directory.GetDirectories(Application.StartupPath)
                ' After an ordinal sort, the backward loop picks the last subfolder whose name
                ' starts with "RGBackUp". For example, "RGBackUp2" is chosen over "RGBackUp1".
                Array.Sort(SubDir)
                Dim SearchLocation As String = Application.StartupPath

                For i As Integer = SubDir.Length - 1 To 0 Step -1
                    ' Strips the startup path and separator, so the prefix test sees only the
                    ' folder name.
                    SubDir(i) = SubDir(i).Replace(Application.StartupPath + IO.Path.DirectorySeparatorChar, "")
                    If SubDir(i).Length >= 8 AndAlso SubDir(i).Substring(0, 8) = "RGBackUp" Then
                        SearchLocation = SearchLocation & "\" & SubDir(i)
                        Exit For
                    End If
                Next

                BGLocation = SearchLocation
                IO.File.WriteAllText(Application.StartupPath + "\BG.mta", BGLocation)
                ' An unchanged SearchLocation means no backup folder was found, so there is
                ' nothing to offer.
                If SearchLocation <> Application.StartupPath Then
                    If MsgBox("Are you going to restore the previous database?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "ALVERO RentalGuy Message") = MsgBoxResult.Yes Then
                        ' All eight backup files must exist. If any is missing, nothing is copied
                        ' and startup continues silently.
                        If IO.File.Exists(SearchLocation + "\mta1.mta") AndAlso _
                            IO.File.Exists(SearchLocation + "\mta2.mta") AndAlso _
                             IO.File.Exists(SearchLocation + "\mta3.mta") AndAlso _
                              IO.File.Exists(SearchLocation + "\mta4.mta") AndAlso _
                               IO.File.Exists(SearchLocation + "\mta5.mta") AndAlso _
                                IO.File.Exists(SearchLocation + "\mta6.mta") AndAlso _
                                 IO.File.Exists(SearchLocation + "\mta7.mta") AndAlso _
                                  IO.File.Exists(SearchLocation + "\mta8.mta") Then

                            ' Each numbered backup file overwrites its fixed database file. The
                            ' process then ends after the message, so the restored files are
                            ' loaded on the next start.
                            IO.File.Copy(SearchLocation + "\mta1.mta", Application.StartupPath & "\RentalGuyA.mta", True)
                            IO.File.Copy(SearchLocation + "\mta2.mta", Application.StartupPath & "\RentalGuyC.mta", True)
                            IO.File.Copy(SearchLocation + "\mta3.mta", Application.StartupPath & "\RentalGuyD.mta", True)
                            IO.File.Copy(SearchLocation + "\mta4.mta", Application.StartupPath & "\RentalGuyI.mta", True)
                            IO.File.Copy(SearchLocation + "\mta5.mta", Application.StartupPath & "\RentalGuyUB.mta", True)
                            IO.File.Copy(SearchLocation + "\mta6.mta", Application.StartupPath & "\RA.mta", True)
                            IO.File.Copy(SearchLocation + "\mta7.mta", Application.StartupPath & "\RentalGuyP.mta", True)
                            IO.File.Copy(SearchLocation + "\mta8.mta", Application.StartupPath & "\AN.mta", True)
                            MsgBox(My.Resources.MsgBoxGeneral.String42 + My.Resources.MsgBoxGeneral.String83, MsgBoxStyle.Information, "ALVERO RentalGuy Message")
                            End
                        End If
                    End If
                End If
            End If
        End If

        ' Tables are registered by name before the loaders run. Adding a name that already exists
        ' in the DataSet throws, so this can run only once per TheDataSet.
        MoudleDim.TheDataSet.Tables.Add("A")
        MoudleDim.TheDataSet.Tables.Add("S")
        MoudleDim.TheDataSet.Tables.Add("H")
        MoudleDim.TheDataSet.Tables.Add("R")
        MoudleDim.TheDataSet.Tables.Add("T")

        MoudleDim.TheDataSet.Tables.Add("HE")
        MoudleDim.TheDataSet.Tables.Add("HEP")
        MoudleDim.TheDataSet.Tables.Add("HR")
        MoudleDim.TheDataSet.Tables.Add("PP")
        MoudleDim.TheDataSet.Tables.Add("NewPiror")
        MoudleDim.TheDataSet.Tables.Add("HW")

        MoudleDim.TheDataSet.Tables.Add("Rec")
        MoudleDim.TheDataSet.Tables.Add("RecD")
        MoudleDim.TheDataSet.Tables.Add("RecP")
        MoudleDim.TheDataSet.Tables.Add("P")
        MoudleDim.TheDataSet.Tables.Add("CE")
        MoudleDim.TheDataSet.Tables.Add("RecA")
        MoudleDim.TheDataSet.Tables.Add("RecAD")
        MoudleDim.TheDataSet.Tables.Add("Tran")
        MoudleDim.TheDataSet.Tables.Add("HI")
        MoudleDim.TheDataSet.Tables.Add("HIP")
        MoudleDim.TheDataSet.Tables.Add("HIA")
        MoudleDim.TheDataSet.Tables.Add("HIAI")

        MoudleDim.TheDataSet.Tables.Add("Tax")
        MoudleDim.TheDataSet.Tables.Add("TaxDate")
        MoudleDim.TheDataSet.Tables.Add("MG")
        MoudleDim.TheDataSet.Tables.Add("TempS")
        MoudleDim.TheDataSet.Tables.Add("MGComp")
        MoudleDim.TheDataSet.Tables.Add("ITemplate")
        MoudleDim.TheDataSet.Tables.Add("ITemplateD")

        GetAccount()
        Getsystem()
        GetHouse()
        GetRoom()
        GetTenant()
        GetEquip()
        GetPhoto()
        GetRental()
        GetPurpose()
        GetNewPiror()
        GetPaymentType()
        GetReceive()
        GetReceiveDetail()
        getReceivePayment()
        GetPeople()
        GetCalendarEven()
        getTransfer()
        getHouseIspection()
        getHouseIspection_Picture()
        getHouseIspection_Area()
        getHouseIspection_Item()
        getTax()
        getTaxDate()
        getManager()
        getTemplateStructure()
        getMGCompanyName()
        getInvoiceTemplate()
        getInvoiceTemplateDetail()

        SettingSystem()

        ' An empty Language leaves the thread cultures unchanged. A name that CultureInfo does not
        ' recognise throws.
        If MoudleDim.TheDataSet.Tables("S").Rows(0)("Language").ToString <> "" Then
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(MoudleDim.TheDataSet.Tables("S").Rows(0)("Language").ToString)
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(MoudleDim.TheDataSet.Tables("S").Rows(0)("Language").ToString)
        End If

        ' Fills the lookup arrays that the rest of the program indexes by position. Every language
        ' keeps the same order: January first, Sunday first, then day, week, month, year and
        ' half-year. Case Else also covers an empty Language.
        Select Case MoudleDim.TheDataSet.Tables("S").Rows(0)("Language").ToString
            Case "zh-TW"
                MoudleDim.MonthStr = {"一月", "二月", "三月", "四月", "五月", "六月", "七月", "八月", "九月", "十月", "十一月", "十二月"}
                MoudleDim.NumberStr = {"日", "一", "二", "三", "四", "五", "六"}
                MoudleDim.UnitStr = {"每天", "每週", "每月", "每年", "每半年"}
                MoudleDim.UnitSimpleStr = {"天", "週", "個月", "年", "半年"}
                MoudleDim.UnitSimpleStr2 = {"天", "週", "月", "年", "半年"}
            Case "zh-CN"
                MoudleDim.MonthStr = {"一月", "二月", "三月", "四月", "五月", "六月", "七月", "八月", "九月", "十月", "十一月", "十二月"}
                MoudleDim.NumberStr = {"日", "一", "二", "三", "四", "五", "六"}
                MoudleDim.UnitStr = {"每天", "每周", "每月", "每年", "每半年"}
                MoudleDim.UnitSimpleStr = {"天", "周", "个月", "年", "半年"}
                MoudleDim.UnitSimpleStr2 = {"天", "周", "月", "年", "半年"}
            Case Else
                MoudleDim.MonthStr = {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"}
                MoudleDim.NumberStr = {"Sun.", "Mon.", "Tues.", "Wed.", "Thur.", "Fri.", "Sat."}
                MoudleDim.UnitStr = {"daily", "weekly", "monthly", "yearly", "half-yearly"}
                MoudleDim.UnitSimpleStr = {"day", "Week", "month", "year", "half-year"}
                MoudleDim.UnitSimpleStr2 = {"day", "Week", "month", "year", "half-year"}
        End Select

    End Sub

    ''' <summary>
    ''' Reachable only when a trial path re-showed ButOK. The splash is disposed before the main
    ''' form opens.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        Me.Dispose()
        MDI_Main.Show()
    End Sub

    Private Sub SplashScreen1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        '1.截取系统的dpi值来确定当前显示模式是100%还是120%
        If e.Graphics.DpiX > 96 AndAlso Me.Font.Size >= 7 Then
            ' This handler runs on every paint. The size check stops each control from getting a
            ' new Font once it is already 6.5 pt.
            For Each ctlTmp As Object In Me.Controls
                '2.设置相应控件的Font为合适的字号
                If ctlTmp.Font.Size <> 6.5 Then ctlTmp.Font = New Font(Me.Font.Name, 6.5!)
            Next
        End If
    End Sub
End Class

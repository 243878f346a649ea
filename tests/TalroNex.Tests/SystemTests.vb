Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' The system jobs: backups, restore, repair, settings, inspections, the RentalMate import, exit,
''' and the trial and licence checks of the start.
''' </summary>
Public Class SystemTests
    ''' <summary>The data files in the order a backup folder holds them, as mta1 to mta8.</summary>
    Private Shared ReadOnly DataFiles As String() = {"RentalGuyA", "RentalGuyC", "RentalGuyD", "RentalGuyI", "RentalGuyUB", "RA", "RentalGuyP", "AN"}

    ''' <summary>The backup folders (RGBackUp..., RGbackup...) in Folder.</summary>
    Private Shared Function Backups(ByVal Folder As String) As String()
        Return Directory.GetDirectories(Folder, "RG*")
    End Function

    ''' <summary>Removes the backup folders beside the program and the folder Saved; returns Saved.</summary>
    Private Shared Function NoBackups() As String
        For Each Folder As String In Backups(Child.Beside("")).Concat({Child.Beside("Saved")}).Where(AddressOf Directory.Exists)
            Directory.Delete(Folder, True)
        Next
        Return Directory.CreateDirectory(Child.Beside("Saved")).FullName
    End Function

    ''' <summary>The output of a job that ends the program with End: neither PASS nor a failure.</summary>
    Private Shared Sub AssertEnded(ByVal Output As String)
        Assert.False(Output.Contains("PASS") OrElse Output.Contains("FAIL") OrElse Output.Contains("TIMEOUT"), Output)
    End Sub

    ''' <summary>The names of the houses in the databases, as a start loads them.</summary>
    Private Shared Function Houses() As Object()
        App.Main()
        Return TheDataSet.Tables("H").Rows.Cast(Of DataRow)().Select(Function(Row) Row("House_Name")).ToArray()
    End Function

    ''' <summary>File > Backup to the folder Saved.</summary>
    Private Shared Function BackUp() As Dialogs
        Return Made.Answer(Sub() App.Main().FileMenu_Backup.PerformClick(), Sub(Open)
                                                                               Dim TheBackup As Backup = Open
                                                                               TheBackup.TxtBackupPath.Text = Child.Beside("Saved")
                                                                               TheBackup.Button4.PerformClick()
                                                                           End Sub)
    End Function

    ''' <summary>
    ''' File > Backup makes a new RGbackup folder in the folder chosen, holding the eight data files
    ''' as mta1 to mta8, and keeps its path in S.
    ''' </summary>
    <Fact>
    Public Sub BackupCopiesTheDataFilesToANewFolder()
        If Child.InParent(Me) Then Return
        Dim Saved As String = NoBackups()
        App.Main()
        Dim Data As Byte()() = DataFiles.Select(Function(Name) File.ReadAllBytes(Child.Beside(Name & ".mta"))).ToArray()
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String42}, BackUp().Texts)
        Dim Folder As String = Backups(Saved).Single()
        Assert.Equal(Data, Enumerable.Range(1, 8).Select(Function(i) File.ReadAllBytes(Path.Combine(Folder, "mta" & i & ".mta"))))
        Getsystem()
        Assert.Equal(Folder, TheDataSet.Tables("S").Rows(0)("BackupPath").ToString.Replace("\", "/"))
    End Sub

    ''' <summary>
    ''' With no backups yet, File > Backup's automatic settings open Setting_Backup, which Setting
    ''' fills before its Save.
    ''' </summary>
    Private Shared Sub SetAutoBackup(ByVal Setting As Action(Of Setting_Backup))
        NoBackups()
        Made.Answer(Sub() App.Main().FileMenu_Backup.PerformClick(), Sub(Open)
                                                                        If TypeOf Open Is Backup Then CType(Open, Backup).Button1.PerformClick() : Open.Close() : Return
                                                                        Setting(Open)
                                                                        CType(Open, Setting_Backup).SaveBut.PerformClick()
                                                                    End Sub)
    End Sub

    ''' <summary>
    ''' Backup's automatic settings (Setting_Backup) are saved to S and in force at once; with a
    ''' backup every time and two kept, AutoBackup keeps only the two newest backup folders.
    ''' </summary>
    <Fact>
    Public Sub AutoBackupKeepsAsManyBackupsAsSet()
        If Child.InParent(Me) Then Return
        SetAutoBackup(Sub(Auto)
                          Auto.RadioBackOnLogout.Checked = True
                          Auto.NumUDBackKeep.Value = 2
                      End Sub)
        Assert.Equal(New Object() {True, 2}, {TheDataSet.Tables("S").Rows(0)("AutoBackupEveryTime"), CInt(TheDataSet.Tables("S").Rows(0)("KeepBackUp"))})
        For i As Integer = 1 To 3
            AutoBackup()
        Next
        Assert.Equal(2, Backups(Child.Beside("")).Length)
    End Sub

    ''' <summary>
    ''' With a backup every 2 days set in Setting_Backup, the first AutoBackup adds a dated backup
    ''' folder beside its fixed one, and the next, the same day, adds none.
    ''' </summary>
    <Fact>
    Public Sub AutoBackupEveryFewDaysBacksUpOnceInThem()
        If Child.InParent(Me) Then Return
        SetAutoBackup(Sub(Auto)
                          Auto.RadioBakcupRegular.Checked = True
                          Auto.NumUDBackupDay.Value = 2
                      End Sub)
        AutoBackup()
        Assert.Equal(2, Backups(Child.Beside("")).Length)
        AutoBackup()
        Assert.Equal(2, Backups(Child.Beside("")).Length)
    End Sub

    ''' <summary>
    ''' Backs up with Elm House, adds Oak House, then restores from the program's own folder, which
    ''' is refused with no "Please wait" left open, and then the backup File > Restore offers.
    ''' </summary>
    Public Shared Sub BackUpAndRestore()
        NoBackups()
        App.Main()
        MoneyTests.AddHouse("Elm House")
        BackUp()
        MoneyTests.AddHouse("Oak House")
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String34}, Made.Answer(Sub() App.Main().FileMenu_Restore.PerformClick(), Sub(Open)
                                                                                                                                 CType(Open, Restore).LblPath.Text = Child.Beside("")
                                                                                                                                 CType(Open, Restore).Button4.PerformClick()
                                                                                                                                 CType(Open, Restore).Button1.PerformClick()
                                                                                                                             End Sub).Texts)
        Assert.Empty(Application.OpenForms.OfType(Of PrograssBarMessage)())
        Made.Answer(Sub() App.Main().FileMenu_Restore.PerformClick(), Sub(Open) CType(Open, Restore).Button4.PerformClick())
    End Sub

    ''' <summary>File > Restore copies the last backup back over the data and ends the program.</summary>
    <Fact>
    Public Sub RestoreBringsBackTheBackupAndEnds()
        If Child.InParent(Me) Then Return
        AssertEnded(Child.Run("SystemTests.BackUpAndRestore"))
        Assert.Equal({"Elm House"}, Houses())
    End Sub

    ''' <summary>
    ''' File > Restore from a folder holding only mta1 to mta5 is refused with its message, and the
    ''' data files stay as they were.
    ''' </summary>
    <Fact>
    Public Sub RestoreRefusesAFolderWithoutAllEightFiles()
        If Child.InParent(Me) Then Return
        Dim Saved As String = NoBackups()
        App.Main()
        For i As Integer = 1 To 5
            File.Copy(Child.Beside(DataFiles(i - 1) & ".mta"), Path.Combine(Saved, "mta" & i & ".mta"))
        Next
        MoneyTests.AddHouse("Oak House")
        Dim Data As Byte()() = DataFiles.Select(Function(Name) File.ReadAllBytes(Child.Beside(Name & ".mta"))).ToArray()
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String34}, Made.Answer(Sub() App.Main().FileMenu_Restore.PerformClick(), Sub(Open)
                                                                                                                                 CType(Open, Restore).LblPath.Text = Saved
                                                                                                                                 CType(Open, Restore).Button4.PerformClick()
                                                                                                                                 CType(Open, Restore).Button1.PerformClick()
                                                                                                                             End Sub).Texts)
        Assert.Equal(Data, DataFiles.Select(Function(Name) File.ReadAllBytes(Child.Beside(Name & ".mta"))))
    End Sub

    ''' <summary>Adds Elm House, then repairs the databases.</summary>
    Public Shared Sub AddHouseAndRepair()
        App.Main()
        MoneyTests.AddHouse("Elm House")
        Made.Answer(Sub() App.Main().FileMenu_RepairDatabase.PerformClick(), Nothing)
    End Sub

    ''' <summary>
    ''' File > Repair writes each database afresh through the compaction, keeps its data, leaves
    ''' no compacted copy behind and ends the program.
    ''' </summary>
    <Fact>
    Public Sub RepairRewritesTheDatabasesAndEnds()
        If Child.InParent(Me) Then Return
        AssertEnded(Child.Run("SystemTests.AddHouseAndRepair"))
        For Each Name As String In DataFiles.Take(5).Concat({"RentalGuyP"})
            Assert.True(File.GetLastWriteTime(Child.Beside(Name & ".mta")) > File.GetLastWriteTime(Child.Beside("Fresh/" & Name & ".mta")), Name)
        Next
        Assert.Empty(Directory.GetFiles(Child.Beside(""), "*3.mta"))
        Assert.Equal({"Elm House"}, Houses())
    End Sub

    ''' <summary>File > Close.</summary>
    Public Shared Sub CloseFromTheMenu()
        NoBackups()
        App.Main().FileMenu_Close.PerformClick()
    End Sub

    ''' <summary>Adds Elm House and closes the main window.</summary>
    Public Shared Sub AddHouseAndCloseTheWindow()
        NoBackups()
        App.Main()
        MoneyTests.AddHouse("Elm House")
        App.Main().Close()
    End Sub

    ''' <summary>
    ''' File > Close ends the program without a backup; closing the main window ends it after
    ''' AutoBackup has copied the data files to a backup folder beside the program.
    ''' </summary>
    <Fact>
    Public Sub ExitEndsTheProgramAndClosingTheWindowBacksUp()
        If Child.InParent(Me) Then Return
        AssertEnded(Child.Run("SystemTests.CloseFromTheMenu"))
        Assert.Empty(Backups(Child.Beside("")))
        AssertEnded(Child.Run("SystemTests.AddHouseAndCloseTheWindow"))
        Assert.Equal(File.ReadAllBytes(Child.Beside("RentalGuyD.mta")), File.ReadAllBytes(Path.Combine(Backups(Child.Beside("")).Single(), "mta3.mta")))
        NoBackups()
    End Sub

    ''' <summary>A start on fresh files with the empty BG.mta of a new installation; its question answered Yes.</summary>
    Public Shared Sub StartANewInstallation()
        File.WriteAllText(Child.Beside("BG.mta"), "")
        Made.Answer(Sub() App.Main(), Nothing)
    End Sub

    ''' <summary>
    ''' The first start of a new installation offers to restore the backup that closing the
    ''' window left beside the program; Yes restores it and ends the program.
    ''' </summary>
    <Fact>
    Public Sub FirstStartRestoresTheBackupBesideTheProgram()
        If Child.InParent(Me) Then Return
        AssertEnded(Child.Run("SystemTests.AddHouseAndCloseTheWindow"))
        AssertEnded(Child.Run("SystemTests.StartANewInstallation"))
        NoBackups()
        Assert.Equal({"Elm House"}, Houses())
    End Sub

    ''' <summary>
    ''' Settings > Normal saves the date format and currency to S and puts them in force at once:
    ''' the date boxes take the format's mask, and the day view shows its day in that format.
    ''' </summary>
    <Fact>
    Public Sub GeneralSettingsChangeHowDatesShow()
        If Child.InParent(Me) Then Return
        Dim Main As MDI_Main = App.Main()
        Dim Boxes As Dialogs = Made.Answer(Sub() Main.SettingsMenu_Normal.PerformClick(), Sub(Open)
                                                                                              Dim General As Setting_General = Open
                                                                                              General.CombFormatDate.SelectedIndex = General.CombFormatDate.FindStringExact("dd.MM.yyyy")
                                                                                              General.TxtCurrenceTitle.Text = "€"
                                                                                              General.SaveBut.PerformClick()
                                                                                          End Sub)
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String49}, Boxes.Texts)
        Assert.Equal({"dd.MM.yyyy", "€", "00.00.0000"}, {TheDataSet.Tables("S").Rows(0)("Dateformat"), TheDataSet.Tables("S").Rows(0)("CurrenceTitle"), MaskDateformatStr})
        Made.View(Of Calender)().Button1.PerformClick()
        Assert.StartsWith(Format(Today, "dd.MM.yyyy") & " ", Made.View(Of Calender_Day)().LblTheDay.Text)
    End Sub

    ''' <summary>Settings > SMTP saves the server, port, SSL, user, sender and time-out to S, in force at once.</summary>
    <Fact>
    Public Sub SmtpSettingsAreSaved()
        If Child.InParent(Me) Then Return
        Made.Answer(Sub() App.Main().SettingsMenu_SMTP.PerformClick(), Sub(Open)
                                                                          Dim Smtp As Setting_SMTP = Open
                                                                          Smtp.TxtSMTPServer.Text = "mail.example.com"
                                                                          Smtp.NumericPort.Value = 587
                                                                          Smtp.CheckSSL.Checked = True
                                                                          Smtp.TxtUsername.Text = "ann"
                                                                          Smtp.TxtEmailAddress.Text = "ann@example.com"
                                                                          Smtp.NumericTime.Value = 5
                                                                          Smtp.SaveBut.PerformClick()
                                                                      End Sub)
        Dim S As DataRow = TheDataSet.Tables("S").Rows(0)
        Assert.Equal(New Object() {"mail.example.com", 587, True, "ann", "ann@example.com", 5}, {S("SMTPServer"), CInt(S("SmtpPort")), S("SSLYn"), S("UserName"), S("EmailAddressFrom"), CInt(S("Timeout"))})
    End Sub

    ''' <summary>
    ''' When the database connection cannot be opened, as it is open already, the Save of Backup's
    ''' automatic settings and of Settings > SMTP reports the error and not that the settings were
    ''' saved.
    ''' </summary>
    <Fact>
    Public Sub SettingsThatCannotBeSavedAreNotReportedSaved()
        If Child.InParent(Me) Then Return
        NoBackups()
        App.Main()
        Dim Failed As Action(Of Form) = Sub(Open)
                                            If TypeOf Open Is Backup Then CType(Open, Backup).Button1.PerformClick() : Open.Close() : Return
                                            strConn.Open()
                                            MoneyTests.Control(Open, "SaveBut").PerformClick()
                                            MoneyTests.Control(Open, "CancelBut").PerformClick()
                                        End Sub
        For Each Item As ToolStripItem In {App.Main().FileMenu_Backup, App.Main().SettingsMenu_SMTP}
            Dim Boxes As Dialogs = Made.Answer(Sub() Item.PerformClick(), Failed)
            Assert.StartsWith(TalroNex.My.Resources.MsgBoxGeneral.String31, Boxes.Texts(0))
            Assert.DoesNotContain(TalroNex.My.Resources.MsgBoxGeneral.String49, Boxes.Texts)
        Next
    End Sub

    ''' <summary>Help > Import from RentalMate with the file Name beside the program.</summary>
    Private Shared Function RentalMateImport(ByVal Name As String) As Dialogs
        Return Made.Answer(Sub() App.Main().HelpMenu_RentalMateTransfer.PerformClick(), Sub(Open)
                                                                                            Dim Mate As RentalMateTransfer = Open
                                                                                            Mate.TxtBackupPath.Text = Child.Beside(Name)
                                                                                            Mate.ButGo.PerformClick()
                                                                                            Mate.CancelBut.PerformClick()
                                                                                        End Sub)
    End Function

    ''' <summary>
    ''' Help > Import from RentalMate with a file that is not there says so and imports nothing.
    ''' </summary>
    <Fact>
    Public Sub RentalMateImportRefusesAMissingFile()
        If Child.InParent(Me) Then Return
        Dim Boxes As Dialogs = RentalMateImport("Missing.mdb")
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String43}, Boxes.Texts)
        GetHouse()
        Assert.Equal(0, TheDataSet.Tables("H").Rows.Count)
    End Sub

    ''' <summary>
    ''' Help > Import from RentalMate with a file that is not a RentalMate database says the
    ''' transfer failed and imports nothing.
    ''' </summary>
    <Fact>
    Public Sub RentalMateImportReportsAFileItCannotRead()
        If Child.InParent(Me) Then Return
        File.WriteAllText(Child.Beside("NotRentalMate.mdb"), "not a database")
        Dim Boxes As Dialogs = RentalMateImport("NotRentalMate.mdb")
        Assert.StartsWith(TalroNex.My.Resources.MsgBoxGeneral.String11, Boxes.Texts.Single())
        GetHouse()
        Assert.Equal(0, TheDataSet.Tables("H").Rows.Count)
    End Sub

    ''' <summary>
    ''' Add > Checkup records an inspection of Oak House with a new area, a comment on an item that
    ''' was not selected (Add_HouseInspectionCommand) and a photo, which the Photos tab's buttons
    ''' add and a double-click shows; AN.mta takes its number and the next one is offered. In the
    ''' next inspection, of Ash House, Import (Add_HouseInspection) takes Oak House's areas.
    ''' </summary>
    <Fact>
    Public Sub RecordsAnInspectionAndImportsItsAreas()
        If Child.InParent(Me) Then Return
        App.Main()
        MoneyTests.AddHouse("Oak House")
        MoneyTests.AddHouse("Ash House")
        Dim Areas As New List(Of String), Offered As String = "", Inside As Boolean, Shown As Drawing.Size
        Made.Answer(Sub() App.Main().AddMenu_Checkup.PerformClick(),
                    Sub(Open)
                        Select Case True
                            Case TypeOf Open Is Add_PaymentType
                                CType(Open, Add_PaymentType).TxtName.Text = "Garage"
                                CType(Open, Add_PaymentType).SaveBut.PerformClick()
                            Case TypeOf Open Is Add_HouseInspectionCommand
                                CType(Open, Add_HouseInspectionCommand).Txtmemo.Text = "Leaking tap"
                                CType(Open, Add_HouseInspectionCommand).SaveBut.PerformClick()
                            Case TypeOf Open Is Add_HouseInspection
                                Dim Import As Add_HouseInspection = Open
                                Import.CombHouse.SelectedIndex = Import.CombHouse.FindStringExact("Oak House")
                                Import.SaveBut.PerformClick()
                            Case TypeOf Open Is ShownPicture
                                Shown = CType(Open, ShownPicture).PictureBox1.Image.Size
                                Open.Close()
                            Case TypeOf Open Is House_Inspection
                                Dim Inspection As House_Inspection = Open
                                Inspection.CombHouse.SelectedIndex = Inspection.CombHouse.FindStringExact("Oak House")
                                Inspection.TxtPerson.Text = "Lee"
                                Inspection.ButAddListbox.PerformClick()
                                Inspection.DataGridView1.Rows(0).Selected = True
                                GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Inspection.DataGridView1, {New DataGridViewCellEventArgs(6, 1)})
                                Inspection.TabControl1.SelectedTab = Inspection.TabPage2
                                Inside = Inspection.TabPage2.ClientRectangle.Contains(Inspection.ButAddPicture.Bounds)
                                Inspection.ButAddPicture.PerformClick()
                                PropertyTests.DoubleClick(Inspection.DataGridView2, 0)
                                Inspection.SaveBut.PerformClick()
                                Offered = Inspection.TxtId.Text & " " & Inspection.CombHouse.Text
                                Inspection.ButImport.PerformClick()
                                Areas.AddRange(Inspection.ListBox1.Items.Cast(Of String)())
                                Inspection.CancelBut.PerformClick()
                            Case Else
                                PropertyTests.Picture(Open)
                        End Select
                    End Sub)
        Dim Saved As DataRow = TheDataSet.Tables("HI").Rows.Cast(Of DataRow)().Single()
        Assert.Equal(New Object() {"HI000001", "Lee", TheDataSet.Tables("H").Select("House_Name='Oak House'").Single()("House_Id")}, {Saved("HI_Id"), Saved("CheckPerson"), Saved("House_Id")})
        Dim Commented As DataRow = TheDataSet.Tables("HIAI").Select("Item_Command<>''").Single()
        Assert.Equal({"Floor", "Leaking tap"}, {Commented("Item_Name"), Commented("Item_Command")})
        Assert.True(Inside)
        Assert.Equal(New Drawing.Size(60, 40), Shown)
        Assert.Equal("HI000001", File.ReadAllLines(Child.Beside("AN.mta"))(2))
        Assert.Equal("HI000002 Ash House", Offered)
        Assert.Equal(TheDataSet.Tables("HIA").Select("", "Area_Order").Select(Function(Row) CStr(Row("Area_Name"))), Areas)
        Assert.Contains("Garage", Areas)
    End Sub

    ''' <summary>
    ''' View > Checkup lists the inspections; a double-click opens one in House_Inspection, and the
    ''' list's Delete, confirmed, deletes it.
    ''' </summary>
    <Fact>
    Public Sub ListsOpensAndDeletesAnInspection()
        If Child.InParent(Me) Then Return
        App.Main()
        MoneyTests.AddHouse("Oak House")
        Made.Answer(Sub() App.Main().AddMenu_Checkup.PerformClick(), Sub(Open)
                                                                        CType(Open, House_Inspection).TxtPerson.Text = "Lee"
                                                                        CType(Open, House_Inspection).SaveBut.PerformClick()
                                                                        CType(Open, House_Inspection).CancelBut.PerformClick()
                                                                    End Sub)
        App.Main().ViewMenu_Checkup.PerformClick()
        Dim List As DataGridControl = Made.View(Of DataGridControl)()
        Assert.Equal("HI000001", List.DGV_Up.Rows.Cast(Of DataGridViewRow)().Single().Cells(0).Value)
        Dim Opened As String = ""
        MoneyTests.OpenFromList(0, Sub(Open)
                                       Opened = CType(Open, House_Inspection).TxtId.Text & " " & CType(Open, House_Inspection).TxtPerson.Text
                                       CType(Open, House_Inspection).CancelBut.PerformClick()
                                   End Sub)
        Assert.Equal("HI000001 Lee", Opened)
        List.DGV_Up.Rows(0).Selected = True
        Made.Answer(Sub() List.ContextDeleteMenuItem.PerformClick(), Nothing)
        Assert.Equal(0, List.DGV_Up.RowCount)
        Assert.Equal(0, TheDataSet.Tables("HI").Rows.Count)
    End Sub

    ''' <summary>
    ''' A semicolon in an item's name (Add_PaymentType) or comment (Add_HouseInspectionCommand) is
    ''' part of the text: the inspection saves those items as typed, and opens with them again.
    ''' </summary>
    <Fact>
    Public Sub SavesInspectionItemsWithSemicolons()
        If Child.InParent(Me) Then Return
        App.Main()
        MoneyTests.AddHouse("Oak House")
        Made.Answer(Sub() App.Main().AddMenu_Checkup.PerformClick(),
                    Sub(Open)
                        Select Case True
                            Case TypeOf Open Is Add_PaymentType
                                CType(Open, Add_PaymentType).TxtName.Text = "Door; frame"
                                CType(Open, Add_PaymentType).SaveBut.PerformClick()
                            Case TypeOf Open Is Add_HouseInspectionCommand
                                CType(Open, Add_HouseInspectionCommand).Txtmemo.Text = "Tap; washer"
                                CType(Open, Add_HouseInspectionCommand).SaveBut.PerformClick()
                            Case Else
                                Dim Inspection As House_Inspection = Open
                                Inspection.TxtPerson.Text = "Lee"
                                Inspection.ButAddDataGrid.PerformClick()
                                GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Inspection.DataGridView1, {New DataGridViewCellEventArgs(6, 1)})
                                Inspection.SaveBut.PerformClick()
                                Inspection.CancelBut.PerformClick()
                        End Select
                    End Sub)
        Assert.Equal({"Walls", "Floor Tap; washer", "Door; frame"}, TheDataSet.Tables("HIAI").Select("Area_Id='HI000001-0'", "Item_Order").Select(Function(Row) (Row("Item_Name") & " " & Row("Item_Command")).Trim()))
        App.Main().ViewMenu_Checkup.PerformClick()
        Dim Items As String() = {}
        MoneyTests.OpenFromList(0, Sub(Open)
                                       Items = CType(Open, House_Inspection).DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(Row) CStr(Row.Cells("Check_Title").Value & " " & Row.Cells("Command").Value).Trim()).ToArray()
                                       CType(Open, House_Inspection).CancelBut.PerformClick()
                                   End Sub)
        Assert.Equal({"Walls", "Floor Tap; washer", "Door; frame"}, Items)
    End Sub

    ''' <summary>
    ''' An inspection's photo whose file has gone since keeps its stored thumbnail when the
    ''' inspection is edited and saved, and still shows when it is opened again.
    ''' </summary>
    <Fact>
    Public Sub KeepsAnInspectionPhotoWhoseFileHasGone()
        If Child.InParent(Me) Then Return
        App.Main()
        MoneyTests.AddHouse("Oak House")
        Dim Scan As String = "", Rows As Integer
        Made.Answer(Sub() App.Main().AddMenu_Checkup.PerformClick(),
                    Sub(Open)
                        If TypeOf Open IsNot House_Inspection Then Scan = PropertyTests.Picture(Open) : Return
                        Dim Inspection As House_Inspection = Open
                        Inspection.TxtPerson.Text = "Lee"
                        Inspection.TabControl1.SelectedTab = Inspection.TabPage2
                        Inspection.ButAddPicture.PerformClick()
                        Inspection.SaveBut.PerformClick()
                        Inspection.CancelBut.PerformClick()
                    End Sub)
        File.Delete(Scan)
        App.Main().ViewMenu_Checkup.PerformClick()
        MoneyTests.OpenFromList(0, Sub(Open) CType(Open, House_Inspection).SaveBut.PerformClick())
        MoneyTests.OpenFromList(0, Sub(Open)
                                       Rows = CType(Open, House_Inspection).DataGridView2.RowCount
                                       CType(Open, House_Inspection).CancelBut.PerformClick()
                                   End Sub)
        Assert.Equal(1, Rows)
    End Sub

    ''' <summary>
    ''' Of the photos c, b and a (the newest first), removing the first two, selected with an empty
    ''' cell after them, leaves a.
    ''' </summary>
    <Fact>
    Public Sub RemovesTheSelectedInspectionPhotos()
        If Child.InParent(Me) Then Return
        App.Main()
        MoneyTests.AddHouse("Oak House")
        Dim Names As String() = {"a.png", "b.png", "c.png"}, Left As String() = {}
        Made.Answer(Sub() App.Main().AddMenu_Checkup.PerformClick(),
                    Sub(Open)
                        Dim Inspection As House_Inspection = Open
                        Inspection.TabControl1.SelectedTab = Inspection.TabPage2
                        For Each Name As String In Names
                            Made.Answer(Sub() Inspection.ButAddPicture.PerformClick(), Sub(Dialog) PropertyTests.Picture(Dialog, Name))
                        Next
                        Inspection.DataGridView2.ClearSelection()
                        Inspection.DataGridView2(0, 0).Selected = True
                        Inspection.DataGridView2(1, 0).Selected = True
                        Inspection.DataGridView2(4, 0).Selected = True
                        Inspection.ButMinPicture.PerformClick()
                        Left = Inspection.DataGridView2.Rows.Cast(Of DataGridViewRow)().SelectMany(Function(Row) Row.Cells.Cast(Of DataGridViewCell)()).Where(Function(Cell) Cell.Value IsNot Nothing).Select(Function(Cell) Cell.ToolTipText).ToArray()
                        Inspection.CancelBut.PerformClick()
                    End Sub)
        Assert.Equal({"a.png"}, Left)
    End Sub

    ''' <summary>
    ''' Editing an inspection's number to that of another inspection is refused with the message
    ''' that the number is in use, and both keep their numbers.
    ''' </summary>
    <Fact>
    Public Sub RefusesTheNumberOfAnotherInspection()
        If Child.InParent(Me) Then Return
        App.Main()
        MoneyTests.AddHouse("Oak House")
        Made.Answer(Sub() App.Main().AddMenu_Checkup.PerformClick(),
                    Sub(Open)
                        For Each Person As String In {"Lee", "Kim"}
                            CType(Open, House_Inspection).TxtPerson.Text = Person
                            CType(Open, House_Inspection).SaveBut.PerformClick()
                        Next
                        CType(Open, House_Inspection).CancelBut.PerformClick()
                    End Sub)
        App.Main().ViewMenu_Checkup.PerformClick()
        Dim Second As Integer = Made.View(Of DataGridControl)().DGV_Up.Rows.Cast(Of DataGridViewRow)().Single(Function(Row) Row.Cells(0).Value = "HI000002").Index
        Dim Boxes As List(Of String) = MoneyTests.OpenFromList(Second, Sub(Open)
                                                                            CType(Open, House_Inspection).TxtId.Text = "HI000001"
                                                                            CType(Open, House_Inspection).SaveBut.PerformClick()
                                                                            CType(Open, House_Inspection).CancelBut.PerformClick()
                                                                        End Sub)
        Assert.Equal({TalroNex.My.Resources.MsgBoxGeneral.String64 & vbCrLf & vbCrLf}, Boxes)
        Assert.Equal({"HI000001 Lee", "HI000002 Kim"}, TheDataSet.Tables("HI").Select("", "HI_Id").Select(Function(Row) Row("HI_Id") & " " & Row("CheckPerson")))
    End Sub

    ''' <summary>
    ''' A second start on the same files and trial token, as the first start left them, still
    ''' counts down (30 days left) and starts the main window's trial timer, without the activation
    ''' window.
    ''' </summary>
    <Fact>
    Public Sub SecondStartStillCountsDownTheTrial()
        If Child.InParent(Me) Then Return
        App.Main()
        TheDataSet.Tables.Clear()
        Dim Second As SplashScreen1 = App.Forms.SplashScreen1
        Assert.Empty(New Dialogs().Answer(Sub() Second.Show()).Texts)
        Assert.Contains(" 30 ", " " & Second.LblReferenceNo.Text & " ")
        Assert.True(Second.ButOK.Visible AndAlso App.Forms.MDI_Main.Timer2.Enabled)
    End Sub

    ''' <summary>
    ''' Starts the program a first time, which writes the trial token, then again with the licence
    ''' code the test put in the registry; writes which windows the second start opens.
    ''' </summary>
    Public Shared Sub StartAgainWithALicenceCode()
        App.Main()
        TheDataSet.Tables.Clear()
        Made.Answer(Sub() App.Forms.SplashScreen1.Show(), Sub(Open)
                                                              Console.WriteLine(Open.Name & " / " & CurrentAppVersion)
                                                              Open.Close()
                                                          End Sub)
    End Sub

    ''' <summary>
    ''' With a made-up licence code in the registry a start does not take the Full or Basic edition:
    ''' it stays a trial, opens the activation window and ends the program.
    ''' </summary>
    <Fact>
    Public Sub MadeUpLicenceCodeIsRefused()
        If Child.InParent(Me) Then Return
        Dim Output As String
        Using Licence As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\ALVERO")
            Licence.SetValue("SetupAppG", "REF1")
            Licence.SetValue("AllUsersG", "G1234567890123456")
        End Using
        Try
            Output = Child.Run("SystemTests.StartAgainWithALicenceCode")
        Finally
            Using Licence As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\ALVERO", True)
                Licence.DeleteValue("SetupAppG")
                Licence.DeleteValue("AllUsersG")
            End Using
            File.Delete(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "RCstring.mta"))
        End Try
        AssertEnded(Output)
        Assert.Contains("ActivateApplication / Trial", Output)
    End Sub
End Class

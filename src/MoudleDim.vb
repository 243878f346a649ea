Imports System.Data.OleDb
''' <summary>
''' The globals shared by every form and module: the loaded tables, the connections to the six
''' database files beside the program, the edition and trial state, and the names of months,
''' weekdays and rental periods that SettingLoad fills for the chosen language.
''' </summary>
Module MoudleDim
    Public TheDataSet As New DataSet

    Public strConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyD.mta")
    Public strConnA As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyA.mta")
    Public strConnC As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyC.mta")
    Public strConnI As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyI.mta")
    Public strConnP As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyP.mta")
    Public strConnUB As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\RentalGuyUB.mta")

    ''' <summary>The panel shown on the right of the main window; GoToNode and the menus set it.</summary>
    Public ActiveFormName As String = ""
    ''' <summary>"Trial", "Full" or "Basic", set by SplashScreen1 from the licence codes.</summary>
    Public CurrentAppVersion As String = ""
    ''' <summary>The MaskedTextBox mask built from S.Dateformat by SettingSystem.</summary>
    Public MaskDateformatStr As String = ""
    Public TrialCheckingString As String = ""
    Public TrialDay As Integer = 0

    Public MonthStr() As String
    Public NumberStr() As String
    Public UnitStr() As String
    Public UnitSimpleStr() As String
    Public UnitSimpleStr2() As String
End Module

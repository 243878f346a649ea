' Stand-in for System.Data.OleDb with the Jet provider, which does not exist off Windows: the
' command, its parameters and OleDbType, handed on to SQLite through Mono.Data.Sqlite.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    ''' <summary>
    ''' One statement in Jet's SQL. Jet binds parameters by position whatever their names, so each
    ''' @name outside quotes becomes ? and the Parameters collection is bound in its order. Names
    ''' that start with a digit, which Jet takes bare (20240101House), are put in brackets.
    ''' </summary>
    Public Class OleDbCommand
        Implements IDisposable

        ''' <summary>Quoted text and bracketed names, which stay as they are; @names; names that start with a digit.</summary>
        Private Shared ReadOnly JetWords As New Regex("'[^']*'|\[[^\]]*\]|@\w+|\b\d+[A-Za-z_]\w*")

        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection
        Public Property Transaction As OleDbTransaction
        Private ReadOnly Connection As OleDbConnection

        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection)
            Me.CommandText = CommandText
            Me.Connection = Connection
        End Sub

        ''' <summary>Needs the connection open, as with Jet.</summary>
        Public Function ExecuteNonQuery() As Integer
            Using Command As SqliteCommand = ToSqlite()
                Return Command.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>The statement in SQLite's dialect with the parameter values bound in order.</summary>
        Friend Function ToSqlite() As SqliteCommand
            Dim Command As New SqliteCommand(JetWords.Replace(CommandText, AddressOf Translate), Connection.Sqlite)
            If Transaction IsNot Nothing Then Command.Transaction = Transaction.Sqlite
            For Each Parameter As OleDbParameter In Parameters.InOrder
                Command.Parameters.Add(New SqliteParameter With {.Value = Parameter.SqliteValue()})
            Next
            Return Command
        End Function

        Private Shared Function Translate(ByVal Word As Match) As String
            Select Case Word.Value(0)
                Case "'"c, "["c
                    Return Word.Value
                Case "@"c
                    Return "?"
                Case Else
                    Return "[" & Word.Value & "]"
            End Select
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' The program finds a parameter by its exact name to set its value; the first one of that
    ''' name wins. Binding ignores the names and follows the order of Add.
    ''' </summary>
    Public Class OleDbParameterCollection
        Friend ReadOnly InOrder As New List(Of OleDbParameter)

        Public Function Add(ByVal Parameter As OleDbParameter) As OleDbParameter
            InOrder.Add(Parameter)
            Return Parameter
        End Function

        Public Function Add(ByVal ParameterName As String, ByVal Type As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(ParameterName, Type))
        End Function

        Default Public ReadOnly Property Item(ByVal ParameterName As String) As OleDbParameter
            Get
                Dim Found As OleDbParameter = InOrder.Find(Function(Parameter) Parameter.ParameterName = ParameterName)
                If Found Is Nothing Then
                    Throw New IndexOutOfRangeException("An OleDbParameter with ParameterName '" & ParameterName & "' is not contained by this OleDbParameterCollection.")
                End If
                Return Found
            End Get
        End Property

        Public Sub Clear()
            InOrder.Clear()
        End Sub
    End Class

    Public Class OleDbParameter
        Friend ReadOnly ParameterName As String
        Public Property Value As Object

        Public Sub New(ByVal Name As String, ByVal Value As Object)
            ParameterName = Name
            Me.Value = Value
        End Sub

        ''' <summary>The value stays Nothing until the program sets it.</summary>
        Public Sub New(ByVal Name As String, ByVal DataType As OleDbType)
            ParameterName = Name
        End Sub

        ''' <summary>
        ''' The value as Jet stores it: True is -1 and False 0, also in a Text column; numbers go as
        ''' invariant text, which SQLite turns into a number in a number column (as Jet does with
        ''' a Char parameter) and keeps as written in a Text column. No value is an error.
        ''' </summary>
        Friend Function SqliteValue() As Object
            If Value Is Nothing Then Throw New InvalidOperationException("No value given for one or more required parameters.")
            If TypeOf Value Is Boolean Then Return If(CBool(Value), -1, 0)
            If TypeOf Value Is Decimal OrElse TypeOf Value Is Double OrElse TypeOf Value Is Single Then
                Return Convert.ToString(Value, CultureInfo.InvariantCulture)
            End If
            Return Value
        End Function
    End Class

    ''' <summary>The types the program names; binding takes the type from the value.</summary>
    Public Enum OleDbType
        [Integer] = 3
        [Double] = 5
        [Boolean] = 11
        BigInt = 20
        [Char] = 129
        Numeric = 131
        VarChar = 200
    End Enum
End Namespace

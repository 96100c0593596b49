' Stand-in for SQL Server Compact (System.Data.SqlServerCe), which is a Windows-only engine.
' Only the members that NorriBex calls. Every call hands the work on to SQLite through
' Mono.Data.Sqlite, on the database file named by the connection string. The T-SQL forms
' that the program's SQL uses and SQLite lacks are translated by TSql below.
Imports System.Text.RegularExpressions

Namespace System.Data.SqlServerCe

    <Flags()> Public Enum ResultSetOptions
        None = 0
        Updatable = 1
        Scrollable = 2
        Sensitive = 4
        Insensitive = 8
    End Enum

    Public Enum DbInsertOptions
        KeepCurrentPosition = 0
        PositionOnInsertedRow = 1
    End Enum

    Public Class SqlCeConnection
        Implements IDisposable

        Friend ReadOnly Inner As SqliteConnection

        Shared Sub New()
            For Each t As Type In GetType(TSql).GetNestedTypes(Reflection.BindingFlags.NonPublic)
                SqliteFunction.RegisterFunction(t)
            Next
        End Sub

        ''' <summary>"data source = path": a backslash in the path is a folder separator, as it is for the real engine.</summary>
        Public Sub New(ByVal connectionString As String)
            ' Only the data source keyword is read here; any other part of the connection string,
            ' such as a password, is ignored, where SQL Server Compact applies it.
            Dim path As String = String.Empty
            For Each part As String In connectionString.Split(";"c)
                Dim kv() As String = part.Split(New Char() {"="c}, 2)
                If kv.Length = 2 AndAlso kv(0).Trim.ToLowerInvariant = "data source" Then path = kv(1).Trim
            Next
            path = path.Replace("\"c, IO.Path.DirectorySeparatorChar)
            Inner = New SqliteConnection("Data Source=" & path & ";FailIfMissing=True;Default Timeout=30")
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Function BeginTransaction() As SqlCeTransaction
            Return New SqlCeTransaction(Inner.BeginTransaction())
        End Function

        Public Function CreateCommand() As SqlCeCommand
            Dim cmd As New SqlCeCommand
            cmd.Connection = Me
            Return cmd
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeTransaction
        Implements IDisposable

        Friend ReadOnly Inner As SqliteTransaction

        Friend Sub New(ByVal tran As SqliteTransaction)
            Inner = tran
        End Sub

        Public Sub Commit()
            Inner.Commit()
        End Sub

        Public Sub Rollback()
            Inner.Rollback()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeParameter
        Public ParameterName As String
        Public DbType As SqlDbType
        Public Value As Object

        Public Sub New(ByVal name As String, ByVal type As SqlDbType)
            ParameterName = name
            DbType = type
        End Sub
    End Class

    Public Class SqlCeParameterCollection
        Private ReadOnly items As New List(Of SqlCeParameter)

        Public Function Add(ByVal p As SqlCeParameter) As SqlCeParameter
            items.Add(p)
            Return p
        End Function

        Public Sub Clear()
            items.Clear()
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As SqlCeParameter
            Get
                Return items(index)
            End Get
        End Property

        Friend Sub CopyTo(ByVal cmd As SqliteCommand)
            cmd.Parameters.Clear()
            For Each p As SqlCeParameter In items
                ' The parameter's DbType is not passed on, so SQLite keeps the value's own type,
                ' where SQL Server Compact converts the value to that SqlDbType.
                cmd.Parameters.Add(New SqliteParameter(p.ParameterName, TSql.ToDb(p.Value)))
            Next
        End Sub
    End Class

    Public Class SqlCeCommand
        Implements IDisposable

        Friend ReadOnly Inner As New SqliteCommand
        Private mConnection As SqlCeConnection
        Private mTransaction As SqlCeTransaction
        Public CommandText As String = String.Empty
        Public CommandType As CommandType = CommandType.Text
        Public ReadOnly Parameters As New SqlCeParameterCollection

        Public Property Connection() As SqlCeConnection
            Get
                Return mConnection
            End Get
            Set(ByVal value As SqlCeConnection)
                mConnection = value
            End Set
        End Property

        Public Property Transaction() As SqlCeTransaction
            Get
                Return mTransaction
            End Get
            Set(ByVal value As SqlCeTransaction)
                mTransaction = value
            End Set
        End Property

        ''' <summary>Brings the SQLite command up to date with this one.</summary>
        Friend Function Sync() As SqliteCommand
            Inner.Connection = If(mConnection Is Nothing, Nothing, mConnection.Inner)
            Inner.Transaction = If(mTransaction Is Nothing, Nothing, mTransaction.Inner)
            If CommandType = CommandType.TableDirect Then
                Inner.CommandText = "select * from [" & CommandText.Trim & "]"
            Else
                Inner.CommandText = TSql.Translate(CommandText)
            End If
            Parameters.CopyTo(Inner)
            Return Inner
        End Function

        ''' <summary>
        ''' Does nothing here, where SQL Server Compact prepares the command on the data source.
        ''' </summary>
        Public Sub Prepare()
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Sync().ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Return Sync().ExecuteScalar()
        End Function

        Public Function ExecuteReader() As SqlCeDataReader
            Return New SqlCeDataReader(Sync().ExecuteReader())
        End Function

        Public Function ExecuteReader(ByVal behavior As CommandBehavior) As SqlCeDataReader
            Return New SqlCeDataReader(Sync().ExecuteReader(behavior))
        End Function

        ''' <summary>
        ''' The options are ignored here. A text command's rows are always read into memory and can
        ''' be scrolled, and a TableDirect command gives a set that only inserts. SQL Server Compact
        ''' honours Updatable, Scrollable and Sensitive.
        ''' </summary>
        Public Function ExecuteResultSet(ByVal options As ResultSetOptions) As SqlCeResultSet
            Return New SqlCeResultSet(Me)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeDataReader
        Implements IDisposable

        Private ReadOnly Inner As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Inner = reader
        End Sub

        Public Function Read() As Boolean
            Return Inner.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Inner.GetValue(Inner.GetOrdinal(name))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return Inner.GetValue(index)
            End Get
        End Property

        Public Function GetOrdinal(ByVal name As String) As Integer
            Return Inner.GetOrdinal(name)
        End Function

        Public Function IsDBNull(ByVal index As Integer) As Boolean
            Return Inner.IsDBNull(index)
        End Function

        Public Function GetString(ByVal index As Integer) As String
            ' CStr converts a number or date to text here, where SQL Server Compact's GetString
            ' throws for a value that is not already a string.
            Return CStr(Inner.GetValue(index))
        End Function

        Public Function GetInt32(ByVal index As Integer) As Integer
            ' CInt converts here, so a text 12 gives 12 and 12.6 gives 13, where SQL Server
            ' Compact's GetInt32 throws for a value that is not already an int.
            Return CInt(Inner.GetValue(index))
        End Function

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' A text command's rows are read at once and can be scrolled; a TableDirect command (its text
    ''' is a table name) inserts records whose ordinals are that table's column order.
    ''' </summary>
    Public Class SqlCeResultSet
        Implements IDisposable

        Private ReadOnly command As SqlCeCommand
        Private ReadOnly names As New List(Of String)
        Private ReadOnly rows As New List(Of Object())
        Private position As Integer = -1

        Friend Sub New(ByVal cmd As SqlCeCommand)
            command = cmd
            If cmd.CommandType = CommandType.TableDirect Then
                Using info As New SqliteCommand("pragma table_info([" & cmd.CommandText.Trim & "])", cmd.Connection.Inner)
                    info.Transaction = cmd.Sync().Transaction
                    Using r As SqliteDataReader = info.ExecuteReader()
                        While r.Read()
                            names.Add(CStr(r("name")))
                        End While
                    End Using
                End Using
            Else
                Load(cmd.Sync())
            End If
        End Sub

        Private Sub Load(ByVal cmd As SqliteCommand)
            names.Clear()
            rows.Clear()
            Using r As SqliteDataReader = cmd.ExecuteReader()
                For i As Integer = 0 To r.FieldCount - 1
                    names.Add(r.GetName(i))
                Next
                While r.Read()
                    Dim values(r.FieldCount - 1) As Object
                    r.GetValues(values)
                    rows.Add(values)
                End While
            End Using
            position = -1
        End Sub

        Public ReadOnly Property HasRows() As Boolean
            Get
                Return rows.Count > 0
            End Get
        End Property

        Public Function Read() As Boolean
            position += 1
            Return position < rows.Count
        End Function

        Public Function ReadFirst() As Boolean
            position = 0
            Return rows.Count > 0
        End Function

        Public Function GetOrdinal(ByVal name As String) As Integer
            For i As Integer = 0 To names.Count - 1
                If String.Compare(names(i), name, True) = 0 Then Return i
            Next
            Throw New IndexOutOfRangeException(name)
        End Function

        Public Function GetValue(ByVal ordinal As Integer) As Object
            Return rows(position)(ordinal)
        End Function

        Public Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return GetValue(ordinal) Is DBNull.Value
        End Function

        ''' <summary>
        ''' As in the reader, these getters convert with CInt, CLng and CStr, where SQL Server
        ''' Compact's typed getters do no conversion.
        ''' </summary>
        Public Function GetInt32(ByVal ordinal As Integer) As Integer
            Return CInt(GetValue(ordinal))
        End Function

        Public Function GetInt64(ByVal ordinal As Integer) As Long
            Return CLng(GetValue(ordinal))
        End Function

        Public Function GetString(ByVal ordinal As Integer) As String
            Return CStr(GetValue(ordinal))
        End Function

        Public Function CreateRecord() As SqlCeUpdatableRecord
            Return New SqlCeUpdatableRecord(names.Count)
        End Function

        Public Sub Insert(ByVal record As SqlCeUpdatableRecord)
            Insert(record, DbInsertOptions.KeepCurrentPosition)
        End Sub

        ''' <summary>Inserts the values that were set; PositionOnInsertedRow then reads the new row.</summary>
        Public Sub Insert(ByVal record As SqlCeUpdatableRecord, ByVal options As DbInsertOptions)
            Dim cols As New List(Of String)
            Dim marks As New List(Of String)
            Using cmd As New SqliteCommand()
                cmd.Connection = command.Connection.Inner
                cmd.Transaction = command.Sync().Transaction
                For i As Integer = 0 To names.Count - 1
                    If record.IsSet(i) Then
                        cols.Add("[" & names(i) & "]")
                        marks.Add("@p" & i)
                        cmd.Parameters.Add(New SqliteParameter("@p" & i, TSql.ToDb(record.Values(i))))
                    End If
                Next
                cmd.CommandText = "insert into [" & command.CommandText.Trim & "] (" & String.Join(", ", cols.ToArray) &
                                  ") values (" & String.Join(", ", marks.ToArray) & ")"
                cmd.ExecuteNonQuery()
                If options = DbInsertOptions.PositionOnInsertedRow Then
                    cmd.Parameters.Clear()
                    cmd.CommandText = "select * from [" & command.CommandText.Trim & "] where rowid = last_insert_rowid()"
                    Load(cmd)
                    position = 0
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Close and Dispose do nothing here, where SQL Server Compact releases the result set's
        ''' cursor.
        ''' </summary>
        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SqlCeUpdatableRecord
        Friend ReadOnly Values() As Object
        Private ReadOnly assigned() As Boolean

        Friend Sub New(ByVal count As Integer)
            ReDim Values(count - 1)
            ReDim assigned(count - 1)
        End Sub

        Friend Function IsSet(ByVal ordinal As Integer) As Boolean
            Return assigned(ordinal)
        End Function

        Public Sub SetValue(ByVal ordinal As Integer, ByVal value As Object)
            Values(ordinal) = value
            assigned(ordinal) = True
        End Sub

        Public Sub SetString(ByVal ordinal As Integer, ByVal value As String)
            SetValue(ordinal, value)
        End Sub

        Public Sub SetInt32(ByVal ordinal As Integer, ByVal value As Integer)
            SetValue(ordinal, value)
        End Sub

        Public Sub SetBoolean(ByVal ordinal As Integer, ByVal value As Boolean)
            SetValue(ordinal, value)
        End Sub

        Public Sub SetDateTime(ByVal ordinal As Integer, ByVal value As Date)
            SetValue(ordinal, value)
        End Sub

        Public Sub SetSqlDateTime(ByVal ordinal As Integer, ByVal value As SqlTypes.SqlDateTime)
            SetValue(ordinal, value.Value)
        End Sub
    End Class

    Public Class SqlCeDataAdapter
        Implements IDisposable

        Friend Inner As SqliteDataAdapter
        Private ReadOnly command As SqlCeCommand

        Public Sub New()
            Inner = New SqliteDataAdapter()
        End Sub

        Public Sub New(ByVal selectCommand As SqlCeCommand)
            command = selectCommand
            Inner = New SqliteDataAdapter()
        End Sub

        Public Sub New(ByVal sql As String, ByVal connectionString As String)
            command = New SqlCeCommand
            command.CommandText = sql
            command.Connection = New SqlCeConnection(connectionString)
            Inner = New SqliteDataAdapter()
        End Sub

        Public Property AcceptChangesDuringUpdate() As Boolean
            Get
                Return Inner.AcceptChangesDuringUpdate
            End Get
            Set(ByVal value As Boolean)
                Inner.AcceptChangesDuringUpdate = value
            End Set
        End Property

        Friend Function Prepared() As SqliteDataAdapter
            If command IsNot Nothing Then Inner.SelectCommand = command.Sync()
            Return Inner
        End Function

        Public Function Fill(ByVal data As DataSet) As Integer
            Return Prepared().Fill(data)
        End Function

        Public Function Update(ByVal data As DataSet) As Integer
            Return Prepared().Update(data)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeCommandBuilder
        Implements IDisposable

        Private ReadOnly Inner As SqliteCommandBuilder

        Public Sub New(ByVal adapter As SqlCeDataAdapter)
            Inner = New SqliteCommandBuilder(adapter.Prepared())
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    ''' <summary>The T-SQL of SQL Server Compact, as the program writes it, in SQLite's dialect.</summary>
    Friend Class TSql
        Private Const DateFormat As String = "yyyy-MM-dd HH:mm:ss"

        Friend Shared Function ToDb(ByVal value As Object) As Object
            ' Dates become text to whole seconds, so the fractions of a second that a SQL Server
            ' Compact datetime keeps are lost.
            If TypeOf value Is Date Then Return CDate(value).ToString(DateFormat, Globalization.CultureInfo.InvariantCulture)
            If value Is Nothing Then Return DBNull.Value
            Return value
        End Function

        ''' <summary>
        ''' "+" with a number on either side stays an addition; between anything else it joins
        ''' strings. Convert(nvarchar[(n)], x), DateAdd(d, ...), isnull and @@IDENTITY are rewritten;
        ''' space, len, getdate and dateadd are functions registered below.
        ''' </summary>
        Friend Shared Function Translate(ByVal sql As String) As String
            Dim tokens As List(Of String) = Tokenize(sql)
            ' In the outer select list a plain "t.col" is named "col", as T-SQL names it, so that
            ' ORDER BY col finds it even when a joined table has a column of that name too; a plain
            ' "col" keeps the query's spelling, as T-SQL names it (SQLite would take the table's).
            Dim depth As Integer = 0
            Dim inSelectList As Boolean = False
            For i As Integer = 0 To tokens.Count - 1
                Dim t As String = tokens(i).ToLowerInvariant
                If t = "(" Then depth += 1
                If t = ")" Then depth -= 1
                If depth = 0 AndAlso t = "select" Then inSelectList = True
                If depth = 0 AndAlso t = "from" Then inSelectList = False
                If inSelectList AndAlso depth = 0 AndAlso Regex.IsMatch(t, "^[a-z_]\w*(\.[a-z_]\w*)?$") Then
                    Dim nxt As String = Neighbour(tokens, i, 1).ToLowerInvariant
                    Dim prv As String = Neighbour(tokens, i, -1).ToLowerInvariant
                    If (nxt = "," OrElse nxt = "from") AndAlso (t.Contains(".") OrElse prv = "," OrElse prv = "select" OrElse prv = "distinct") Then tokens(i) &= " as " & tokens(i).Substring(tokens(i).IndexOf("."c) + 1)
                End If
                If t = "+" AndAlso Not (IsNumber(Neighbour(tokens, i, -1)) OrElse IsNumber(Neighbour(tokens, i, 1))) Then tokens(i) = "||"
                If t = "@@identity" Then tokens(i) = "last_insert_rowid()"
            Next
            Dim result As String = String.Concat(tokens)
            result = Regex.Replace(result, "\bconvert\s*\(\s*nvarchar\s*\(\s*(\d+)\s*\)\s*,", "nvconvert($1,", RegexOptions.IgnoreCase)
            ' Without a length, T-SQL makes an nvarchar 30 characters long, but here the text is
            ' cut at 4000.
            result = Regex.Replace(result, "\bconvert\s*\(\s*nvarchar\s*,", "nvconvert(4000,", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "\bdateadd\s*\(\s*(\w+)\s*,", "dateadd('$1',", RegexOptions.IgnoreCase)
            result = Regex.Replace(result, "\bisnull\s*\(", "ifnull(", RegexOptions.IgnoreCase)
            Return result
        End Function

        Private Shared Function IsNumber(ByVal token As String) As Boolean
            Return token.Length > 0 AndAlso (Char.IsDigit(token(0)) OrElse token(0) = "@"c AndAlso Not token.StartsWith("@@"))
        End Function

        Private Shared Function Neighbour(ByVal tokens As List(Of String), ByVal i As Integer, ByVal dir As Integer) As String
            i += dir
            While i >= 0 AndAlso i < tokens.Count
                If tokens(i).Trim.Length > 0 Then Return tokens(i)
                i += dir
            End While
            Return String.Empty
        End Function

        ''' <summary>String literals, [names], words, runs of blanks and single characters.</summary>
        Private Shared Function Tokenize(ByVal sql As String) As List(Of String)
            Dim tokens As New List(Of String)
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                Dim j As Integer = i + 1
                If c = "'"c Then
                    While j < sql.Length
                        If sql(j) = "'"c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = "'"c Then
                                j += 1
                            Else
                                Exit While
                            End If
                        End If
                        j += 1
                    End While
                    j = Math.Min(j + 1, sql.Length)
                ElseIf c = "["c Then
                    j = sql.IndexOf("]"c, i) + 1
                    If j = 0 Then j = sql.Length
                ElseIf Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "."c Then
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "@"c OrElse sql(j) = "."c)
                        j += 1
                    End While
                ElseIf Char.IsWhiteSpace(c) Then
                    While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j))
                        j += 1
                    End While
                End If
                tokens.Add(sql.Substring(i, j - i))
                i = j
            End While
            Return tokens
        End Function

        <SqliteFunction(Name:="space", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Private Class SpaceFunction
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If args(0) Is DBNull.Value OrElse CLng(args(0)) < 0 Then Return DBNull.Value
                Return New String(" "c, CInt(args(0)))
            End Function
        End Class

        <SqliteFunction(Name:="len", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Private Class LenFunction
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If args(0) Is DBNull.Value Then Return DBNull.Value
                Return CStr(args(0)).TrimEnd(" "c).Length
            End Function
        End Class

        <SqliteFunction(Name:="nvconvert", Arguments:=2, FuncType:=FunctionType.Scalar)>
        Private Class NvarcharFunction
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If args(1) Is DBNull.Value Then Return DBNull.Value
                Dim s As String = Convert.ToString(args(1), Globalization.CultureInfo.InvariantCulture)
                If s.Length > CInt(args(0)) Then s = s.Substring(0, CInt(args(0)))
                Return s
            End Function
        End Class

        <SqliteFunction(Name:="getdate", Arguments:=0, FuncType:=FunctionType.Scalar)>
        Private Class GetDateFunction
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                ' The time is text to whole seconds, without the milliseconds that T-SQL GETDATE
                ' returns.
                Return ToDb(Date.Now)
            End Function
        End Class

        <SqliteFunction(Name:="dateadd", Arguments:=3, FuncType:=FunctionType.Scalar)>
        Private Class DateAddFunction
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                Dim d As Date = CDate(args(2))
                Dim n As Integer = CInt(args(1))
                Select Case CStr(args(0)).ToLowerInvariant
                    Case "d", "dd", "day" : d = d.AddDays(n)
                    Case "hh", "hour" : d = d.AddHours(n)
                    Case "mi", "n", "minute" : d = d.AddMinutes(n)
                    ' Only day, hour and minute units are known here. T-SQL DATEADD also takes
                    ' year, month, week, second and others, which throw NotSupportedException
                    ' here.
                    Case Else : Throw New NotSupportedException(CStr(args(0)))
                End Select
                Return ToDb(d)
            End Function
        End Class
    End Class

End Namespace

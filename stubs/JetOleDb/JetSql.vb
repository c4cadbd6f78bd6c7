' Stand-in for the Jet database engine's SQL dialect and its expression functions (see OleDbConnection.vb): the Jet
' SQL the programs send is turned into SQLite's, and the Jet functions SQLite lacks are registered with Mono.Data.Sqlite.
Imports System.Globalization
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        Private Enum Kind
            Space
            Text
            Name
            Quoted
            Number
            Symbol
            Group
            Term
            Dot
        End Enum

        Private Class Token
            Public Kind As Kind
            Public Text As String
            Public Children As List(Of Token)
            Public Sub New(ByVal kind As Kind, ByVal text As String)
                Me.Kind = kind
                Me.Text = text
            End Sub
        End Class

        ' Dates are text as Mono.Data.Sqlite writes a DateTime; this form sorts and compares as the dates do.
        Friend Shared Function FormatDate(ByVal value As Date) As String
            Return value.ToString("yyyy-MM-dd HH:mm:ss.FFFFFFF", CultureInfo.InvariantCulture)
        End Function

        Private Shared ReadOnly TextTypes() As String = {"TEXT", "VARCHAR", "CHAR", "MEMO", "LONGTEXT", "CHARACTER"}

        ' Turns a Jet SQL statement into SQLite's: "..." strings, #date# literals, TOP n, & concatenation, DELETE *,
        ' table names before the columns of an UPDATE, and in CREATE/ALTER TABLE the AUTOINCREMENT type and text
        ' columns that compare without regard to case.
        Friend Shared Function ToSqlite(ByVal sql As String) As String
            Dim Position As Integer = 0
            Dim Tokens As List(Of Token) = Nest(Tokenize(sql), Position, False)
            Dim First As Integer = NextSolid(Tokens, -1)
            If First < 0 Then Return sql
            Dim Verb As String = Tokens(First).Text.ToUpperInvariant
            Dim Second As Integer = NextSolid(Tokens, First)
            If Verb = "DELETE" AndAlso Second >= 0 AndAlso Tokens(Second).Text = "*" Then Tokens.RemoveAt(Second)
            If Verb = "UPDATE" AndAlso Second >= 0 Then
                Dim Table As String = Tokens(Second).Text.Trim("["c, "]"c)
                For i As Integer = Tokens.Count - 2 To Second + 1 Step -1
                    If (Tokens(i).Kind = Kind.Name OrElse Tokens(i).Kind = Kind.Quoted) AndAlso Tokens(i + 1).Text = "." AndAlso
                        String.Equals(Tokens(i).Text.Trim("["c, "]"c), Table, StringComparison.OrdinalIgnoreCase) Then Tokens.RemoveRange(i, 2)
                Next
            End If
            Return Emit(Tokens, Verb = "CREATE" OrElse Verb = "ALTER", True)
        End Function

        Private Shared Function Tokenize(ByVal sql As String) As List(Of Token)
            Dim Tokens As New List(Of Token)
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                Dim j As Integer = i + 1
                If Char.IsWhiteSpace(c) Then
                    While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j))
                        j += 1
                    End While
                    Tokens.Add(New Token(Kind.Space, sql.Substring(i, j - i)))
                ElseIf c = "'"c OrElse c = """"c Then
                    Dim Value As New Global.System.Text.StringBuilder
                    Do While j < sql.Length
                        If sql(j) = c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = c Then
                                j += 1
                            Else
                                Exit Do
                            End If
                        End If
                        Value.Append(sql(j))
                        j += 1
                    Loop
                    j += 1
                    Tokens.Add(New Token(Kind.Text, "'" & Value.ToString.Replace("'", "''") & "'"))
                ElseIf c = "["c OrElse c = "`"c OrElse c = "#"c Then
                    j = sql.IndexOf(If(c = "["c, "]"c, c), j)
                    j = If(j < 0, sql.Length, j + 1)
                    If c = "#"c Then
                        Dim Value As Date
                        If Not Date.TryParse(sql.Substring(i + 1, j - i - 2), CultureInfo.InvariantCulture, DateTimeStyles.None, Value) Then
                            Throw New OleDbException("Syntax error in date in query expression '" & sql.Substring(i, j - i) & "'.")
                        End If
                        Tokens.Add(New Token(Kind.Text, "'" & FormatDate(Value) & "'"))
                    Else
                        Tokens.Add(New Token(Kind.Quoted, sql.Substring(i, j - i)))
                    End If
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                        j += 1
                    End While
                    Tokens.Add(New Token(Kind.Name, sql.Substring(i, j - i)))
                ElseIf Char.IsDigit(c) Then
                    While j < sql.Length AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c)
                        j += 1
                    End While
                    Tokens.Add(New Token(Kind.Number, sql.Substring(i, j - i)))
                Else
                    Tokens.Add(New Token(Kind.Symbol, c.ToString))
                End If
                i = j
            End While
            Return Tokens
        End Function

        ' Puts what stands in parentheses into Group tokens, one level each.
        Private Shared Function Nest(ByVal flat As List(Of Token), ByRef i As Integer, ByVal inner As Boolean) As List(Of Token)
            Dim Level As New List(Of Token)
            While i < flat.Count
                Dim t As Token = flat(i)
                i += 1
                If t.Text = "(" AndAlso t.Kind = Kind.Symbol Then
                    Level.Add(New Token(Kind.Group, "") With {.Children = Nest(flat, i, True)})
                ElseIf t.Text = ")" AndAlso t.Kind = Kind.Symbol AndAlso inner Then
                    Return Level
                Else
                    Level.Add(t)
                End If
            End While
            Return Level
        End Function

        Private Shared Function NextSolid(ByVal level As List(Of Token), ByVal after As Integer) As Integer
            For i As Integer = after + 1 To level.Count - 1
                If level(i).Kind <> Kind.Space Then Return i
            Next
            Return -1
        End Function

        Private Shared Function PreviousSolid(ByVal level As List(Of Token), ByVal before As Integer) As Integer
            For i As Integer = before - 1 To 0 Step -1
                If level(i).Kind <> Kind.Space Then Return i
            Next
            Return -1
        End Function

        Private Shared Function IsWord(ByVal level As List(Of Token), ByVal i As Integer, ByVal ParamArray words() As String) As Boolean
            Return i >= 0 AndAlso level(i).Kind = Kind.Name AndAlso Array.IndexOf(words, level(i).Text.ToUpperInvariant) >= 0
        End Function

        Private Shared Function Emit(ByVal level As List(Of Token), ByVal ddl As Boolean, ByVal top As Boolean) As String
            ' SELECT [DISTINCT] TOP n: LIMIT n at the end of this select.
            Dim Limit As String = Nothing
            Dim a As Integer = NextSolid(level, -1)
            If IsWord(level, a, "SELECT") Then
                Dim b As Integer = NextSolid(level, a)
                If IsWord(level, b, "DISTINCT", "ALL") Then b = NextSolid(level, b)
                Dim c As Integer = If(IsWord(level, b, "TOP"), NextSolid(level, b), -1)
                If c >= 0 AndAlso level(c).Kind = Kind.Number Then
                    ' LIMIT n gives exactly n rows, while Jet's TOP n also returns every row tied
                    ' with the last one on the ORDER BY, so a query with ties can return fewer
                    ' rows here than under Jet.
                    Limit = level(c).Text
                    level.RemoveRange(b, c - b + 1)
                End If
            End If
            ' Column types: Jet's AUTOINCREMENT is an INTEGER key here; text compares without regard to case.
            If ddl Then
                For i As Integer = level.Count - 1 To 0 Step -1
                    Dim p As Integer = PreviousSolid(level, i)
                    If p < 0 OrElse (level(p).Kind <> Kind.Name AndAlso level(p).Kind <> Kind.Quoted) Then Continue For
                    ' An INTEGER column is filled in by SQLite only when it is also the table's
                    ' INTEGER PRIMARY KEY, whereas a Jet AUTOINCREMENT or COUNTER column is
                    ' numbered whether or not it is the key.
                    If IsWord(level, i, "AUTOINCREMENT", "COUNTER") Then level(i).Text = "INTEGER"
                    If IsWord(level, i, TextTypes) Then
                        Dim n As Integer = NextSolid(level, i)
                        ' SQLite's NOCASE folds only the ASCII letters A to Z, so accented and
                        ' other non-ASCII letters still compare by case here, unlike Jet's text
                        ' comparison.
                        level.Insert(If(n >= 0 AndAlso level(n).Kind = Kind.Group, n, i) + 1, New Token(Kind.Name, " COLLATE NOCASE"))
                    End If
                Next
            End If
            ' Terms: parentheses, function calls and names with their table.
            Dim Merged As New List(Of Token)
            For Each t As Token In level
                Dim Last As Token = If(Merged.Count > 0, Merged(Merged.Count - 1), Nothing)
                If t.Kind = Kind.Group Then
                    Dim Text As String = "(" & Emit(t.Children, ddl, False) & ")"
                    If Last IsNot Nothing AndAlso Last.Kind = Kind.Name Then
                        Last.Kind = Kind.Term
                        Last.Text &= Text
                    Else
                        Merged.Add(New Token(Kind.Term, Text))
                    End If
                ElseIf t.Kind = Kind.Symbol AndAlso t.Text = "." AndAlso Last IsNot Nothing AndAlso
                    (Last.Kind = Kind.Name OrElse Last.Kind = Kind.Quoted OrElse Last.Kind = Kind.Term) Then
                    Last.Kind = Kind.Dot
                    Last.Text &= "."
                ElseIf Last IsNot Nothing AndAlso Last.Kind = Kind.Dot AndAlso t.Kind <> Kind.Space Then
                    Last.Kind = Kind.Term
                    Last.Text &= t.Text
                Else
                    Merged.Add(t)
                End If
            Next
            ' a & b: text joined, Null counting as empty (Null only when both are), compared without regard to case.
            Dim Result As New List(Of Token)
            Dim k As Integer = 0
            While k < Merged.Count
                If Merged(k).Kind = Kind.Symbol AndAlso Merged(k).Text = "&" Then
                    While Result.Count > 0 AndAlso Result(Result.Count - 1).Kind = Kind.Space
                        Result.RemoveAt(Result.Count - 1)
                    End While
                    Dim Left As String = "''"
                    If Result.Count > 0 Then
                        Left = Result(Result.Count - 1).Text
                        Result.RemoveAt(Result.Count - 1)
                    End If
                    Dim r As Integer = NextSolid(Merged, k)
                    Dim Right As String = If(r >= 0, Merged(r).Text, "''")
                    ' (a ? mark stands once, so its place in the parameter order stays)
                    Result.Add(New Token(Kind.Term, If((Left & Right).Contains("?"), "((ifnull(" & Left & ", '') || ifnull(" & Right & ", ''))",
                                                       "(coalesce(" & Left & " || " & Right & ", " & Left & ", " & Right & ")") & " COLLATE NOCASE)"))
                    ' In the ifnull form used when a ? mark is present, two Nulls join to ''
                    ' rather than to the Null that Jet gives.
                    k = If(r >= 0, r, Merged.Count)
                Else
                    Result.Add(Merged(k))
                End If
                k += 1
            End While
            If Limit IsNot Nothing Then
                Dim e As Integer = PreviousSolid(Result, Result.Count)
                If top AndAlso e >= 0 AndAlso Result(e).Text = ";" Then
                    Result.Insert(e, New Token(Kind.Name, " LIMIT " & Limit))
                Else
                    Result.Add(New Token(Kind.Name, " LIMIT " & Limit))
                End If
            End If
            Dim Sql As New Global.System.Text.StringBuilder
            For Each t As Token In Result
                Sql.Append(t.Text)
            Next
            Return Sql.ToString
        End Function

    End Class

    ' The Jet functions the programs' SQL uses that SQLite lacks (or has in another form), registered with Mono.Data.Sqlite.
    Friend NotInheritable Class JetFunctions

        Friend Shared Sub Register()
            For Each Item As Type In {GetType(JetDateFunction), GetType(JetNowFunction), GetType(JetDateAddFunction),
                                      GetType(JetInStrFunction), GetType(JetRndFunction), GetType(JetFirstFunction)}
                SqliteFunction.RegisterFunction(Item)
            Next
        End Sub

        ' A date as Jet takes it: date text as stored, or a number of days since 1899-12-30.
        Friend Shared Function ToDate(ByVal value As Object) As Date
            If TypeOf value Is String Then Return Date.Parse(CStr(value), CultureInfo.InvariantCulture)
            Return Date.FromOADate(Convert.ToDouble(value, CultureInfo.InvariantCulture))
        End Function

        Friend Shared Function ToText(ByVal value As Object) As String
            If TypeOf value Is DBNull Then Return ""
            Return Convert.ToString(value, CultureInfo.InvariantCulture)
        End Function

    End Class

    ' Date(): today at midnight.
    <SqliteFunction(Name:="Date", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class JetDateFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return JetSql.FormatDate(Date.Today)
        End Function
    End Class

    ' Now(): the date and time, to the second.
    <SqliteFunction(Name:="Now", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class JetNowFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim Value As Date = Date.Now
            Return JetSql.FormatDate(Value.AddTicks(-(Value.Ticks Mod TimeSpan.TicksPerSecond)))
        End Function
    End Class

    ' DateAdd(interval, number, date), intervals as VB's ("d", "m", "yyyy", ...).
    <SqliteFunction(Name:="DateAdd", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class JetDateAddFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If Array.Exists(args, Function(a) TypeOf a Is DBNull) Then Return DBNull.Value
            Return JetSql.FormatDate(DateAndTime.DateAdd(CStr(args(0)), Convert.ToDouble(args(1), CultureInfo.InvariantCulture), JetFunctions.ToDate(args(2))))
        End Function
    End Class

    ' InStr(text, part): 1-based place of part in text, 0 when absent, compared without regard to case.
    <SqliteFunction(Name:="InStr", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetInStrFunction
        Inherits SqliteFunction
        ''' <summary>
        ''' Only the two-argument form is registered, so Jet's forms with a start position first
        ''' (and a compare mode last) are not found here.
        ''' </summary>
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If TypeOf args(0) Is DBNull OrElse TypeOf args(1) Is DBNull Then Return DBNull.Value
            Return CLng(Strings.InStr(JetFunctions.ToText(args(0)), JetFunctions.ToText(args(1)), CompareMethod.Text))
        End Function
    End Class

    ' Rnd(n): a number from 0 up to 1; a negative n always gives the same number for the same n (the shuffle of
    ' ORDER BY Rnd(-1*[ID]*seed)), any other n the next number of the series.
    <SqliteFunction(Name:="Rnd", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetRndFunction
        Inherits SqliteFunction
        Private Shared Seed As Integer = &H50000
        Private Shared ReadOnly Lock As New Object
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim n As Single = If(TypeOf args(0) Is DBNull, 1, Convert.ToSingle(args(0), CultureInfo.InvariantCulture))
            SyncLock Lock
                If n < 0 Then
                    Dim Bits As Integer = BitConverter.ToInt32(BitConverter.GetBytes(n), 0)
                    Seed = (Bits + (Bits >> 24)) And &HFFFFFF
                End If
                If n <> 0 Then Seed = CInt((CLng(Seed) * &H43FD43FDL + &HC39EC3L) And &HFFFFFFL)
                Return Seed / 16777216.0
            End SyncLock
        End Function
    End Class

    ' First(x): the value of the group's first row.
    <SqliteFunction(Name:="First", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Friend Class JetFirstFunction
        Inherits SqliteFunction
        Public Overrides Sub [Step](ByVal args() As Object, ByVal stepNumber As Integer, ByRef contextData As Object)
            If contextData Is Nothing Then contextData = New Object() {args(0)}
        End Sub
        Public Overrides Function Final(ByVal contextData As Object) As Object
            Return If(contextData Is Nothing, DBNull.Value, DirectCast(contextData, Object())(0))
        End Function
    End Class

End Namespace

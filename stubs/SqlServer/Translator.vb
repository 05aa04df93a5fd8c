' Stands in for Microsoft SQL Server: turns T-SQL (as parsed by ScriptDom) into PostgreSQL, keeping the
' source text and rewriting only what differs (token by token, with AST rules for the larger forms).
Imports Microsoft.SqlServer.TransactSql.ScriptDom

Public Class Translator
    Inherits TSqlFragmentVisitor

    Private Class Rule
        Public First, Last As Integer
        Public Render As Func(Of String)
    End Class

    Private ReadOnly toks As IList(Of TSqlParserToken)
    Private ReadOnly rules As New Dictionary(Of Integer, List(Of Rule))
    Private ReadOnly appends As New Dictionary(Of Integer, SortedList(Of Integer, String))
    Private ReadOnly active As New HashSet(Of Rule)
    Private ReadOnly appended As New HashSet(Of Integer)
    Private seq As Integer

    ''' <summary>Renders @name / @@name; set by whoever runs the statement.</summary>
    Public Variable As Func(Of String, String)

    Public Shared ReadOnly DateParts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"year", "year"}, {"yy", "year"}, {"yyyy", "year"}, {"quarter", "quarter"}, {"qq", "quarter"}, {"q", "quarter"},
        {"month", "month"}, {"mm", "month"}, {"m", "month"}, {"dayofyear", "doy"}, {"dy", "doy"}, {"y", "doy"},
        {"day", "day"}, {"dd", "day"}, {"d", "day"}, {"week", "week"}, {"wk", "week"}, {"ww", "week"},
        {"weekday", "dow"}, {"dw", "dow"}, {"hour", "hour"}, {"hh", "hour"}, {"minute", "minute"}, {"mi", "minute"}, {"n", "minute"},
        {"second", "second"}, {"ss", "second"}, {"s", "second"}, {"millisecond", "millisecond"}, {"ms", "millisecond"},
        {"microsecond", "microsecond"}, {"mcs", "microsecond"}, {"nanosecond", "nanosecond"}, {"ns", "nanosecond"}}

    Public Sub New(fragment As TSqlFragment)
        toks = fragment.ScriptTokenStream
        fragment.Accept(Me)
    End Sub

    Public Shared Function Parse(sql As String, ByRef errors As IList(Of ParseError)) As TSqlScript
        Dim p As New TSql160Parser(True)
        Return TryCast(p.Parse(New StringReader(sql), errors), TSqlScript)
    End Function

    ' ---------------------------------------------------------------- emitting

    Public Function Text(f As TSqlFragment) As String
        If f Is Nothing Then Return ""
        Return Emit(f.FirstTokenIndex, f.LastTokenIndex)
    End Function

    Public Function Emit(first As Integer, last As Integer) As String
        Dim sb As New StringBuilder()
        Dim i = first
        While i <= last
            Dim best As Rule = Nothing
            Dim lst As List(Of Rule) = Nothing
            If rules.TryGetValue(i, lst) Then
                For Each r In lst
                    If r.Last <= last AndAlso Not active.Contains(r) AndAlso (best Is Nothing OrElse r.Last > best.Last) Then best = r
                Next
            End If
            If best IsNot Nothing Then
                active.Add(best)
                sb.Append(best.Render())
                active.Remove(best)
                AppendAfter(sb, best.Last)
                i = best.Last + 1
            Else
                sb.Append(TokenText(i))
                AppendAfter(sb, i)
                i += 1
            End If
        End While
        Return sb.ToString()
    End Function

    Private Sub AppendAfter(sb As StringBuilder, i As Integer)
        Dim a As SortedList(Of Integer, String) = Nothing
        If appends.TryGetValue(i, a) AndAlso Not appended.Contains(i) AndAlso Not ActiveCovers(i) Then
            appended.Add(i)
            For Each s In a.Values
                sb.Append(s)
            Next
        End If
    End Sub

    Private Function ActiveCovers(i As Integer) As Boolean
        For Each r In active
            If r.Last = i Then Return True
        Next
        Return False
    End Function

    ''' <summary>Starts a new rendering of the same statement (appends are emitted once per rendering).</summary>
    Public Sub Reset()
        appended.Clear()
    End Sub

    Private Sub AddRule(f As TSqlFragment, render As Func(Of String))
        AddRule(f.FirstTokenIndex, f.LastTokenIndex, render)
    End Sub
    Public Sub AddRule(first As Integer, last As Integer, render As Func(Of String))
        Dim lst As List(Of Rule) = Nothing
        If Not rules.TryGetValue(first, lst) Then lst = New List(Of Rule) : rules(first) = lst
        lst.Add(New Rule With {.First = first, .Last = last, .Render = render})
    End Sub
    Public Sub AddAppend(i As Integer, priority As Integer, s As String)
        Dim a As SortedList(Of Integer, String) = Nothing
        If Not appends.TryGetValue(i, a) Then a = New SortedList(Of Integer, String) : appends(i) = a
        seq += 1
        a.Add(priority * 10000 + seq, s)
    End Sub

    Public Shared Function Ident(s As String) As String
        Dim l = s.ToLowerInvariant()
        If l = "dbo" Then Return "public"
        Return """" & l.Replace("""", """""") & """"
    End Function

    Public Shared Function Unquote(s As String) As String
        If s.Length >= 2 AndAlso ((s(0) = "["c AndAlso s(s.Length - 1) = "]"c) OrElse (s(0) = """"c AndAlso s(s.Length - 1) = """"c)) Then
            Return s.Substring(1, s.Length - 2).Replace("]]", "]").Replace("""""", """")
        End If
        Return s
    End Function

    Private Function NextSignificant(i As Integer) As Integer
        Dim j = i + 1
        While j < toks.Count AndAlso (toks(j).TokenType = TSqlTokenType.WhiteSpace OrElse toks(j).TokenType = TSqlTokenType.SingleLineComment OrElse toks(j).TokenType = TSqlTokenType.MultilineComment)
            j += 1
        End While
        Return j
    End Function
    Private Function PrevSignificant(i As Integer) As Integer
        Dim j = i - 1
        While j >= 0 AndAlso (toks(j).TokenType = TSqlTokenType.WhiteSpace OrElse toks(j).TokenType = TSqlTokenType.SingleLineComment OrElse toks(j).TokenType = TSqlTokenType.MultilineComment)
            j -= 1
        End While
        Return j
    End Function

    Private Shared ReadOnly Renames As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"isnull", "coalesce"}, {"count_big", "count"}, {"getutcdate", "getutcdate"}, {"sysdatetime", "getdate"},
        {"newid", "newid"}, {"ceiling", "ceiling"}, {"stdev", "stddev"}, {"stdevp", "stddev_pop"}, {"var", "variance"}}

    Private Function TokenText(i As Integer) As String
        Dim t = toks(i)
        Select Case t.TokenType
            Case TSqlTokenType.QuotedIdentifier
                Dim name = Unquote(t.Text)
                If name.Equals("dbo", StringComparison.OrdinalIgnoreCase) Then Return "public"
                Return Ident(name)
            Case TSqlTokenType.Identifier
                Dim l = t.Text.ToLowerInvariant()
                If l = "dbo" Then Return "public"
                If l.StartsWith("#") Then Return Ident(l)
                Dim nx = NextSignificant(i)
                If nx < toks.Count AndAlso toks(nx).TokenType = TSqlTokenType.LeftParenthesis AndAlso Renames.ContainsKey(l) Then Return Renames(l)
                Return l
            Case TSqlTokenType.UnicodeStringLiteral
                Return t.Text.Substring(1)
            Case TSqlTokenType.Variable
                If Variable Is Nothing Then Return t.Text
                Return Variable(t.Text)
            Case TSqlTokenType.Like
                ' LIKE always becomes the case-insensitive ILIKE here, whereas in SQL Server the
                ' case sensitivity of LIKE follows the collation of the column or database.
                Return "ILIKE"
            Case TSqlTokenType.HexLiteral
                Return "'\x" & t.Text.Substring(2) & "'::bytea"
            Case TSqlTokenType.Semicolon
                Return ""
            Case TSqlTokenType.SingleLineComment
                Return t.Text.TrimEnd(ChrW(13), ChrW(10)) & vbLf
        End Select
        Return t.Text
    End Function

    ' ---------------------------------------------------------------- rules

    Public Function TypeText(dt As DataTypeReference) As String
        Dim t = SqlType.Parse(TokensText(dt))
        If t Is Nothing Then Return "text"
        Return t.PgType()
    End Function

    Public Function TokensText(f As TSqlFragment) As String
        Dim sb As New StringBuilder()
        For i = f.FirstTokenIndex To f.LastTokenIndex
            sb.Append(toks(i).Text)
        Next
        Return sb.ToString()
    End Function

    Public Overrides Sub Visit(node As QuerySpecification)
        If node.TopRowFilter IsNot Nothing Then
            Dim top = node.TopRowFilter
            AddRule(top, Function() "")
            ' With TOP ... PERCENT the TOP clause is still removed but no LIMIT is added, so every
            ' row is returned, whereas SQL Server returns only that percentage of the rows.
            If Not top.Percent Then AddAppend(node.LastTokenIndex, 5, " LIMIT (" & "{TOP" & top.FirstTokenIndex & "}" & ")")
        End If
    End Sub

    Public Overrides Sub Visit(node As ExpressionWithSortOrder)
        AddAppend(node.LastTokenIndex, 1, If(node.SortOrder = SortOrder.Descending, " NULLS LAST", " NULLS FIRST"))
    End Sub

    Public Overrides Sub Visit(node As NamedTableReference)
        If node.TableHints.Count = 0 Then Return
        Dim open = PrevSignificant(node.TableHints(0).FirstTokenIndex)
        Dim start = open
        Dim w = PrevSignificant(open)
        If w >= 0 AndAlso toks(w).TokenType = TSqlTokenType.With Then start = w
        Dim close = NextSignificant(node.TableHints(node.TableHints.Count - 1).LastTokenIndex)
        ' Table hints such as NOLOCK are removed together with their WITH and parentheses and so
        ' have no effect, whereas SQL Server applies them to locking and index choice.
        AddRule(start, close, Function() "")
    End Sub

    Public Overrides Sub Visit(node As ConvertCall)
        AddRule(node, Function() RenderConvert(node.DataType, node.Parameter, node.Style))
    End Sub
    Public Overrides Sub Visit(node As TryConvertCall)
        AddRule(node, Function() RenderConvert(node.DataType, node.Parameter, node.Style))
    End Sub
    Public Overrides Sub Visit(node As CastCall)
        AddRule(node, Function() RenderConvert(node.DataType, node.Parameter, Nothing))
    End Sub
    Public Overrides Sub Visit(node As TryCastCall)
        AddRule(node, Function() RenderConvert(node.DataType, node.Parameter, Nothing))
    End Sub

    Private Function RenderConvert(dt As DataTypeReference, p As ScalarExpression, style As ScalarExpression) As String
        Dim st = SqlType.Parse(TokensText(dt))
        Dim pg = If(st Is Nothing, "text", st.PgType())
        If style IsNot Nothing AndAlso st IsNot Nothing AndAlso pg.StartsWith("varchar") OrElse style IsNot Nothing AndAlso pg = "text" Then
            Dim fmt As String = Nothing
            ' A style not listed below is ignored and a plain CAST is used instead; styles 121 and
            ' 21 put a T between date and time here, whereas SQL Server puts a space there and
            ' uses the T only for styles 126 and 127.
            Select Case Val(TokensText(style))
                Case 112 : fmt = "YYYYMMDD"
                Case 104 : fmt = "DD.MM.YYYY"
                Case 103 : fmt = "DD/MM/YYYY"
                Case 101 : fmt = "MM/DD/YYYY"
                Case 23 : fmt = "YYYY-MM-DD"
                Case 108, 8 : fmt = "HH24:MI:SS"
                Case 120, 20 : fmt = "YYYY-MM-DD HH24:MI:SS"
                Case 121, 21, 126, 127 : fmt = "YYYY-MM-DD""T""HH24:MI:SS.MS"
            End Select
            If fmt IsNot Nothing Then Return $"standin_convert_style({Text(p)}, '{fmt}')::{pg}"
        End If
        If st IsNot Nothing AndAlso st.Kind = SqlKind.Bit Then Return $"CAST(CAST({Text(p)} AS integer) AS boolean)"
        Return $"CAST({Text(p)} AS {pg})"
    End Function

    Public Overrides Sub Visit(node As UnqualifiedJoin)
        Select Case node.UnqualifiedJoinType
            Case UnqualifiedJoinType.CrossApply
                AddRule(node, Function() Text(node.FirstTableReference) & " CROSS JOIN LATERAL " & Text(node.SecondTableReference))
            Case UnqualifiedJoinType.OuterApply
                AddRule(node, Function() Text(node.FirstTableReference) & " LEFT JOIN LATERAL " & Text(node.SecondTableReference) & " ON TRUE")
        End Select
    End Sub

    Public Overrides Sub Visit(node As ExistsPredicate)
        Dim render As Func(Of String) = Function() "EXISTS (" & Text(node.Subquery.QueryExpression) & ")"
        AddRule(node.FirstTokenIndex, node.LastTokenIndex, render)
        If toks(node.FirstTokenIndex).TokenType <> TSqlTokenType.Exists Then
            Dim p = PrevSignificant(node.FirstTokenIndex)
            If p >= 0 AndAlso toks(p).TokenType = TSqlTokenType.Exists Then AddRule(p, node.LastTokenIndex, render)
        End If
    End Sub

    ''' <summary>SQL Server converts a 0/1 next to a bit (or any typed value) to that type; PostgreSQL needs an untyped literal for it.</summary>
    Private Sub LooseLiterals(results As IEnumerable(Of ScalarExpression))
        Dim list = results.Where(Function(x) x IsNot Nothing).ToList()
        If list.All(Function(x) TypeOf x Is IntegerLiteral OrElse TypeOf x Is NullLiteral) Then Return
        For Each x In list.OfType(Of IntegerLiteral)()
            Dim v = x.Value
            AddRule(x, Function() "'" & v & "'")
        Next
    End Sub

    Public Overrides Sub Visit(node As CoalesceExpression)
        LooseLiterals(node.Expressions)
    End Sub
    Public Overrides Sub Visit(node As SearchedCaseExpression)
        LooseLiterals(node.WhenClauses.Select(Function(w) w.ThenExpression).Append(node.ElseExpression))
    End Sub
    Public Overrides Sub Visit(node As SimpleCaseExpression)
        LooseLiterals(node.WhenClauses.Select(Function(w) w.ThenExpression).Append(node.ElseExpression))
    End Sub

    Public Overrides Sub Visit(node As IIfCall)
        AddRule(node, Function() "(CASE WHEN " & Text(node.Predicate) & " THEN " & Text(node.ThenExpression) & " ELSE " & Text(node.ElseExpression) & " END)")
    End Sub

    Public Overrides Sub Visit(node As FunctionCall)
        Dim name = node.FunctionName.Value.ToLowerInvariant()
        Dim ps = node.Parameters
        If node.CallTarget IsNot Nothing AndAlso name = "value" AndAlso ps.Count = 2 Then
            AddRule(node, Function()
                              Dim target As String
                              If TypeOf node.CallTarget Is ExpressionCallTarget Then
                                  target = Text(CType(node.CallTarget, ExpressionCallTarget).Expression)
                              Else
                                  target = Text(CType(node.CallTarget, MultiPartIdentifierCallTarget).MultiPartIdentifier)
                              End If
                              Dim tn = Unquote(TokensText(ps(1)).TrimStart("N"c, "n"c)).Trim("'"c)
                              Dim st = SqlType.Parse(tn)
                              Return $"CAST(standin_xml_value(CAST({target} AS text), {Text(ps(0))}) AS {If(st Is Nothing, "text", st.PgType())})"
                          End Function)
            Return
        End If
        If node.CallTarget IsNot Nothing AndAlso (name = "exist" OrElse name = "query" OrElse name = "nodes") Then Return
        If name = "isnull" AndAlso node.CallTarget Is Nothing Then LooseLiterals(ps)
        Select Case name
            Case "count"
                If node.OverClause Is Nothing Then AddRule(node, Function() "CAST(" & Emit(node.FirstTokenIndex, node.LastTokenIndex) & " AS integer)")
            Case "dateadd", "datediff", "datepart", "datename", "datediff_big"
                If ps.Count >= 2 Then
                    Dim part = TokensText(ps(0)).Trim("'"c, "["c, "]"c)
                    Dim p As String = Nothing
                    If Not DateParts.TryGetValue(part, p) Then p = part.ToLowerInvariant()
                    AddRule(node, Function()
                                      Dim rest = String.Join(", ", ps.Skip(1).Select(Function(x) Text(x)))
                                      Return $"{If(name = "datediff_big", "datediff", name)}('{p}', {rest})"
                                  End Function)
                End If
            Case "string_agg"
                If ps.Count = 2 Then
                    AddRule(node, Function()
                                      Dim order = ""
                                      If node.WithinGroupClause IsNot Nothing AndAlso node.WithinGroupClause.OrderByClause IsNot Nothing Then
                                          order = " ORDER BY " & String.Join(", ", node.WithinGroupClause.OrderByClause.OrderByElements.Select(Function(o) Text(o)))
                                      End If
                                      Return $"string_agg(CAST({Text(ps(0))} AS text), {Text(ps(1))}{order})"
                                  End Function)
                End If
            Case "log"
                If ps.Count = 1 Then AddRule(node, Function() "ln(" & Text(ps(0)) & ")")
            Case "scope_identity", "ident_current"
                ' The table argument of IDENT_CURRENT is dropped and both calls render as
                ' scope_identity(), whereas SQL Server's IDENT_CURRENT returns the last identity
                ' value generated for the named table in any session and scope.
                AddRule(node, Function() "scope_identity()")
            Case "object_id"
                If ps.Count >= 1 Then AddRule(node, Function() "object_id(" & Text(ps(0)) & ")")
        End Select
    End Sub

    Public Overrides Sub Visit(node As GlobalVariableExpression)
        ' Without a Variable function every @@name renders as NULL, whereas SQL Server gives such
        ' a global variable its current value.
        AddRule(node, Function() If(Variable Is Nothing, "NULL", Variable(node.Name)))
    End Sub

    ''' <summary>TOP (n): the LIMIT takes the translated expression.</summary>
    Public Function Finish(sql As String) As String
        Dim k = sql.IndexOf("{TOP", StringComparison.Ordinal)
        While k >= 0
            Dim e = sql.IndexOf("}"c, k)
            Dim idx = CInt(sql.Substring(k + 4, e - k - 4))
            Dim topExpr As String = ""
            For Each lst In rules.Values
                For Each r In lst
                    If r.First = idx Then topExpr = TopExpression(idx, r.Last)
                Next
            Next
            sql = sql.Substring(0, k) & topExpr & sql.Substring(e + 1)
            k = sql.IndexOf("{TOP", StringComparison.Ordinal)
        End While
        Return sql
    End Function

    Private Function TopExpression(first As Integer, last As Integer) As String
        Dim i = NextSignificant(first)
        Return Emit(i, last)
    End Function

    ''' <summary>Translates a whole fragment (statement, expression) into PostgreSQL text.</summary>
    Public Function Translate(f As TSqlFragment) As String
        Reset()
        Return Finish(Text(f)).Trim()
    End Function
End Class

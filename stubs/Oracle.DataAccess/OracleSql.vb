' Part of the Oracle.DataAccess stand-in: turns the Oracle forms in the program's SQL into
' PostgreSQL: NVL, DECODE and the (+) outer joins. (:NAME binds, || and ROW_NUMBER() OVER are
' PostgreSQL already.)
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Oracle.DataAccess.Client
    Friend Module OracleSql
        Friend Function ToPostgreSql(strSQL As String) As String
            ' Unlike Oracle's NVL, which converts its second argument to the first one's type,
            ' PostgreSQL's COALESCE needs arguments of one common type.
            strSQL = Regex.Replace(strSQL, "\bNVL\s*\(", "COALESCE(", RegexOptions.IgnoreCase)
            strSQL = ReplaceDecode(strSQL)
            If strSQL.Contains("(+)") Then strSQL = ReplaceOuterJoins(strSQL)
            Return strSQL
        End Function

        ''' <summary>DECODE(x, a1, r1, ..., default) becomes CASE WHEN x = a1 THEN r1 ... ELSE default END.</summary>
        Private Function ReplaceDecode(strSQL As String) As String
            Dim m = Regex.Match(strSQL, "\bDECODE\s*\(", RegexOptions.IgnoreCase)
            While m.Success
                Dim lstArg = SplitArgs(strSQL, m.Index + m.Length)
                Dim intEnd As Integer = lstArg.Last().Item2
                Dim args = lstArg.Select(Function(a) ReplaceDecode(a.Item1.Trim())).ToList()
                Dim sb As New StringBuilder("CASE")
                For i = 1 To args.Count - 2 Step 2
                    ' Each WHEN compares with =, so a NULL x or search value never matches here,
                    ' unlike Oracle's DECODE, where NULL matches NULL.
                    sb.Append(" WHEN ").Append(args(0)).Append(" = ").Append(args(i)).Append(" THEN ").Append(args(i + 1))
                Next
                If args.Count Mod 2 = 0 Then sb.Append(" ELSE ").Append(args.Last())
                sb.Append(" END")
                strSQL = strSQL.Substring(0, m.Index) & sb.ToString() & strSQL.Substring(intEnd + 1)
                m = Regex.Match(strSQL, "\bDECODE\s*\(", RegexOptions.IgnoreCase)
            End While
            Return strSQL
        End Function

        ''' <summary>The arguments of a call from its open bracket to the closing one, split at the
        ''' commas outside brackets and quotes; each with the index where it ends.</summary>
        Private Function SplitArgs(strSQL As String, intStart As Integer) As List(Of Tuple(Of String, Integer))
            Dim lst As New List(Of Tuple(Of String, Integer))
            Dim intDepth As Integer = 0, blnQuote As Boolean = False, intFrom As Integer = intStart
            For i = intStart To strSQL.Length - 1
                Dim c As Char = strSQL(i)
                If c = "'"c Then
                    blnQuote = Not blnQuote
                ElseIf Not blnQuote Then
                    If c = "("c Then
                        intDepth += 1
                    ElseIf c = ","c AndAlso intDepth = 0 Then
                        lst.Add(Tuple.Create(strSQL.Substring(intFrom, i - intFrom), i))
                        intFrom = i + 1
                    ElseIf c = ")"c Then
                        If intDepth = 0 Then
                            lst.Add(Tuple.Create(strSQL.Substring(intFrom, i - intFrom), i))
                            Return lst
                        End If
                        intDepth -= 1
                    End If
                End If
            Next
            Throw New ArgumentException("unbalanced brackets: " & strSQL)
        End Function

        ''' <summary>Oracle's comma joins with (+) conditions become LEFT JOINs: each table whose
        ''' column carries (+) is joined on its (+) conditions; the others stay in WHERE.</summary>
        Private Function ReplaceOuterJoins(strSQL As String) As String
            ' Only the first FROM and the first WHERE in the text are read, so the statement must
            ' have a WHERE and its (+) joins must sit in that first FROM list.
            Dim mFrom = Regex.Match(strSQL, "\bFROM\b", RegexOptions.IgnoreCase)
            Dim mWhere = Regex.Match(strSQL, "\bWHERE\b", RegexOptions.IgnoreCase)
            Dim mTail = Regex.Match(strSQL.Substring(mWhere.Index), "\b(ORDER|GROUP)\s+BY\b", RegexOptions.IgnoreCase)
            Dim intTail As Integer = If(mTail.Success, mWhere.Index + mTail.Index, strSQL.Length)
            Dim tables = strSQL.Substring(mFrom.Index + 4, mWhere.Index - mFrom.Index - 4).Split(","c).Select(Function(t) t.Trim()).ToList()
            Dim conds = Regex.Split(strSQL.Substring(mWhere.Index + 5, intTail - mWhere.Index - 5), "\s+AND\s+", RegexOptions.IgnoreCase).
                Select(Function(c) c.Trim()).Where(Function(c) c <> "").ToList()

            Dim joins As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
            Dim inner As New List(Of String)
            For Each c In conds
                Dim m = Regex.Match(c, "(\w+)\.\w+\s*\(\+\)")
                If m.Success Then
                    If Not joins.ContainsKey(m.Groups(1).Value) Then joins(m.Groups(1).Value) = New List(Of String)
                    joins(m.Groups(1).Value).Add(c.Replace("(+)", ""))
                Else
                    inner.Add(c)
                End If
            Next

            Dim sbFrom As New StringBuilder()
            Dim sbJoin As New StringBuilder()
            For Each t In tables
                Dim strAlias As String = t.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Last()
                If joins.ContainsKey(strAlias) Then
                    sbJoin.Append(" LEFT JOIN ").Append(t).Append(" ON ").Append(String.Join(" AND ", joins(strAlias)))
                Else
                    sbFrom.Append(If(sbFrom.Length = 0, " ", " CROSS JOIN ")).Append(t)
                End If
            Next
            Return strSQL.Substring(0, mFrom.Index) & "FROM" & sbFrom.ToString() & sbJoin.ToString() &
                If(inner.Count > 0, " WHERE " & String.Join(" AND ", inner), "") & " " & strSQL.Substring(intTail)
        End Function
    End Module
End Namespace

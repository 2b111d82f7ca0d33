' Stand-in for Microsoft SQL Server for ISA Stats on machines without one: speaks TDS on 127.0.0.1 and keeps each database in a SQLite file.
' TSql.vb: splits a T-SQL batch into statements and rewrites each into SQLite's dialect.
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>One statement of a batch, ready to run.</summary>
Public Class Statement
    ''' <summary>"CREATEDB", "USE", "SET" (ignored) or "SQL" (run by SQLite).</summary>
    Public Kind As String = "SQL"
    ''' <summary>First word, upper case: SELECT, INSERT, UPDATE, DELETE, CREATE...</summary>
    Public Verb As String = ""
    ''' <summary>Database name for CREATEDB and USE.</summary>
    Public Name As String
    ''' <summary>SQLite text for SQL statements.</summary>
    Public Sql As String
    ''' <summary>Parameter names used, without '@', as spelled in the statement.</summary>
    Public Parameters As New List(Of String)
    ''' <summary>Whether the statement reads the list of databases.</summary>
    Public UsesDatabaseList As Boolean
End Class

Public Module TSql
    Private Const Opts As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant
    Private ReadOnly NameRx As String = "(""[^""]+""|[A-Za-z_][\w@#$]*)"
    Private ReadOnly NextStatementRx As New Regex("\G[ \t\r\n]*(SELECT|INSERT|UPDATE|DELETE|CREATE|DROP|ALTER|USE|GO)\b", Opts)
    ''' <summary>SQLite expression for NEWID(): a random GUID as upper-case text.</summary>
    Public Const NewIdExpr As String = "(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))"

    Public Function Parse(batch As String) As List(Of Statement)
        Dim literals As New List(Of String)
        Dim masked = Mask(batch, literals)
        Dim result As New List(Of Statement)
        For Each part In SplitStatements(masked)
            result.Add(Translate(part, literals))
        Next
        Return result
    End Function

    Private Function IsWordChar(c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c OrElse c = "$"c
    End Function

    ''' <summary>
    ''' Replaces each string literal with a placeholder (char 1, its index, char 1), turns N'..' into
    ''' '..' and [name] into "name", and drops comments, so that the rewrites below never touch text
    ''' inside literals.
    ''' </summary>
    Private Function Mask(sql As String, literals As List(Of String)) As String
        Dim sb As New StringBuilder()
        Dim i = 0
        While i < sql.Length
            Dim c = sql(i)
            If c = "'"c Then
                Dim j = i + 1
                Do
                    If j >= sql.Length Then Throw New SqlError(105, "Unclosed quotation mark after the character string '" & sql.Substring(i + 1) & "'.")
                    If sql(j) = "'"c Then
                        If j + 1 < sql.Length AndAlso sql(j + 1) = "'"c Then
                            j += 2
                            Continue Do
                        End If
                        Exit Do
                    End If
                    j += 1
                Loop
                If sb.Length > 0 AndAlso Char.ToUpperInvariant(sb(sb.Length - 1)) = "N"c AndAlso (sb.Length = 1 OrElse Not IsWordChar(sb(sb.Length - 2))) Then sb.Length -= 1
                literals.Add(sql.Substring(i, j - i + 1))
                sb.Append(ChrW(1)).Append(literals.Count - 1).Append(ChrW(1))
                i = j + 1
            ElseIf c = "["c OrElse c = """"c Then
                Dim close = If(c = "["c, "]"c, """"c)
                Dim j = sql.IndexOf(close, i + 1)
                If j < 0 Then Throw New SqlError(105, "Unclosed quotation mark after the character string '" & sql.Substring(i + 1) & "'.")
                sb.Append(""""c).Append(sql.Substring(i + 1, j - i - 1).Replace("""", """""")).Append(""""c)
                i = j + 1
            ElseIf c = "-"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "-"c Then
                While i < sql.Length AndAlso sql(i) <> ControlChars.Lf
                    i += 1
                End While
            ElseIf c = "/"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "*"c Then
                Dim j = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(j < 0, sql.Length, j + 2)
                sb.Append(" "c)
            Else
                sb.Append(c)
                i += 1
            End If
        End While
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Splits at ';' and at line breaks followed by a statement keyword (outside parentheses, and
    ''' not where a SELECT continues an INSERT, CREATE or UNION). GO lines only separate.
    ''' </summary>
    Private Function SplitStatements(masked As String) As List(Of String)
        Dim parts As New List(Of String)
        Dim cur As New StringBuilder()
        Dim depth = 0
        Dim inQuote = False
        For i = 0 To masked.Length - 1
            Dim c = masked(i)
            If c = """"c Then inQuote = Not inQuote
            If Not inQuote Then
                If c = "("c Then depth += 1
                If c = ")"c Then depth -= 1
                If c = ";"c Then
                    AddPart(parts, cur) : depth = 0
                    Continue For
                End If
                If c = ControlChars.Lf AndAlso depth <= 0 AndAlso StartsStatement(masked, i + 1, cur.ToString()) Then
                    AddPart(parts, cur) : depth = 0
                End If
            End If
            cur.Append(c)
        Next
        AddPart(parts, cur)
        Return parts
    End Function

    Private Function StartsStatement(text As String, pos As Integer, current As String) As Boolean
        Dim m = NextStatementRx.Match(text, pos)
        If Not m.Success OrElse current.Trim() = "" Then Return False
        If m.Groups(1).Value.ToUpperInvariant() = "SELECT" Then
            If Regex.IsMatch(current, "^\s*(INSERT|CREATE)\b", Opts) Then Return False
            If Regex.IsMatch(current, "\b(UNION|ALL|EXCEPT|INTERSECT|AS)\s*$", Opts) Then Return False
        End If
        Return True
    End Function

    Private Sub AddPart(parts As List(Of String), cur As StringBuilder)
        Dim s = cur.ToString().Trim()
        cur.Clear()
        If s <> "" AndAlso Not s.Equals("GO", StringComparison.OrdinalIgnoreCase) Then parts.Add(s)
    End Sub

    Private Function Unquote(name As String) As String
        Return If(name.StartsWith(""""), name.Substring(1, name.Length - 2), name)
    End Function

    Private Function Translate(s As String, literals As List(Of String)) As Statement
        Dim st As New Statement()
        st.Verb = Regex.Match(s, "^\w*").Value.ToUpperInvariant()
        Dim m = Regex.Match(s, "^CREATE\s+DATABASE\s+" & NameRx & "$", Opts)
        If m.Success Then
            st.Kind = "CREATEDB" : st.Name = Unquote(m.Groups(1).Value)
            Return st
        End If
        m = Regex.Match(s, "^USE\s+" & NameRx & "$", Opts)
        If m.Success Then
            st.Kind = "USE" : st.Name = Unquote(m.Groups(1).Value)
            Return st
        End If
        If Regex.IsMatch(s, "^SET\s+[A-Za-z_]", Opts) Then
            st.Kind = "SET"
            Return st
        End If

        ' System tables: the list of databases, and the tables of the current database.
        s = Regex.Replace(s, "(?<![\w""])""?master""?\s*\.\s*(""?dbo""?\s*)?\.\s*""?sysdatabases""?(?![\w""])", "sysdatabases", Opts)
        s = Regex.Replace(s, "(?<![\w""])(""?master""?\s*\.\s*)?""?sys""?\s*\.\s*""?databases""?(?![\w""])", "sys_databases", Opts)
        s = Regex.Replace(s, "(?<![\w""])""?dbo""?\s*\.\s*", "", Opts)
        st.UsesDatabaseList = Regex.IsMatch(s, "\bsys_?databases\b", Opts)

        s = Regex.Replace(s, "\bNEWID\s*\(\s*\)", NewIdExpr, Opts)
        s = Regex.Replace(s, "\b(n?varchar|varbinary)\s*\(\s*max\s*\)", "$1(1073741823)", Opts)
        m = Regex.Match(s, "^SELECT\s+(DISTINCT\s+)?TOP\s*\(?\s*(\d+)\s*\)?\s+", Opts)
        If m.Success Then s = "SELECT " & m.Groups(1).Value & s.Substring(m.Length) & " LIMIT " & m.Groups(2).Value
        If Regex.IsMatch(s, "^CREATE\s+TABLE\b", Opts) Then
            ' Text columns compare case-insensitively, as under SQL Server's default collation.
            s = Regex.Replace(s, "(?<=[\w""]\s+)(n?(?:var)?char|n?text|uniqueidentifier)(\s*\(\s*\d+\s*\))?(?!\s*COLLATE)(?=[\s,)])", "$0 COLLATE NOCASE", Opts)
        End If

        For Each pm As Match In Regex.Matches(s, "(?<![@\w])@([A-Za-z_#$][\w#$]*)")
            If Not st.Parameters.Contains(pm.Groups(1).Value) Then st.Parameters.Add(pm.Groups(1).Value)
        Next
        st.Sql = Regex.Replace(s, ChrW(1) & "(\d+)" & ChrW(1), Function(x) literals(Integer.Parse(x.Groups(1).Value)))
        Return st
    End Function
End Module

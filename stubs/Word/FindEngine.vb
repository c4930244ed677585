' Word stand-in: Find and Replace over a story's visible text; Word's ^ codes and wildcard syntax become .NET regular expressions.
Imports System.Text
Imports System.Text.RegularExpressions

Public Module FindEngine
    Public Const FootMark As Char = ChrW(&HF002)
    Public Const EndMark As Char = ChrW(&HF003)

    ''' <summary>The story as shown (hidden field parts left out), with each shown character's position.</summary>
    Public Function Visible(st As WdStory, ByRef map As List(Of Integer)) As String
        Dim hid = st.HiddenMap()
        Dim sb As New StringBuilder
        map = New List(Of Integer)
        For i = 0 To st.Length - 1
            If hid(i) Then Continue For
            Dim c = st.Txt(i)
            If c = ChrW(2) Then
                Dim n = TryCast(st.Tag(i), NoteTag)
                If n IsNot Nothing Then c = If(n.IsEndnote, EndMark, FootMark)
            End If
            sb.Append(c)
            map.Add(i)
        Next
        map.Add(st.Length)
        Return sb.ToString
    End Function

    Private Function CodeChar(s As String, ByRef i As Integer, inClass As Boolean) As String
        ' s(i) is the character after ^; returns a regex piece and leaves i on the last character used.
        Dim c = s(i)
        If Char.IsDigit(c) Then
            Dim j = i
            While j < s.Length AndAlso Char.IsDigit(s(j)) AndAlso j - i < 5
                j += 1
            End While
            Dim code = CInt(s.Substring(i, j - i))
            i = j - 1
            If code = 2 Then Return If(inClass, FootMark & EndMark, "[" & FootMark & EndMark & "]")
            Return Regex.Escape(ChrW(code).ToString).Replace("]", "\]")
        End If
        If (c = "u"c OrElse c = "U"c) AndAlso i + 1 < s.Length AndAlso Char.IsDigit(s(i + 1)) Then
            Dim j = i + 1
            While j < s.Length AndAlso Char.IsDigit(s(j))
                j += 1
            End While
            Dim code = CInt(s.Substring(i + 1, j - i - 1))
            i = j - 1
            Return Regex.Escape(ChrW(code).ToString)
        End If
        Select Case c
            Case "p"c : Return "\r"
            Case "t"c : Return "\t"
            Case "l"c : Return "\v"
            Case "m"c : Return "\f"
            Case "b"c : Return "\f"
            Case "n"c : Return "\x0E"
            Case "s"c : Return "\u00A0"
            Case "^"c : Return "\^"
            Case "e"c : Return If(inClass, EndMark.ToString, EndMark.ToString)
            Case "f"c : Return FootMark.ToString
            Case "g"c : Return "\x01"
            Case "d"c : Return "\x13"
            Case "~"c : Return "\x1E"
            Case "-"c : Return "\x1F"
            Case "+"c : Return "\u2014"
            Case "="c : Return "\u2013"
            Case "#"c : Return If(inClass, "0-9", "[0-9]")
            Case "$"c : Return If(inClass, "\p{L}", "\p{L}")
            Case "?"c : Return If(inClass, "\s\S", "[\s\S]")
            Case "*"c : Return "[\s\S]*?"
            Case "w"c : Return If(inClass, " \t\u3000\u00A0", "[ \t\u3000\u00A0]+")
            Case "a"c : Return "\x05"
            Case "c"c : Return "\x0E"
        End Select
        Return Regex.Escape(c.ToString)
    End Function

    ''' <summary>Find text without wildcards: literal text with ^ codes.</summary>
    Public Function PlainToRegex(s As String) As String
        Dim sb As New StringBuilder
        Dim i = 0
        While i < s.Length
            If s(i) = "^"c AndAlso i + 1 < s.Length Then
                i += 1
                sb.Append(CodeChar(s, i, False))
            ElseIf s(i) = ChrW(2) Then
                sb.Append("[" & FootMark & EndMark & "]")
            Else
                sb.Append(Regex.Escape(s(i).ToString))
            End If
            i += 1
        End While
        Return sb.ToString
    End Function

    ''' <summary>Word's wildcards: ? * @ {n,m} [..] [!..] &lt; &gt; ( ) \x and ^ codes.</summary>
    Public Function WildToRegex(s As String) As String
        Dim sb As New StringBuilder
        Dim i = 0
        While i < s.Length
            Dim c = s(i)
            Select Case c
                Case "?"c : sb.Append("[\s\S]")
                Case "*"c : sb.Append("[\s\S]*?")
                Case "@"c : sb.Append("+")
                Case "<"c : sb.Append("\b(?=\w)")
                Case ">"c : sb.Append("\b(?<=\w)")
                Case "("c, ")"c : sb.Append(c)
                Case "{"c
                    Dim j = s.IndexOf("}"c, i)
                    If j < 0 Then
                        sb.Append("\{")
                    Else
                        Dim inner = s.Substring(i + 1, j - i - 1)
                        If inner.StartsWith(",") Then inner = "0" & inner
                        sb.Append("{" & inner.Replace(";", ",") & "}")
                        i = j
                    End If
                Case "\"c
                    If i + 1 < s.Length Then
                        i += 1
                        sb.Append(Regex.Escape(s(i).ToString))
                    Else
                        sb.Append("\\")
                    End If
                Case "^"c
                    If i + 1 < s.Length Then
                        i += 1
                        sb.Append(CodeChar(s, i, False))
                    Else
                        sb.Append("\^")
                    End If
                Case "["c
                    Dim j = i + 1
                    Dim cls As New StringBuilder("[")
                    If j < s.Length AndAlso s(j) = "!"c Then
                        cls.Append("^") : j += 1
                    End If
                    Dim first = True
                    While j < s.Length AndAlso s(j) <> "]"c
                        Dim d = s(j)
                        If d = "\"c AndAlso j + 1 < s.Length Then
                            j += 1
                            cls.Append(If(Char.IsLetterOrDigit(s(j)), s(j).ToString, "\" & s(j)))
                        ElseIf d = "^"c AndAlso j + 1 < s.Length Then
                            j += 1
                            cls.Append(CodeChar(s, j, True))
                        ElseIf d = "-"c AndAlso Not first AndAlso j + 1 < s.Length AndAlso s(j + 1) <> "]"c Then
                            cls.Append("-")
                        ElseIf d = "["c OrElse d = "-"c OrElse d = "\"c OrElse d = "^"c Then
                            cls.Append("\" & d)
                        ElseIf d = ChrW(2) Then
                            cls.Append(FootMark & EndMark)
                        Else
                            cls.Append(d)
                        End If
                        first = False
                        j += 1
                    End While
                    cls.Append("]")
                    sb.Append(cls.ToString)
                    i = j
                Case ChrW(2)
                    sb.Append("[" & FootMark & EndMark & "]")
                Case Else
                    sb.Append(Regex.Escape(c.ToString))
            End Select
            i += 1
        End While
        Return sb.ToString
    End Function

    ''' <summary>Replacement text: ^ codes, ^&amp; for the match, and with wildcards \n for groups.</summary>
    Public Function ReplacementText(repl As String, m As Match, wild As Boolean, clip As String) As String
        Dim sb As New StringBuilder
        Dim i = 0
        While i < repl.Length
            Dim c = repl(i)
            If c = "^"c AndAlso i + 1 < repl.Length Then
                i += 1
                Dim d = repl(i)
                If Char.IsDigit(d) Then
                    Dim j = i
                    While j < repl.Length AndAlso Char.IsDigit(repl(j)) AndAlso j - i < 5
                        j += 1
                    End While
                    sb.Append(ChrW(CInt(repl.Substring(i, j - i))))
                    i = j - 1
                Else
                    Select Case d
                        Case "p"c : sb.Append(WdStory.CR)
                        Case "t"c : sb.Append(vbTab)
                        Case "l"c : sb.Append(ChrW(11))
                        Case "m"c : sb.Append(ChrW(12))
                        Case "s"c : sb.Append(ChrW(&HA0))
                        Case "&"c : sb.Append(m.Value)
                        ' ^c gives the clipboard's plain text in this stub. Word inserts the
                        ' clipboard contents with their formatting.
                        Case "c"c : sb.Append(clip)
                        Case "+"c : sb.Append(ChrW(&H2014))
                        Case "="c : sb.Append(ChrW(&H2013))
                        Case Else : sb.Append(d)
                    End Select
                End If
            ElseIf wild AndAlso c = "\"c AndAlso i + 1 < repl.Length Then
                i += 1
                If Char.IsDigit(repl(i)) Then sb.Append(m.Groups(AscW(repl(i)) - 48).Value) Else sb.Append(repl(i))
            Else
                sb.Append(c)
            End If
            i += 1
        End While
        Return sb.ToString.Replace(FootMark, ChrW(2)).Replace(EndMark, ChrW(2))
    End Function

    Public Function NormalizeWidth(s As String) As String
        Dim a = s.ToCharArray
        For i = 0 To a.Length - 1
            Dim c = AscW(a(i))
            If c >= &HFF01 AndAlso c <= &HFF5E Then a(i) = ChrW(c - &HFEE0)
            If c = &H3000 Then a(i) = " "c
        Next
        Return New String(a)
    End Function
End Module

''' <summary>One search: pattern, options and format criteria, run over a story.</summary>
Public Class FindSpec
    Public Text As String = ""
    Public Forward As Boolean = True
    Public Wrap As Integer
    Public Wildcards As Boolean
    Public MatchCase As Boolean
    Public WholeWord As Boolean
    Public MatchByte As Boolean = True
    Public ParaCrit As New FmtBag
    Public FontCrit As New FmtBag
    Public StyleCrit As String
    Public ReplaceWith As String = ""

    Public ReadOnly Property HasCriteria As Boolean
        Get
            Return ParaCrit.V.Count > 0 OrElse FontCrit.V.Count > 0 OrElse StyleCrit IsNot Nothing
        End Get
    End Property

    Private Function Same(a As Object, b As Object) As Boolean
        If a Is Nothing OrElse b Is Nothing Then Return a Is b
        Try
            Return CDbl(a) = CDbl(b)
        Catch
            Return String.Equals(CStr(a), CStr(b))
        End Try
    End Function

    Private Function ParOk(st As WdStory, mark As Integer) As Boolean
        For Each kv In ParaCrit.V
            If Not Same(st.ParProp(mark, kv.Key), kv.Value) Then Return False
        Next
        If StyleCrit IsNot Nothing Then
            Dim sd = st.Doc.StyleByName(StyleCrit)
            If sd Is Nothing OrElse st.ParStyleName(mark) <> sd.Name Then Return False
        End If
        Return True
    End Function

    Private Function CharOk(st As WdStory, i As Integer) As Boolean
        For Each kv In FontCrit.V
            If Not Same(st.CharProp(i, kv.Key), kv.Value) Then Return False
        Next
        Return True
    End Function

    Public Function Accept(st As WdStory, a As Integer, b As Integer) As Boolean
        If Not HasCriteria Then Return True
        For Each m In st.ParMarks(a, Math.Max(b, a + 1))
            If Not ParOk(st, m) Then Return False
        Next
        For i = a To b - 1
            If Not CharOk(st, i) Then Return False
        Next
        Return True
    End Function

    Public Function BuildRegex() As Regex
        Dim pat = If(Wildcards, WildToRegex(Text), PlainToRegex(If(MatchByte, Text, NormalizeWidth(Text))))
        If WholeWord AndAlso Not Wildcards Then pat = "(?<![\p{L}\p{N}_])" & pat & "(?![\p{L}\p{N}_])"
        Dim opt = RegexOptions.None
        If Not MatchCase AndAlso Not Wildcards Then opt = RegexOptions.IgnoreCase
        Return New Regex(pat, opt)
    End Function

    ''' <summary>All matches [start, end) lying inside [a, b), in text order.</summary>
    Public Function Matches(st As WdStory, a As Integer, b As Integer, ByRef found As List(Of Match)) As List(Of Tuple(Of Integer, Integer))
        Dim r As New List(Of Tuple(Of Integer, Integer))
        found = New List(Of Match)
        If Text = "" Then
            If Not HasCriteria Then Return r
            For Each m In st.ParMarks(a, b)
                Dim ps = Math.Max(a, st.ParStartAt(m)), pe = Math.Min(b, m + 1)
                ' With only format criteria, each hit is a paragraph's whole part inside [a, b),
                ' and a paragraph with any non-matching character is skipped. Font criteria
                ' therefore never match part of a paragraph here, while Word finds each stretch of
                ' text that has the font formatting.
                If pe > ps AndAlso ParOk(st, m) AndAlso Enumerable.Range(ps, pe - ps).All(Function(i) CharOk(st, i)) Then
                    r.Add(Tuple.Create(ps, pe))
                    found.Add(Match.Empty)
                End If
            Next
            Return r
        End If
        Dim map As List(Of Integer) = Nothing
        Dim vis = Visible(st, map)
        If Not MatchByte AndAlso Not Wildcards Then vis = NormalizeWidth(vis)
        Dim rx = BuildRegex()
        Dim vi = map.BinarySearch(a)
        If vi < 0 Then vi = Not vi
        Dim m0 = rx.Match(vis, Math.Min(vi, vis.Length))
        While m0.Success
            Dim rs = map(m0.Index)
            Dim re = If(m0.Length = 0, rs, map(m0.Index + m0.Length - 1) + 1)
            If rs >= b Then Exit While
            If re <= b AndAlso m0.Length > 0 AndAlso Accept(st, rs, re) Then
                r.Add(Tuple.Create(rs, re))
                found.Add(m0)
            End If
            If m0.Length = 0 Then
                If m0.Index + 1 > vis.Length Then Exit While
                m0 = rx.Match(vis, m0.Index + 1)
            Else
                m0 = m0.NextMatch
            End If
        End While
        Return r
    End Function
End Class

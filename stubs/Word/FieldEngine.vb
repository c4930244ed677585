' Word stand-in: field insertion and result computation (SEQ, REF, NOTEREF, PAGE, PAGEREF, NUMPAGES, STYLEREF, IF, =, EQ, TOC ...).
Imports System.Text
Imports System.Text.RegularExpressions

Public Module FieldEngine
    Public Const RefError As String = "错误!未找到引用源。"

    Public Function FindSpan(st As WdStory, info As FieldInfo) As FieldSpan
        If st Is Nothing Then Return Nothing
        For Each f In st.Fields()
            If f.Info Is info Then Return f
        Next
        Return Nothing
    End Function

    ''' <summary>Inserts chr(19) code chr(20) chr(21) over [s, e) (the range text becomes the code when code is Nothing;
    ''' such an empty field has no separator until it gets a result).</summary>
    Public Function Insert(st As WdStory, s As Integer, e As Integer, code As String) As FieldInfo
        Dim fmt = If(e > s AndAlso Not WdStory.IsParEnd(st.Ch(s)), st.Fmt(s), st.FormatAt(s))
        Dim info As New FieldInfo
        If code Is Nothing Then
            st.Insert(e, " " & ChrW(21), fmt)
            st.Insert(s, ChrW(19) & " ", fmt)
            st.Tag(s) = info
        Else
            st.Delete(s, e)
            st.Insert(s, ChrW(19) & " " & code & " " & ChrW(20) & ChrW(21), fmt)
            st.Tag(s) = info
            Update(st, info)
        End If
        Return info
    End Function

    Public Function CodeText(st As WdStory, f As FieldSpan) As String
        Return st.RawText(f.CodeStart, f.CodeEnd)
    End Function

    ''' <summary>The code with nested fields replaced by their results.</summary>
    Private Function EvaluatedCode(st As WdStory, f As FieldSpan) As String
        Dim sb As New StringBuilder
        Dim i = f.CodeStart
        Dim inner = st.Fields().Where(Function(x) x.Parent Is f).OrderBy(Function(x) x.S).ToList
        For Each x In inner
            If x.S > i Then sb.Append(st.RawText(i, x.S))
            sb.Append(st.TextOf(x.S, x.E + 1))
            i = x.E + 1
        Next
        If f.CodeEnd > i Then sb.Append(st.RawText(i, f.CodeEnd))
        Return sb.ToString
    End Function

    Public Function Update(st As WdStory, info As FieldInfo) As Boolean
        Dim f = FindSpan(st, info)
        If f Is Nothing OrElse info.Locked Then Return False
        info.ShowCodes = False
        For Each x In st.Fields().Where(Function(y) y.Parent Is f).Select(Function(y) y.Info).ToList
            Update(st, x)
        Next
        f = FindSpan(st, info)
        Dim code = EvaluatedCode(st, f)
        Dim kw = Tokens(code).FirstOrDefault
        If kw IsNot Nothing AndAlso (kw.ToUpper = "TOC") Then
            SetResult(st, f, BuildToc(st, f, code))
            Return True
        End If
        Dim res = Evaluate(st, f, code)
        If res Is Nothing Then Return True
        Dim frag As New Fragment With {.Text = res}
        Dim fm = If(f.Sep >= 0 AndAlso f.Sep + 1 < f.E, st.Fmt(f.Sep + 1), st.Fmt(f.S))
        For Each c In res
            frag.Fmt.Add(fm) : frag.Par.Add(FmtBag.Empty) : frag.Tag.Add(Nothing)
        Next
        SetResult(st, f, frag)
        Return True
    End Function

    Private Sub SetResult(st As WdStory, f As FieldSpan, frag As Fragment)
        Dim info = f.Info
        If f.Sep < 0 Then
            st.Insert(f.E, ChrW(20).ToString, st.Fmt(f.S))
            f = FindSpan(st, info)
        End If
        st.Delete(f.Sep + 1, f.E)
        st.InsertFragment(f.Sep + 1, frag)
    End Sub

    Public Function Tokens(code As String) As List(Of String)
        Dim r As New List(Of String)
        Dim m = Regex.Matches(code, """([^""]*)""|(\S+)")
        For Each x As Match In m
            r.Add(If(x.Groups(1).Success, x.Groups(1).Value, x.Groups(2).Value))
        Next
        Return r
    End Function

    Private Function SwitchArg(t As List(Of String), sw As String) As String
        For i = 0 To t.Count - 2
            If String.Equals(t(i), sw, StringComparison.OrdinalIgnoreCase) Then Return t(i + 1)
        Next
        Return Nothing
    End Function

    Private Function HasSwitch(t As List(Of String), sw As String) As Boolean
        Return t.Any(Function(x) String.Equals(x, sw, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Function FormatNumber(n As Integer, t As List(Of String)) As String
        Dim fmtSw As String = Nothing
        For i = 0 To t.Count - 2
            If t(i) = "\*" AndAlso Not t(i + 1).Equals("MERGEFORMAT", StringComparison.OrdinalIgnoreCase) AndAlso
               Not t(i + 1).Equals("CHARFORMAT", StringComparison.OrdinalIgnoreCase) Then fmtSw = t(i + 1)
        Next
        Dim pic = SwitchArg(t, "\#")
        If pic IsNot Nothing Then Return n.ToString(pic)
        Return NumFmt.BySwitch(n, fmtSw)
    End Function

    ''' <summary>
    ''' Only upper, lower and firstcap are handled. Word's Caps switch, which capitalises every
    ''' word, leaves the text unchanged here.
    ''' </summary>
    Private Function FormatText(s As String, t As List(Of String)) As String
        For i = 0 To t.Count - 2
            If t(i) <> "\*" Then Continue For
            Select Case t(i + 1).ToLower
                Case "upper" : s = s.ToUpper
                Case "lower" : s = s.ToLower
                Case "firstcap" : If s.Length > 0 Then s = Char.ToUpper(s(0)) & s.Substring(1)
            End Select
        Next
        Return s
    End Function

    Private Function Evaluate(st As WdStory, f As FieldSpan, code As String) As String
        Dim doc = st.Doc
        Dim t = Tokens(code)
        If t.Count = 0 Then Return Nothing
        Dim kw = t(0).ToUpper
        If kw.StartsWith("=") Then
            t(0) = t(0).Substring(1)
            kw = "="
            If t(0) = "" Then t(0) = "=" Else t.Insert(0, "=")
        End If
        Select Case kw
            Case "SEQ"
                Return SeqValue(st, f, t)
            Case "REF"
                Return RefValue(doc, st, f, t, 1)
            Case "NOTEREF"
                If t.Count < 2 Then Return RefError
                Dim bm = doc.FindBookmark(t(1))
                If bm Is Nothing Then Return RefError
                For i = bm.S To Math.Max(bm.S, bm.E - 1)
                    Dim n = TryCast(bm.St.Tag(Math.Min(i, bm.St.Length - 1)), NoteTag)
                    If n IsNot Nothing Then Return doc.NoteMarkText(n)
                Next
                Return RefError
            Case "PAGE"
                Dim sw = SwitchArg(t, "\*")
                Dim txt = doc.PageNumberText(st, f.S)
                If sw Is Nothing OrElse sw.Equals("MERGEFORMAT", StringComparison.OrdinalIgnoreCase) Then Return txt
                Dim n As Integer
                If Integer.TryParse(txt, n) Then Return FormatNumber(n, t)
                Return txt
            Case "NUMPAGES"
                Return FormatNumber(doc.Layout().Pages, t)
            Case "SECTION"
                Return FormatNumber(If(st Is doc.Main, doc.SectionIndexOf(f.S), 1), t)
            Case "SECTIONPAGES"
                Dim secs = doc.SectionSpans()
                Dim si = If(st Is doc.Main, doc.SectionIndexOf(f.S), 1) - 1
                Dim a = doc.PageOf(doc.Main, secs(si).Item2)
                Dim b = doc.PageOf(doc.Main, Math.Max(secs(si).Item2, secs(si).Item3 - 1))
                Return FormatNumber(b - a + 1, t)
            Case "PAGEREF"
                If t.Count < 2 Then Return RefError
                Dim bm = doc.FindBookmark(t(1))
                If bm Is Nothing Then Return "错误!未定义书签。"
                Return doc.PageNumberText(bm.St, bm.S)
            Case "STYLEREF"
                Return StyleRefValue(st, f, t)
            Case "IF"
                Return IfValue(t)
            Case "="
                Dim expr = String.Join(" ", t.Skip(1).TakeWhile(Function(x) Not x.StartsWith("\")))
                Dim v As Double
                If Not Calc.TryEval(expr, v) Then Return "!语法错误, " & expr
                Dim pic = SwitchArg(t, "\#")
                If pic IsNot Nothing Then Return v.ToString(pic)
                Return If(v = Math.Floor(v), CLng(v).ToString, v.ToString)
            Case "EQ"
                ' Word draws EQ switches such as \f or \r as a laid-out formula. This returns only
                ' the text inside the outermost parentheses with commas removed, so \f(1,2) gives
                ' 12.
                Dim m = Regex.Match(code, "\((.*)\)", RegexOptions.Singleline)
                Return If(m.Success, m.Groups(1).Value.Replace(",", ""), "")
            Case "QUOTE"
                Return If(t.Count > 1, t(1), "")
            Case "DATE", "TIME", "CREATEDATE", "SAVEDATE", "PRINTDATE"
                Dim pic = SwitchArg(t, "\@")
                ' CREATEDATE, SAVEDATE and PRINTDATE all show the current time here, unlike Word,
                ' which shows the creation, last save and last print dates. The \@ picture goes to
                ' .NET date formatting, so a one-letter picture such as d is read as a .NET
                ' standard format (short date), not as Word's day of month.
                Return Date.Now.ToString(If(pic, If(kw = "TIME", "H:mm", "yyyy/M/d")))
            Case "MACROBUTTON"
                Return String.Join(" ", t.Skip(2))
            Case "HYPERLINK", "ADDIN", "XE", "TC", "INCLUDEPICTURE"
                Return Nothing
            Case Else
                If doc.FindBookmark(t(0)) IsNot Nothing Then Return RefValue(doc, st, f, t, 0)
                Return Nothing
        End Select
    End Function

    Private Function SeqValue(st As WdStory, f As FieldSpan, t As List(Of String)) As String
        If t.Count < 2 Then Return "错误!未指定序列。"
        Dim id = t(1)
        Dim count = 0
        Dim prevPos = -1
        Dim seqs = st.Fields().Where(Function(x) x.S <= f.S).OrderBy(Function(x) x.S).ToList
        For Each x In seqs
            Dim xt = If(x Is f, t, Tokens(EvaluatedCode(st, x)))
            If xt.Count < 2 OrElse Not xt(0).Equals("SEQ", StringComparison.OrdinalIgnoreCase) OrElse
               Not xt(1).Equals(id, StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim sLvl = SwitchArg(xt, "\s")
            Dim lv As Integer
            If sLvl IsNot Nothing AndAlso Integer.TryParse(sLvl, lv) Then
                For Each m In st.AllParMarks()
                    Dim ps = st.ParStartAt(m)
                    If ps > x.S Then Exit For
                    If ps > prevPos AndAlso st.OutlineLevel(m) <= lv Then
                        count = 0 : Exit For
                    End If
                Next
            End If
            Dim r = SwitchArg(xt, "\r")
            Dim rv As Integer
            If r IsNot Nothing AndAlso Integer.TryParse(r, rv) Then
                count = rv
            ElseIf Not HasSwitch(xt, "\c") Then
                count += 1
            End If
            prevPos = x.S
        Next
        If HasSwitch(t, "\h") Then Return ""
        Return FormatNumber(count, t)
    End Function

    Private Function RefValue(doc As WdDocument, st As WdStory, f As FieldSpan, t As List(Of String), bmIdx As Integer) As String
        If t.Count <= bmIdx + 1 AndAlso bmIdx = 1 Then Return RefError
        Dim bm = doc.FindBookmark(t(bmIdx))
        If bm Is Nothing Then Return RefError
        Dim s As String
        If HasSwitch(t, "\n") OrElse HasSwitch(t, "\r") OrElse HasSwitch(t, "\w") Then
            s = doc.ListString(bm.St, bm.St.ParEndAt(bm.S))
        Else
            s = bm.St.TextOf(bm.S, bm.E).TrimEnd(WdStory.CR, WdStory.CellMark)
        End If
        If HasSwitch(t, "\p") Then
            Dim rel = If(bm.St Is st AndAlso bm.S < f.S, "上方", "下方")
            s = If(s = "", rel, s & " " & rel)
        End If
        ' A numeric picture formats the number the result holds ("[1]" with \# [# reads "[1").
        Dim num = Regex.Match(s, "\d+")
        If SwitchArg(t, "\#") IsNot Nothing AndAlso num.Success Then Return FormatNumber(CInt(num.Value), t)
        Return FormatText(s, t)
    End Function

    Private Function StyleRefValue(st As WdStory, f As FieldSpan, t As List(Of String)) As String
        Dim doc = st.Doc
        If t.Count < 2 Then Return "错误!文档中没有指定样式的文字。"
        Dim name = t(1)
        Dim lvl As Integer
        Dim byLevel = Integer.TryParse(name, lvl)
        Dim main = doc.Main
        Dim pos = f.S
        If st IsNot main Then
            Dim sec = doc.SectionOfStory(st)
            pos = 0
            For Each s In doc.SectionSpans()
                If s.Item1 Is sec Then pos = s.Item2
            Next
            If st Is doc.FootStory OrElse st Is doc.EndStory Then
                Dim n = doc.NoteAt(st, f.S)
                If n IsNot Nothing Then pos = Math.Max(0, doc.NoteRefPos(n))
            End If
        End If
        Dim matches = Function(m As Integer) As Boolean
                          If byLevel Then
                              Dim sn = main.ParStyleName(m)
                              Dim sd = doc.StyleByName(sn)
                              Return sd IsNot Nothing AndAlso (sd.Name = "标题 " & lvl OrElse main.OutlineLevel(m) = lvl)
                          End If
                          Dim sd2 = doc.StyleByName(name)
                          Return sd2 IsNot Nothing AndAlso main.ParStyleName(m) = sd2.Name
                      End Function
        Dim marks = main.AllParMarks()
        Dim found = -1
        If st IsNot main Then
            For Each m In marks
                If main.ParStartAt(m) >= pos AndAlso matches(m) Then
                    found = m : Exit For
                End If
            Next
        End If
        If found < 0 Then
            For Each m In marks
                If main.ParStartAt(m) <= pos AndAlso matches(m) Then found = m
            Next
        End If
        If found < 0 Then
            For Each m In marks
                If matches(m) Then
                    found = m : Exit For
                End If
            Next
        End If
        If found < 0 Then Return "错误!文档中没有指定样式的文字。"
        If HasSwitch(t, "\n") OrElse HasSwitch(t, "\s") OrElse HasSwitch(t, "\r") OrElse HasSwitch(t, "\w") Then
            Dim ls = doc.ListString(main, found)
            If HasSwitch(t, "\s") Then ls = Regex.Replace(ls, "[^0-9.\-:]", "")
            Return ls
        End If
        Return main.TextOf(main.ParStartAt(found), found)
    End Function

    ''' <summary>
    ''' When the operator is = or &lt;&gt;, Word treats ? or * in the right-hand value as a wildcard
    ''' pattern. This stub compares the two tokens literally (ordinal) whenever either one is not a
    ''' number.
    ''' </summary>
    Private Function IfValue(t As List(Of String)) As String
        If t.Count < 4 Then Return ""
        Dim a = t(1), op = t(2), b = t(3)
        Dim yes = If(t.Count > 4, t(4), ""), no = If(t.Count > 5, t(5), "")
        Dim x, y As Double
        Dim cmp As Integer
        If Double.TryParse(a, x) AndAlso Double.TryParse(b, y) Then
            cmp = x.CompareTo(y)
        Else
            cmp = String.Compare(a, b, StringComparison.Ordinal)
        End If
        Dim ok As Boolean
        Select Case op
            Case "=" : ok = cmp = 0
            Case "<>" : ok = cmp <> 0
            Case "<" : ok = cmp < 0
            Case "<=" : ok = cmp <= 0
            Case ">" : ok = cmp > 0
            Case ">=" : ok = cmp >= 0
        End Select
        Return If(ok, yes, no)
    End Function

    ''' <summary>TOC result: one paragraph per heading (\o "a-b") or per caption with a SEQ of the label (\c "label").</summary>
    Private Function BuildToc(st As WdStory, f As FieldSpan, code As String) As Fragment
        ' Only the \c, \o and \b switches are read. Word's \n (omit page numbers), \t (extra
        ' styles), \h (hyperlinks) and other switches are ignored, so every line here ends with a
        ' tab and a page number.
        Dim doc = st.Doc
        Dim t = Tokens(code)
        Dim label = SwitchArg(t, "\c")
        Dim lo = 1, hi = 3
        Dim o = SwitchArg(t, "\o")
        If o IsNot Nothing Then
            Dim p = o.Split("-"c)
            Integer.TryParse(p(0), lo)
            If p.Length > 1 Then Integer.TryParse(p(1), hi) Else hi = lo
        End If
        Dim bmName = SwitchArg(t, "\b")
        Dim bm = If(bmName Is Nothing, Nothing, doc.FindBookmark(bmName))
        Dim frag As New Fragment
        Dim baseFmt = st.Fmt(f.S)
        Dim addLine = Sub(text As String, style As String)
                          For Each c In text & WdStory.CR
                              frag.Fmt.Add(baseFmt)
                              frag.Par.Add(If(c = WdStory.CR, FmtBag.Empty.With("Style", style), FmtBag.Empty))
                              frag.Tag.Add(Nothing)
                          Next
                          frag.Text &= text & WdStory.CR
                      End Sub
        Dim seqIn = Function(a As Integer, b As Integer) As Boolean
                        For Each x In st.Fields()
                            If x.S >= a AndAlso x.S < b Then
                                Dim xt = Tokens(CodeText(st, x))
                                If xt.Count > 1 AndAlso xt(0).Equals("SEQ", StringComparison.OrdinalIgnoreCase) AndAlso
                                   xt(1).Equals(label, StringComparison.OrdinalIgnoreCase) Then Return True
                            End If
                        Next
                        Return False
                    End Function
        For Each m In st.AllParMarks()
            Dim ps = st.ParStartAt(m)
            If ps >= f.S AndAlso ps <= f.E Then Continue For
            If bm IsNot Nothing AndAlso (bm.St IsNot st OrElse ps < bm.S OrElse ps >= bm.E) Then Continue For
            Dim text = st.TextOf(ps, m).Trim()
            If text = "" Then Continue For
            Dim style As String
            If label IsNot Nothing Then
                If Not seqIn(ps, m) Then Continue For
                style = "图表目录"
            Else
                Dim lv = st.OutlineLevel(m)
                If lv < lo OrElse lv > hi Then Continue For
                Dim num = doc.ListString(st, m)
                If num <> "" Then text = num & " " & text
                style = "目录 " & lv
            End If
            addLine(text & vbTab & doc.PageNumberText(st, ps), style)
        Next
        If frag.Text = "" Then addLine(If(label Is Nothing, "未找到目录项。", "未找到图形目录项。"), doc.NormalStyleName)
        Return frag
    End Function
End Module

''' <summary>Arithmetic for = fields: numbers, + - * / ^, parentheses, MOD, INT, ABS, ROUND, SUM, MIN, MAX.</summary>
Public Module Calc
    Public Function TryEval(expr As String, ByRef v As Double) As Boolean
        Try
            Dim p = 0
            v = ParseSum(expr.Replace(" ", ""), p)
            Return p >= expr.Replace(" ", "").Length
        Catch
            Return False
        End Try
    End Function

    Private Function ParseSum(s As String, ByRef p As Integer) As Double
        Dim v = ParseProd(s, p)
        While p < s.Length AndAlso (s(p) = "+"c OrElse s(p) = "-"c)
            Dim op = s(p) : p += 1
            Dim r = ParseProd(s, p)
            v = If(op = "+"c, v + r, v - r)
        End While
        Return v
    End Function

    Private Function ParseProd(s As String, ByRef p As Integer) As Double
        Dim v = ParseAtom(s, p)
        While p < s.Length AndAlso (s(p) = "*"c OrElse s(p) = "/"c OrElse s(p) = "^"c)
            Dim op = s(p) : p += 1
            Dim r = ParseAtom(s, p)
            v = If(op = "*"c, v * r, If(op = "/"c, v / r, Math.Pow(v, r)))
        End While
        Return v
    End Function

    Private Function ParseAtom(s As String, ByRef p As Integer) As Double
        If p < s.Length AndAlso s(p) = "-"c Then
            p += 1
            Return -ParseAtom(s, p)
        End If
        If p < s.Length AndAlso s(p) = "("c Then
            p += 1
            Dim v = ParseSum(s, p)
            p += 1
            Return v
        End If
        Dim st = p
        While p < s.Length AndAlso (Char.IsDigit(s(p)) OrElse s(p) = "."c)
            p += 1
        End While
        If p > st Then Return Double.Parse(s.Substring(st, p - st), Globalization.CultureInfo.InvariantCulture)
        While p < s.Length AndAlso Char.IsLetter(s(p))
            p += 1
        End While
        Dim fn = s.Substring(st, p - st).ToUpper
        If fn = "" OrElse p >= s.Length OrElse s(p) <> "("c Then Throw New FormatException
        p += 1
        Dim args As New List(Of Double)
        While p < s.Length AndAlso s(p) <> ")"c
            If s(p) = ","c Then
                p += 1
                Continue While
            End If
            args.Add(ParseSum(s, p))
        End While
        p += 1
        ' Word's = field also has AVERAGE, PRODUCT, COUNT, SIGN, IF, AND, OR, NOT, DEFINED, TRUE
        ' and FALSE, plus bookmark and cell references such as ABOVE. Any of these throws here, so
        ' TryEval fails and the field shows the syntax-error text.
        Select Case fn
            Case "MOD" : Return args(0) - args(1) * Math.Floor(args(0) / args(1))
            Case "INT" : Return Math.Floor(args(0))
            Case "ABS" : Return Math.Abs(args(0))
            Case "ROUND" : Return Math.Round(args(0), CInt(If(args.Count > 1, args(1), 0)))
            Case "SUM" : Return args.Sum
            Case "MIN" : Return args.Min
            Case "MAX" : Return args.Max
        End Select
        Throw New FormatException
    End Function
End Module

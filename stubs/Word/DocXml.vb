' Word stand-in: Range.WordOpenXML / InsertXML as a small XML package of characters with their format values.

Public Module DocXml
    Private Function Enc(b As FmtBag) As String
        Dim parts As New List(Of String)
        For Each kv In b.V
            Dim t As String
            Select Case True
                Case TypeOf kv.Value Is Integer : t = "i"
                Case TypeOf kv.Value Is Single : t = "s"
                Case TypeOf kv.Value Is Double : t = "d"
                Case TypeOf kv.Value Is Boolean : t = "b"
                Case TypeOf kv.Value Is String : t = "t"
                Case Else : Continue For
            End Select
            parts.Add(Uri.EscapeDataString(kv.Key) & "=" & t & ":" & Uri.EscapeDataString(Convert.ToString(kv.Value, Globalization.CultureInfo.InvariantCulture)))
        Next
        Return String.Join(";", parts)
    End Function

    Private Function Dec(s As String) As FmtBag
        Dim b As New FmtBag
        If String.IsNullOrEmpty(s) Then Return FmtBag.Empty
        Dim ic = Globalization.CultureInfo.InvariantCulture
        For Each p In s.Split(";"c)
            Dim eq = p.IndexOf("="c)
            If eq < 0 OrElse p.Length < eq + 3 Then Continue For
            Dim k = Uri.UnescapeDataString(p.Substring(0, eq))
            Dim v = Uri.UnescapeDataString(p.Substring(eq + 3))
            Select Case p(eq + 1)
                Case "i"c : b.V(k) = Integer.Parse(v, ic)
                Case "s"c : b.V(k) = Single.Parse(v, ic)
                Case "d"c : b.V(k) = Double.Parse(v, ic)
                Case "b"c : b.V(k) = Boolean.Parse(v)
                Case Else : b.V(k) = v
            End Select
        Next
        Return b
    End Function

    ''' <summary>
    ''' Builds one c element per character, not the Flat OPC package that Word's WordOpenXML
    ''' returns.
    ''' </summary>
    Public Function Write(frag As Fragment) As String
        Dim root As New XElement("wordStandIn")
        For i = 0 To frag.Text.Length - 1
            Dim c As New XElement("c", New XAttribute("u", AscW(frag.Text(i))))
            Dim f = Enc(frag.Fmt(i))
            If f <> "" Then c.Add(New XAttribute("f", f))
            If WdStory.IsParEnd(frag.Text(i)) Then c.Add(New XAttribute("p", Enc(frag.Par(i))))
            Dim t = frag.Tag(i)
            If TypeOf t Is FieldInfo Then c.Add(New XAttribute("field", If(DirectCast(t, FieldInfo).Locked, "locked", "")))
            If TypeOf t Is InlineShapeData Then
                Dim d = DirectCast(t, InlineShapeData)
                c.Add(New XAttribute("pic", String.Join(",", {d.Width, d.Height, d.OrigWidth, d.OrigHeight, d.LockAspect}.Select(Function(x) x.ToString(Globalization.CultureInfo.InvariantCulture)))))
            End If
            If TypeOf t Is BreakTag Then c.Add(New XAttribute("break", DirectCast(t, BreakTag).Kind))
            root.Add(c)
        Next
        Return New XDeclaration("1.0", "utf-8", "yes").ToString & root.ToString(SaveOptions.DisableFormatting)
    End Function

    ''' <summary>Reads XML made by Write (or the text of w:t runs of other WordprocessingML); a paragraph mark is added at the end, as InsertXML does.</summary>
    Public Function Parse(xml As String, doc As WdDocument) As Fragment
        Dim frag As New Fragment
        Dim x = XDocument.Parse(xml)
        Dim add = Sub(ch As Char, f As FmtBag, p As FmtBag, t As Object)
                      frag.Text &= ch
                      frag.Fmt.Add(f) : frag.Par.Add(p) : frag.Tag.Add(t)
                  End Sub
        If x.Root.Name.LocalName = "wordStandIn" Then
            For Each c In x.Root.Elements("c")
                Dim ch = ChrW(CInt(c.Attribute("u").Value))
                Dim t As Object = Nothing
                If c.Attribute("field") IsNot Nothing Then t = New FieldInfo With {.Locked = c.Attribute("field").Value = "locked"}
                If c.Attribute("pic") IsNot Nothing Then
                    Dim v = c.Attribute("pic").Value.Split(","c).Select(Function(s) Single.Parse(s, Globalization.CultureInfo.InvariantCulture)).ToArray
                    t = New InlineShapeData With {.Width = v(0), .Height = v(1), .OrigWidth = v(2), .OrigHeight = v(3), .LockAspect = CInt(v(4))}
                End If
                If c.Attribute("break") IsNot Nothing Then t = New BreakTag With {.Kind = CInt(c.Attribute("break").Value)}
                add(ch, Dec(c.Attribute("f")?.Value), Dec(c.Attribute("p")?.Value), t)
            Next
        Else
            ' Input without the wordStandIn root yields only the w:t text, plus one paragraph mark
            ' between paragraphs. Run and paragraph formatting, tabs, breaks, fields and pictures
            ' are all dropped, whereas Word's InsertXML keeps them.
            Dim first = True
            For Each p In x.Descendants.Where(Function(e) e.Name.LocalName = "p")
                If Not first Then add(WdStory.CR, FmtBag.Empty, FmtBag.Empty, Nothing)
                first = False
                For Each t In p.Descendants.Where(Function(e) e.Name.LocalName = "t")
                    For Each ch In t.Value
                        add(ch, FmtBag.Empty, FmtBag.Empty, Nothing)
                    Next
                Next
            Next
        End If
        add(WdStory.CR, FmtBag.Empty, FmtBag.Empty, Nothing)
        Return frag
    End Function
End Module

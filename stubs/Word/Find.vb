' Word stand-in: Find and Replacement objects of a Range or the Selection.
Public Class WdFind
    Implements Word.Find
    Private ReadOnly owner As WdRange
    Private ReadOnly sel As WdSelection
    Friend ReadOnly Spec As New FindSpec
    Private ReadOnly repl As New WdReplacement
    Private lastS As Integer = -1, lastE As Integer = -1
    Private lastSt As WdStory
    Private formatFlag As Boolean

    Public Sub New(owner As WdRange, sel As WdSelection)
        Me.owner = owner
        Me.sel = sel
    End Sub

    Private ReadOnly Property R As WdRange
        Get
            Return If(sel IsNot Nothing, sel.R, owner)
        End Get
    End Property

    Public Property Text As String Implements Word.Find.Text
        Get
            Return Spec.Text
        End Get
        Set(value As String)
            Spec.Text = If(value, "")
        End Set
    End Property

    Public Property Forward As Boolean Implements Word.Find.Forward
        Get
            Return Spec.Forward
        End Get
        Set(value As Boolean)
            Spec.Forward = value
        End Set
    End Property

    Public Property Wrap As Word.WdFindWrap Implements Word.Find.Wrap
        Get
            Return CType(Spec.Wrap, Word.WdFindWrap)
        End Get
        Set(value As Word.WdFindWrap)
            Spec.Wrap = CInt(value)
        End Set
    End Property

    Public Property MatchWildcards As Boolean Implements Word.Find.MatchWildcards
        Get
            Return Spec.Wildcards
        End Get
        Set(value As Boolean)
            Spec.Wildcards = value
        End Set
    End Property

    Public Property MatchByte As Boolean Implements Word.Find.MatchByte
        Get
            Return Spec.MatchByte
        End Get
        Set(value As Boolean)
            Spec.MatchByte = value
        End Set
    End Property

    Public Property Format As Boolean Implements Word.Find.Format
        Get
            Return formatFlag OrElse Spec.HasCriteria
        End Get
        Set(value As Boolean)
            formatFlag = value
        End Set
    End Property

    Public Sub ClearFormatting() Implements Word.Find.ClearFormatting
        Spec.ParaCrit = New FmtBag
        Spec.FontCrit = New FmtBag
        Spec.StyleCrit = Nothing
        formatFlag = False
    End Sub

    Public Property ParagraphFormat As Word.ParagraphFormat Implements Word.Find.ParagraphFormat
        Get
            Return New WdParagraphFormat(New BagTarget(Function() Spec.ParaCrit, Sub(b) Spec.ParaCrit = b))
        End Get
        Set(value As Word.ParagraphFormat)
            DirectCast(ParagraphFormat, WdParagraphFormat).CopyFrom(value)
        End Set
    End Property

    ''' <summary>Style criterion: a name or a Style.</summary>
    Public Property Style As Object Implements Word.Find.Style
        Get
            Return Spec.StyleCrit
        End Get
        Set(value As Object)
            ' A WdBuiltinStyle number is kept here as its digits, taken as a style name. Word
            ' takes such a number as the built-in style it names.
            Spec.StyleCrit = If(TypeOf value Is WdStyle, DirectCast(value, WdStyle).Data.Name, CStr(value))
        End Set
    End Property

    Public ReadOnly Property Replacement As Word.Replacement Implements Word.Find.Replacement
        Get
            Return repl
        End Get
    End Property

    Public Function Execute(Optional ByRef FindText As Object = Nothing, Optional ByRef MatchCase As Object = Nothing, Optional ByRef MatchWholeWord As Object = Nothing, Optional ByRef MatchWildcards As Object = Nothing, Optional ByRef MatchSoundsLike As Object = Nothing, Optional ByRef MatchAllWordForms As Object = Nothing, Optional ByRef Forward As Object = Nothing, Optional ByRef Wrap As Object = Nothing, Optional ByRef Format As Object = Nothing, Optional ByRef ReplaceWith As Object = Nothing, Optional ByRef Replace As Object = Nothing, Optional ByRef MatchKashida As Object = Nothing, Optional ByRef MatchDiacritics As Object = Nothing, Optional ByRef MatchAlefHamza As Object = Nothing, Optional ByRef MatchControl As Object = Nothing) As Boolean Implements Word.Find.Execute
        If Has(FindText) Then Spec.Text = CStr(FindText)
        If Has(MatchCase) Then Spec.MatchCase = CBool(MatchCase)
        If Has(MatchWholeWord) Then Spec.WholeWord = CBool(MatchWholeWord)
        If Has(MatchWildcards) Then Spec.Wildcards = CBool(MatchWildcards)
        If Has(Forward) Then Spec.Forward = CBool(Forward)
        If Has(Wrap) Then Spec.Wrap = CInt(Wrap)
        If Has(Format) Then formatFlag = CBool(Format)
        If Has(ReplaceWith) Then repl.Text = CStr(ReplaceWith)
        ' MatchSoundsLike, MatchAllWordForms and the options after Replace are not read in this
        ' stub. Word applies them to the search.
        Return Run(IntArg(Replace, 0))
    End Function

    ''' <summary>
    ''' Searches the range itself when it is not collapsed and not the previous match; otherwise from its end
    ''' (forward) or start (backward) to the end of the story, then, with wdFindContinue, from the other end.
    ''' </summary>
    Private Function Run(mode As Integer) As Boolean
        Dim rr = R
        Dim st = rr.St
        Dim s = rr.S, e = rr.E
        Dim scopes As New List(Of Tuple(Of Integer, Integer))
        Dim isLast = st Is lastSt AndAlso s = lastS AndAlso e = lastE
        Dim ownScope = e > s AndAlso Not isLast
        ' Only wdFindContinue wraps in this stub, so wdFindAsk searches like wdFindStop. Word
        ' instead asks the user whether to search the rest of the document.
        If mode = Word.WdReplace.wdReplaceAll AndAlso Spec.Wrap = CInt(Word.WdFindWrap.wdFindContinue) Then
            scopes.Add(Tuple.Create(0, st.Length))
        ElseIf ownScope Then
            scopes.Add(Tuple.Create(s, e))
            If Spec.Wrap = CInt(Word.WdFindWrap.wdFindContinue) AndAlso Spec.Forward Then
                scopes.Add(Tuple.Create(e, st.Length))
                scopes.Add(Tuple.Create(0, s))
            ElseIf Spec.Wrap = CInt(Word.WdFindWrap.wdFindContinue) Then
                scopes.Add(Tuple.Create(0, s))
                scopes.Add(Tuple.Create(e, st.Length))
            End If
        ElseIf Spec.Forward Then
            scopes.Add(Tuple.Create(e, st.Length))
            If Spec.Wrap = CInt(Word.WdFindWrap.wdFindContinue) Then scopes.Add(Tuple.Create(0, e))
        Else
            scopes.Add(Tuple.Create(0, s))
            If Spec.Wrap = CInt(Word.WdFindWrap.wdFindContinue) Then scopes.Add(Tuple.Create(s, st.Length))
        End If
        Dim clip = If(rr.Doc.App.ClipText, "")
        If mode = Word.WdReplace.wdReplaceAll Then
            Dim any = False
            For Each sc In scopes
                Dim found As List(Of System.Text.RegularExpressions.Match) = Nothing
                Dim ms = Spec.Matches(st, sc.Item1, sc.Item2, found)
                For i = ms.Count - 1 To 0 Step -1
                    Dim txt = If(Spec.Text = "", st.RawText(ms(i).Item1, ms(i).Item2), ReplacementText(repl.Text, found(i), Spec.Wildcards, clip))
                    st.Replace(ms(i).Item1, ms(i).Item2, txt)
                    any = True
                Next
                If any Then Exit For
            Next
            Return any
        End If
        For Each sc In scopes
            Dim found As List(Of System.Text.RegularExpressions.Match) = Nothing
            Dim ms = Spec.Matches(st, sc.Item1, sc.Item2, found)
            If ms.Count = 0 Then Continue For
            Dim idx = If(Spec.Forward, 0, ms.Count - 1)
            Dim a = ms(idx).Item1, b = ms(idx).Item2
            If mode = Word.WdReplace.wdReplaceOne Then
                ' Only the Replacement's text is used here. Word also applies the Replacement's
                ' font, paragraph and style settings when Format is on.
                Dim txt = ReplacementText(repl.Text, found(idx), Spec.Wildcards, clip)
                st.Replace(a, b, txt)
                b = a + txt.Length
            End If
            rr.SetPos(a, b)
            lastSt = st : lastS = a : lastE = b
            Return True
        Next
        Return False
    End Function
End Class

Public Class WdReplacement
    Implements Word.Replacement
    Friend FontCrit As New FmtBag

    Public Property Text As String = "" Implements Word.Replacement.Text

    Public Sub ClearFormatting() Implements Word.Replacement.ClearFormatting
        FontCrit = New FmtBag
    End Sub
End Class

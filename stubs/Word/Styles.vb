' Word stand-in: styles, list templates and list formatting, tables of contents and of figures.
Public Class WdStyle
    Implements Word.Style
    Friend ReadOnly Data As StyleData
    Private ReadOnly Doc As WdDocument

    Public Sub New(doc As WdDocument, d As StyleData)
        Me.Doc = doc
        Data = d
    End Sub

    Public ReadOnly Property BuiltIn As Boolean Implements Word.Style.BuiltIn
        Get
            Return Data.BuiltIn
        End Get
    End Property

    Public Property Font As Word.Font Implements Word.Style.Font
        Get
            Return New WdFont(New BagTarget(Function() Data.Font, Sub(b) Data.Font = b, Function(k) Doc.StyleFontProp(Data.Name, k, True)))
        End Get
        Set(value As Word.Font)
            Dim o = TryCast(value, WdFont)
            If o Is Nothing Then Return
            For Each k In {"Name", "NameAscii", "NameOther", "NameFarEast", "Size", "Bold", "Italic", "Underline", "Superscript", "Color", "ColorIndex", "Hidden"}
                Dim v = o.T.GetProp(k)
                If v IsNot Nothing Then Data.Font = Data.Font.With(k, v)
            Next
            Doc.Main.Version += 1
        End Set
    End Property

    Public ReadOnly Property ListTemplate As Word.ListTemplate Implements Word.Style.ListTemplate
        Get
            Return If(Data.ListTemplate Is Nothing, Nothing, New WdListTemplate(Doc, Data.ListTemplate))
        End Get
    End Property

    Public Property NameLocal As String Implements Word.Style.NameLocal
        Get
            Return Data.Name
        End Get
        Set(value As String)
            For Each st In Doc.AllStories()
                For i = 0 To st.Length - 1
                    If Equals(st.Par(i).Get("Style"), Data.Name) Then st.Par(i) = st.Par(i).With("Style", value)
                Next
            Next
            If Data.ListTemplate IsNot Nothing Then Data.ListTemplate.Levels(Data.ListLevel).LinkedStyle = value
            Data.Name = value
        End Set
    End Property

    Public Property ParagraphFormat As Word.ParagraphFormat Implements Word.Style.ParagraphFormat
        Get
            Return New WdParagraphFormat(New BagTarget(Function() Data.Para, Sub(b) Data.Para = b, Function(k) Doc.StyleParProp(Data.Name, k)))
        End Get
        Set(value As Word.ParagraphFormat)
            DirectCast(ParagraphFormat, WdParagraphFormat).CopyFrom(value)
        End Set
    End Property

    Public Property QuickStyle As Boolean Implements Word.Style.QuickStyle
        Get
            Return Data.QuickStyle
        End Get
        Set(value As Boolean)
            Data.QuickStyle = value
        End Set
    End Property
End Class

Public Class WdStyles
    Implements Word.Styles
    Private ReadOnly Doc As WdDocument

    Public Sub New(doc As WdDocument)
        Me.Doc = doc
    End Sub

    Public ReadOnly Property Count As Integer Implements Word.Styles.Count
        Get
            Return Doc.StyleList.Count
        End Get
    End Property

    Public Function Add(Name As String, Optional ByRef Type As Object = Nothing) As Word.Style Implements Word.Styles.Add
        If Doc.StyleByName(Name) IsNot Nothing Then Throw New Runtime.InteropServices.COMException("此样式名已存在或者已被保留用于内置样式。")
        Dim sd As New StyleData With {.Name = Name, .Type = IntArg(Type, 1), .BaseStyle = If(IntArg(Type, 1) = 1, WdDocument.NormalStyleName, "")}
        Doc.StyleList.Add(sd)
        Return New WdStyle(Doc, sd)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements Word.Styles.GetEnumerator, IEnumerable.GetEnumerator
        Return Doc.StyleList.Select(Function(s) New WdStyle(Doc, s)).ToList.GetEnumerator
    End Function
End Class

''' <summary>The document's list templates: those added, then those its styles and paragraphs use.</summary>
Public Class WdListTemplates
    Implements Word.ListTemplates
    Private ReadOnly Doc As WdDocument
    Private ReadOnly Gallery As List(Of ListTemplateData)

    Public Sub New(doc As WdDocument, Optional gallery As List(Of ListTemplateData) = Nothing)
        Me.Doc = doc
        Me.Gallery = gallery
    End Sub

    Private Function Items() As List(Of ListTemplateData)
        If Gallery IsNot Nothing Then Return Gallery
        Dim r As New List(Of ListTemplateData)(Doc.ListTemplateList)
        r.AddRange(Doc.StyleList.Select(Function(s) s.ListTemplate))
        For Each st In Doc.AllStories()
            For Each m In st.AllParMarks()
                r.Add(TryCast(st.Par(m).Get("ListTemplate"), ListTemplateData))
            Next
        Next
        Return r.Where(Function(t) t IsNot Nothing).Distinct.ToList
    End Function

    Public ReadOnly Property Count As Integer Implements Word.ListTemplates.Count
        Get
            Return Items().Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Object) As Word.ListTemplate Implements Word.ListTemplates.Item
        Get
            Dim l = Items()
            Dim t As ListTemplateData
            If TypeOf Index Is String Then
                t = l.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
            Else
                Dim i = CInt(Index)
                t = If(i >= 1 AndAlso i <= l.Count, l(i - 1), Nothing)
            End If
            If t Is Nothing Then Throw Missing()
            Return New WdListTemplate(Doc, t)
        End Get
    End Property

    ''' <summary>A new template of nine levels; an outline one numbers "%1.%2..." and restarts each level after the one above.</summary>
    Public Function Add(Optional ByRef OutlineNumbered As Object = Nothing, Optional ByRef Name As Object = Nothing) As Word.ListTemplate Implements Word.ListTemplates.Add
        Dim t As New ListTemplateData With {.Name = If(Has(Name), CStr(Name), "")}
        If Not (Has(OutlineNumbered) AndAlso CBool(OutlineNumbered)) Then
            For i = 1 To 9
                t.Levels(i).NumberFormat = "%" & i & "."
            Next
        End If
        Doc.ListTemplateList.Add(t)
        Return New WdListTemplate(Doc, t)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements Word.ListTemplates.GetEnumerator, IEnumerable.GetEnumerator
        Return Items().Select(Function(t) New WdListTemplate(Doc, t)).ToList.GetEnumerator
    End Function
End Class

Public Class WdListTemplate
    Implements Word.ListTemplate
    Friend ReadOnly Data As ListTemplateData
    Private ReadOnly Doc As WdDocument

    Public Sub New(doc As WdDocument, d As ListTemplateData)
        Me.Doc = doc
        Data = d
    End Sub

    Public Property Name As String Implements Word.ListTemplate.Name
        Get
            Return Data.Name
        End Get
        Set(value As String)
            Data.Name = value
        End Set
    End Property

    Public ReadOnly Property ListLevels As Word.ListLevels Implements Word.ListTemplate.ListLevels
        Get
            Return New WdListLevels(Doc, Data)
        End Get
    End Property
End Class

Public Class WdListLevels
    Implements Word.ListLevels
    Private ReadOnly Data As ListTemplateData
    Private ReadOnly Doc As WdDocument

    Public Sub New(doc As WdDocument, d As ListTemplateData)
        Me.Doc = doc
        Data = d
    End Sub

    Default Public ReadOnly Property Item(Index As Integer) As Word.ListLevel Implements Word.ListLevels.Item
        Get
            If Index < 1 OrElse Index > 9 Then Throw Missing()
            Return New WdListLevel(Doc, Data, Index)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Enumerable.Range(1, 9).Select(Function(i) New WdListLevel(Doc, Data, i)).ToList.GetEnumerator
    End Function
End Class

Public Class WdListLevel
    Implements Word.ListLevel
    Private ReadOnly L As ListLevelData
    Private ReadOnly Doc As WdDocument
    Private ReadOnly T As ListTemplateData
    Private ReadOnly Idx As Integer

    Public Sub New(doc As WdDocument, t As ListTemplateData, idx As Integer)
        Me.Doc = doc
        Me.T = t
        Me.Idx = idx
        L = t.Levels(idx)
    End Sub

    Public Property NumberFormat As String Implements Word.ListLevel.NumberFormat
        Get
            Return L.NumberFormat
        End Get
        Set(value As String)
            L.NumberFormat = value
        End Set
    End Property

    Public Property TrailingCharacter As Word.WdTrailingCharacter Implements Word.ListLevel.TrailingCharacter
        Get
            Return CType(L.TrailingCharacter, Word.WdTrailingCharacter)
        End Get
        Set(value As Word.WdTrailingCharacter)
            L.TrailingCharacter = CInt(value)
        End Set
    End Property

    Public Property NumberStyle As Word.WdListNumberStyle Implements Word.ListLevel.NumberStyle
        Get
            Return CType(L.NumberStyle, Word.WdListNumberStyle)
        End Get
        Set(value As Word.WdListNumberStyle)
            L.NumberStyle = CInt(value)
        End Set
    End Property

    Public Property NumberPosition As Single Implements Word.ListLevel.NumberPosition
        Get
            Return L.NumberPosition
        End Get
        Set(value As Single)
            L.NumberPosition = value
        End Set
    End Property

    Public Property Alignment As Word.WdListLevelAlignment Implements Word.ListLevel.Alignment
        Get
            Return CType(L.Alignment, Word.WdListLevelAlignment)
        End Get
        Set(value As Word.WdListLevelAlignment)
            L.Alignment = CInt(value)
        End Set
    End Property

    Public Property TextPosition As Single Implements Word.ListLevel.TextPosition
        Get
            Return L.TextPosition
        End Get
        Set(value As Single)
            L.TextPosition = value
        End Set
    End Property

    Public Property TabPosition As Single Implements Word.ListLevel.TabPosition
        Get
            Return L.TabPosition
        End Get
        Set(value As Single)
            L.TabPosition = value
        End Set
    End Property

    Public Property StartAt As Integer Implements Word.ListLevel.StartAt
        Get
            Return L.StartAt
        End Get
        Set(value As Integer)
            L.StartAt = value
        End Set
    End Property

    Public Property LinkedStyle As String Implements Word.ListLevel.LinkedStyle
        Get
            Return L.LinkedStyle
        End Get
        Set(value As String)
            Dim sd = If(String.IsNullOrEmpty(value), Nothing, Doc.StyleByName(value))
            If sd Is Nothing AndAlso Not String.IsNullOrEmpty(value) Then Throw New Runtime.InteropServices.COMException("指定的样式不存在。")
            Dim old = Doc.StyleByName(L.LinkedStyle)
            If old IsNot Nothing AndAlso old.ListTemplate Is T AndAlso old.ListLevel = Idx Then old.ListTemplate = Nothing
            If sd IsNot Nothing Then
                If sd.ListTemplate IsNot Nothing Then sd.ListTemplate.Levels(sd.ListLevel).LinkedStyle = ""
                sd.ListTemplate = T
                sd.ListLevel = Idx
            End If
            L.LinkedStyle = If(sd Is Nothing, "", sd.Name)
            Doc.Main.Version += 1
        End Set
    End Property

    ''' <summary>
    ''' Setting Font does nothing in this stub, because the Set body is empty. Word applies the
    ''' given font to the list level's number.
    ''' </summary>
    Public Property Font As Word.Font Implements Word.ListLevel.Font
        Get
            Return New WdFont(New BagTarget(Function() L.Font, Sub(b) L.Font = b))
        End Get
        Set(value As Word.Font)
        End Set
    End Property

    Public Property ResetOnHigher As Integer Implements Word.ListLevel.ResetOnHigher
        Get
            Return L.ResetOnHigher
        End Get
        Set(value As Integer)
            L.ResetOnHigher = value
        End Set
    End Property

    ''' <summary>
    ''' FileName is ignored and no picture is loaded. The level only gets a bullet number style and
    ''' one fixed bullet character, and the call returns Nothing. Word inserts the picture as the
    ''' bullet and returns it as an InlineShape.
    ''' </summary>
    Public Function ApplyPictureBullet(FileName As String) As Word.InlineShape Implements Word.ListLevel.ApplyPictureBullet
        L.NumberStyle = 23
        L.NumberFormat = ChrW(&H25CF).ToString
        Return Nothing
    End Function
End Class

Public Class WdListFormat
    Implements Word.ListFormat
    Private ReadOnly R As WdRange

    Public Sub New(r As WdRange)
        Me.R = r
    End Sub

    Public ReadOnly Property ListString As String Implements Word.ListFormat.ListString
        Get
            Return R.Doc.ListString(R.St, R.St.ParEndAt(R.S))
        End Get
    End Property

    ''' <summary>
    ''' ApplyTo and DefaultListBehavior are ignored, so the template is always put on each paragraph
    ''' the range touches. Word uses ApplyTo to choose how much of the list is changed.
    ''' </summary>
    Public Sub ApplyListTemplateWithLevel(ListTemplate As Word.ListTemplate, Optional ByRef ContinuePreviousList As Object = Nothing, Optional ByRef ApplyTo As Object = Nothing, Optional ByRef DefaultListBehavior As Object = Nothing, Optional ByRef ApplyLevel As Object = Nothing) Implements Word.ListFormat.ApplyListTemplateWithLevel
        Dim t = DirectCast(ListTemplate, WdListTemplate).Data
        Dim first = True
        For Each m In R.St.ParMarks(R.S, R.E)
            Dim lvl = 1
            Dim cur = R.Doc.ListOf(R.St, m, lvl)
            If Has(ApplyLevel) Then
                lvl = CInt(ApplyLevel)
            ElseIf cur IsNot t Then
                Dim ol = R.St.OutlineLevel(m)
                lvl = If(ol < 10, ol, 1)
            End If
            Dim pf = R.St.Par(m).With("ListTemplate", t).With("ListLevel", lvl).With("NoList", Nothing).With("ListRestart", Nothing)
            If first AndAlso Has(ContinuePreviousList) AndAlso Not CBool(ContinuePreviousList) Then pf = pf.With("ListRestart", True)
            R.St.Par(m) = pf
            first = False
        Next
        R.St.Version += 1
    End Sub

    ''' <summary>Puts each paragraph's number (and its tab or space) into the text and drops the list.</summary>
    Public Sub ConvertNumbersToText(Optional ByRef NumberType As Object = Nothing) Implements Word.ListFormat.ConvertNumbersToText
        Dim st = R.St
        Dim marks = st.ParMarks(R.S, R.E)
        Dim texts As New List(Of String)
        For Each m In marks
            Dim lvl = 1
            Dim t = R.Doc.ListOf(st, m, lvl)
            Dim s = R.Doc.ListString(st, m)
            If t IsNot Nothing AndAlso s <> "" Then
                Dim tc = t.Levels(Math.Max(1, Math.Min(9, lvl))).TrailingCharacter
                s &= If(tc = 0, vbTab, If(tc = 1, " ", ""))
            End If
            texts.Add(If(t Is Nothing, Nothing, s))
        Next
        Dim spans = marks.Select(Function(m) New WdRange(st, m, m + 1)).ToList
        For i = 0 To marks.Count - 1
            If texts(i) Is Nothing Then Continue For
            Dim m = spans(i).S
            st.Par(m) = st.Par(m).With("NoList", True).With("ListTemplate", Nothing)
            st.Insert(st.ParStartAt(m), texts(i))
        Next
        st.Version += 1
    End Sub
End Class

''' <summary>A TOC field seen as a table of contents or of figures.</summary>
Public Class WdToc
    Implements Word.TableOfContents, Word.TableOfFigures
    Private ReadOnly St As WdStory
    Private ReadOnly Info As FieldInfo

    Public Sub New(st As WdStory, info As FieldInfo)
        Me.St = st
        Me.Info = info
    End Sub

    Public ReadOnly Property Range As Word.Range Implements Word.TableOfContents.Range
        Get
            Dim f = FieldEngine.FindSpan(St, Info)
            If f Is Nothing Then Throw New Runtime.InteropServices.COMException("该对象已被删除。")
            Return New WdRange(St, f.ResultStart, f.E)
        End Get
    End Property

    Public Property TabLeader As Word.WdTabLeader Implements Word.TableOfContents.TabLeader, Word.TableOfFigures.TabLeader
        Get
            Return CType(Info.TabLeader, Word.WdTabLeader)
        End Get
        Set(value As Word.WdTabLeader)
            Info.TabLeader = CInt(value)
        End Set
    End Property

    Public Sub Update() Implements Word.TableOfContents.Update, Word.TableOfFigures.Update
        FieldEngine.Update(St, Info)
    End Sub
End Class

Public Class WdTocs
    Implements Word.TablesOfContents, Word.TablesOfFigures
    Private ReadOnly Doc As WdDocument
    Private ReadOnly Figures As Boolean

    Public Sub New(doc As WdDocument, figures As Boolean)
        Me.Doc = doc
        Me.Figures = figures
    End Sub

    Private Function Items() As List(Of FieldInfo)
        Dim st = Doc.Main
        Return st.Fields().Where(Function(f)
                                     Dim t = FieldEngine.Tokens(FieldEngine.CodeText(st, f))
                                     If t.Count = 0 OrElse Not t(0).Equals("TOC", StringComparison.OrdinalIgnoreCase) Then Return False
                                     Return t.Any(Function(x) x.Equals("\c", StringComparison.OrdinalIgnoreCase)) = Figures
                                 End Function).Select(Function(f) f.Info).ToList
    End Function

    Private Function Get1(i As Integer) As WdToc
        Dim l = Items()
        If i < 1 OrElse i > l.Count Then Throw Missing()
        Return New WdToc(Doc.Main, l(i - 1))
    End Function

    Default Public ReadOnly Property ItemC(Index As Integer) As Word.TableOfContents Implements Word.TablesOfContents.Item
        Get
            Return Get1(Index)
        End Get
    End Property

    Public ReadOnly Property Count As Integer Implements Word.TablesOfContents.Count
        Get
            Return Items().Count
        End Get
    End Property

    Public ReadOnly Property ItemF(Index As Integer) As Word.TableOfFigures Implements Word.TablesOfFigures.Item
        Get
            Return Get1(Index)
        End Get
    End Property

    Private Function Insert(r As Word.Range, code As String) As WdToc
        Dim sp = AsSpan(r)
        Dim info = FieldEngine.Insert(sp.St, sp.S, sp.E, code)
        Return New WdToc(sp.St, info)
    End Function

    Public Function AddC(Range As Word.Range, Optional ByRef UseHeadingStyles As Object = Nothing, Optional ByRef UpperHeadingLevel As Object = Nothing, Optional ByRef LowerHeadingLevel As Object = Nothing, Optional ByRef UseFields As Object = Nothing, Optional ByRef TableID As Object = Nothing, Optional ByRef RightAlignPageNumbers As Object = Nothing, Optional ByRef IncludePageNumbers As Object = Nothing, Optional ByRef AddedStyles As Object = Nothing, Optional ByRef UseHyperlinks As Object = Nothing, Optional ByRef HidePageNumbersInWeb As Object = Nothing, Optional ByRef UseOutlineLevels As Object = Nothing) As Word.TableOfContents Implements Word.TablesOfContents.Add
        Return Insert(Range, "TOC \o """ & IntArg(UpperHeadingLevel, 1) & "-" & IntArg(LowerHeadingLevel, 9) & """ \h \z \u")
    End Function

    ''' <summary>
    ''' Caption is the only argument used, and the \h and \z switches are always written. Word also
    ''' uses IncludeLabel, the heading levels, page number options and hyperlink options to build
    ''' the field code. This stub ignores all of them.
    ''' </summary>
    Public Function AddF(Range As Word.Range, Optional ByRef Caption As Object = Nothing, Optional ByRef IncludeLabel As Object = Nothing, Optional ByRef UseHeadingStyles As Object = Nothing, Optional ByRef UpperHeadingLevel As Object = Nothing, Optional ByRef LowerHeadingLevel As Object = Nothing, Optional ByRef UseFields As Object = Nothing, Optional ByRef TableID As Object = Nothing, Optional ByRef RightAlignPageNumbers As Object = Nothing, Optional ByRef AddedStyles As Object = Nothing, Optional ByRef IncludePageNumbers As Object = Nothing, Optional ByRef UseHyperlinks As Object = Nothing, Optional ByRef HidePageNumbersInWeb As Object = Nothing) As Word.TableOfFigures Implements Word.TablesOfFigures.Add
        Dim cap = If(Has(Caption), CStr(Caption), "图")
        If cap.TrimStart.StartsWith("TOC", StringComparison.OrdinalIgnoreCase) Then Return Insert(Range, cap.Trim)
        Return Insert(Range, "TOC \h \z \c """ & cap & """")
    End Function

    Public Function GetEnumerator() As IEnumerator Implements Word.TablesOfContents.GetEnumerator, Word.TablesOfFigures.GetEnumerator, IEnumerable.GetEnumerator
        Return Items().Select(Function(i) New WdToc(Doc.Main, i)).ToList.GetEnumerator
    End Function
End Class

''' <summary>Word's list galleries: seven templates each, kept by the application; the number gallery's first levels are "1.", "1)", "I.", "A.", "a)", "a.", "i.".</summary>
Public Class WdListGalleries
    Implements Word.ListGalleries
    Private Shared ReadOnly Galleries As New Dictionary(Of Word.WdListGalleryType, List(Of ListTemplateData))
    Private ReadOnly App As WdApplication

    Public Sub New(app As WdApplication)
        Me.App = app
    End Sub

    Default Public ReadOnly Property Item(Index As Word.WdListGalleryType) As Word.ListGallery Implements Word.ListGalleries.Item
        Get
            SyncLock Galleries
                If Not Galleries.ContainsKey(Index) Then
                    Dim l As New List(Of ListTemplateData)
                    ' Only the number gallery's templates get first-level formats and number
                    ' styles here. The other gallery types get seven ListTemplateData objects as
                    ' newly constructed, unlike Word, whose bullet and outline galleries hold
                    ' their own formats.
                    Dim fmts = {"%1.", "%1)", "%1.", "%1.", "%1)", "%1.", "%1."}
                    Dim styles = {0, 0, 1, 3, 4, 4, 2}
                    For i = 0 To 6
                        Dim t As New ListTemplateData
                        If Index = Word.WdListGalleryType.wdNumberGallery Then
                            t.Levels(1).NumberFormat = fmts(i)
                            t.Levels(1).NumberStyle = styles(i)
                        End If
                        l.Add(t)
                    Next
                    Galleries(Index) = l
                End If
                Return New WdListGallery(CType(App.ActiveDocument, WdDocument), Galleries(Index))
            End SyncLock
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return [Enum].GetValues(GetType(Word.WdListGalleryType)).Cast(Of Word.WdListGalleryType).Select(Function(g) Item(g)).GetEnumerator
    End Function
End Class

Public Class WdListGallery
    Implements Word.ListGallery
    Private ReadOnly Doc As WdDocument
    Private ReadOnly Templates As List(Of ListTemplateData)

    Public Sub New(doc As WdDocument, templates As List(Of ListTemplateData))
        Me.Doc = doc
        Me.Templates = templates
    End Sub

    Public ReadOnly Property ListTemplates As Word.ListTemplates Implements Word.ListGallery.ListTemplates
        Get
            Return New WdListTemplates(Doc, Templates)
        End Get
    End Property
End Class

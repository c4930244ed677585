' Word stand-in: floating shapes (text boxes and groups) anchored at a paragraph, with fill, line and wrap.
Public Class WdShape
    Implements Word.Shape
    Friend ReadOnly Doc As WdDocument
    Friend Anchor As New Span
    Friend Story As WdStory
    Friend W As Single = 100, H As Single = 50, OrigW As Single = 100, OrigH As Single = 50
    Friend X As Single, Y As Single
    Friend Lock As Integer
    Friend FillRgb As Integer = &HFFFFFF
    Friend LineVisible As Integer = CInt(Microsoft.Office.Core.MsoTriState.msoTrue)
    Friend LineRgb As Integer
    Friend LineWeight As Single = 0.75F
    Friend WrapType As Integer = CInt(Word.WdWrapType.wdWrapNone)
    Friend MarginBottom0 As Single = 3.6F
    Friend VAnchor As Integer = 1
    Friend Members As New List(Of WdShape)

    Public Sub New(doc As WdDocument, st As WdStory, pos As Integer, withText As Boolean)
        Me.Doc = doc
        Anchor.Attach(st, pos, pos)
        If withText Then Story = New WdStory(doc, 5)
    End Sub

    ''' <summary>The first character of the paragraph the shape is anchored to.</summary>
    Public ReadOnly Property Anchor0 As Word.Range Implements Word.Shape.Anchor
        Get
            Dim st = Anchor.St
            Return New WdRange(st, Anchor.S, Math.Min(Anchor.S + 1, st.ParEndAt(Anchor.S) + 1))
        End Get
    End Property

    Public Property Left As Single Implements Word.Shape.Left
        Get
            Return X
        End Get
        Set(value As Single)
            X = value
        End Set
    End Property

    Public Property Top As Single Implements Word.Shape.Top
        Get
            Return Y
        End Get
        Set(value As Single)
            Y = value
        End Set
    End Property

    Public ReadOnly Property Fill As Word.FillFormat Implements Word.Shape.Fill
        Get
            Return New WdFillFormat(Me)
        End Get
    End Property

    Public Property Height As Single Implements Word.Shape.Height
        Get
            Return H
        End Get
        Set(value As Single)
            If Lock <> 0 AndAlso H > 0 Then W = W * value / H
            H = value
        End Set
    End Property

    Public Property Width As Single Implements Word.Shape.Width
        Get
            Return W
        End Get
        Set(value As Single)
            If Lock <> 0 AndAlso W > 0 Then H = H * value / W
            W = value
        End Set
    End Property

    Public ReadOnly Property Line As Word.LineFormat Implements Word.Shape.Line
        Get
            Return New WdLineFormat(Me)
        End Get
    End Property

    Public Property LockAspectRatio As Microsoft.Office.Core.MsoTriState Implements Word.Shape.LockAspectRatio
        Get
            Return CType(Lock, Microsoft.Office.Core.MsoTriState)
        End Get
        Set(value As Microsoft.Office.Core.MsoTriState)
            Lock = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' The Scale argument is ignored here, and Left and Top never change, as if every scale were
    ''' from the top-left corner; in Word, scaling from the middle or the bottom-right also moves
    ''' the shape.
    ''' </summary>
    Public Sub ScaleHeight(Factor As Single, RelativeToOriginalSize As Microsoft.Office.Core.MsoTriState, Optional Scale As Microsoft.Office.Core.MsoScaleFrom = Microsoft.Office.Core.MsoScaleFrom.msoScaleFromTopLeft) Implements Word.Shape.ScaleHeight
        Height = If(CInt(RelativeToOriginalSize) <> 0, OrigH, H) * Factor
    End Sub

    Public Sub ScaleWidth(Factor As Single, RelativeToOriginalSize As Microsoft.Office.Core.MsoTriState, Optional Scale As Microsoft.Office.Core.MsoScaleFrom = Microsoft.Office.Core.MsoScaleFrom.msoScaleFromTopLeft) Implements Word.Shape.ScaleWidth
        Width = If(CInt(RelativeToOriginalSize) <> 0, OrigW, W) * Factor
    End Sub

    Public Sub [Select](Optional ByRef Replace As Object = Nothing) Implements Word.Shape.Select
        Dim sel = Doc.App.Sel
        If Has(Replace) AndAlso Not CBool(Replace) Then
            sel.SelectedShapes.Add(Me)
        Else
            sel.SetRange(Anchor.St, Anchor.S, Anchor.S)
            sel.SelectedShapes.Clear()
            sel.SelectedShapes.Add(Me)
        End If
    End Sub

    Public ReadOnly Property TextFrame As Word.TextFrame Implements Word.Shape.TextFrame
        Get
            If Story Is Nothing Then Story = New WdStory(Doc, 5)
            Return New WdTextFrame(Me)
        End Get
    End Property

    Public ReadOnly Property WrapFormat As Word.WrapFormat Implements Word.Shape.WrapFormat
        Get
            Return New WdWrapFormat(Me)
        End Get
    End Property
End Class

Public Class WdTextFrame
    Implements Word.TextFrame
    Private ReadOnly S As WdShape

    Public Sub New(s As WdShape)
        Me.S = s
    End Sub

    Public Property MarginBottom As Single Implements Word.TextFrame.MarginBottom
        Get
            Return S.MarginBottom0
        End Get
        Set(value As Single)
            S.MarginBottom0 = value
        End Set
    End Property

    Public ReadOnly Property TextRange As Word.Range Implements Word.TextFrame.TextRange
        Get
            Return New WdRange(S.Story, 0, S.Story.Length)
        End Get
    End Property

    Public Property VerticalAnchor As Microsoft.Office.Core.MsoVerticalAnchor Implements Word.TextFrame.VerticalAnchor
        Get
            Return CType(S.VAnchor, Microsoft.Office.Core.MsoVerticalAnchor)
        End Get
        Set(value As Microsoft.Office.Core.MsoVerticalAnchor)
            S.VAnchor = CInt(value)
        End Set
    End Property
End Class

Public Class WdFillFormat
    Implements Word.FillFormat
    Private ReadOnly S As WdShape

    Public Sub New(s As WdShape)
        Me.S = s
    End Sub

    Public ReadOnly Property ForeColor As Word.ColorFormat Implements Word.FillFormat.ForeColor
        Get
            Return New WdColorFormat(Function() S.FillRgb, Sub(v) S.FillRgb = v)
        End Get
    End Property
End Class

Public Class WdColorFormat
    Implements Word.ColorFormat
    Private ReadOnly getter As Func(Of Integer)
    Private ReadOnly setter As Action(Of Integer)

    Public Sub New(getter As Func(Of Integer), setter As Action(Of Integer))
        Me.getter = getter
        Me.setter = setter
    End Sub

    Public Property RGB As Integer Implements Word.ColorFormat.RGB
        Get
            Return getter()
        End Get
        Set(value As Integer)
            setter(value)
        End Set
    End Property
End Class

Public Class WdLineFormat
    Implements Word.LineFormat
    Private ReadOnly S As WdShape

    Public Sub New(s As WdShape)
        Me.S = s
    End Sub

    Public ReadOnly Property ForeColor As Word.ColorFormat Implements Word.LineFormat.ForeColor
        Get
            Return New WdColorFormat(Function() S.LineRgb, Sub(v) S.LineRgb = v)
        End Get
    End Property

    Public Property Visible As Microsoft.Office.Core.MsoTriState Implements Word.LineFormat.Visible
        Get
            Return CType(S.LineVisible, Microsoft.Office.Core.MsoTriState)
        End Get
        Set(value As Microsoft.Office.Core.MsoTriState)
            S.LineVisible = CInt(value)
        End Set
    End Property

    Public Property Weight As Single Implements Word.LineFormat.Weight
        Get
            Return S.LineWeight
        End Get
        Set(value As Single)
            S.LineWeight = value
        End Set
    End Property
End Class

Public Class WdWrapFormat
    Implements Word.WrapFormat
    Private ReadOnly S As WdShape

    Public Sub New(s As WdShape)
        Me.S = s
    End Sub

    Public Property Type As Word.WdWrapType Implements Word.WrapFormat.Type
        Get
            Return CType(S.WrapType, Word.WdWrapType)
        End Get
        Set(value As Word.WdWrapType)
            S.WrapType = CInt(value)
        End Set
    End Property
End Class

Public Class WdShapes
    Implements Word.Shapes
    Private ReadOnly Doc As WdDocument

    Public Sub New(doc As WdDocument)
        Me.Doc = doc
    End Sub

    ''' <summary>A text box with its own text story, anchored at the start of Anchor's first paragraph (else the selection's).</summary>
    Public Function AddTextbox(Orientation As Microsoft.Office.Core.MsoTextOrientation, Left As Single, Top As Single, Width As Single, Height As Single, Optional ByRef Anchor As Object = Nothing) As Word.Shape Implements Word.Shapes.AddTextbox
        Dim sp = If(Has(Anchor), AsSpan(Anchor), Nothing)
        If sp Is Nothing Then
            Dim r = Doc.App.Sel.R
            sp = If(r.St Is Doc.Main, r, New Span With {.St = Doc.Main})
        End If
        If sp.St.Kind = 5 Then Throw New Runtime.InteropServices.COMException("无法将文本框定位在此处。")
        ' Orientation is never read, so every box gets the default text direction; in Word it sets
        ' the direction of the box's text.
        Dim sh As New WdShape(Doc, sp.St, sp.St.ParStartAt(sp.S), True) With {.X = Left, .Y = Top, .W = Width, .H = Height, .OrigW = Width, .OrigH = Height}
        Doc.ShapeList.Add(sh)
        sp.St.Version += 1
        Return sh
    End Function

    Public Function GetEnumerator() As IEnumerator Implements Word.Shapes.GetEnumerator, IEnumerable.GetEnumerator
        Return Doc.ShapeList.Where(Function(s) s.Anchor.St IsNot Nothing).ToList.GetEnumerator
    End Function
End Class

Public Class WdShapeRange
    Implements Word.ShapeRange
    Private ReadOnly items As List(Of WdShape)

    Public Sub New(items As List(Of WdShape))
        Me.items = items
    End Sub

    Public ReadOnly Property Count As Integer Implements Word.ShapeRange.Count
        Get
            Return items.Count
        End Get
    End Property

    ''' <summary>Puts the shapes into one group shape anchored where the first was.</summary>
    Public Function Group() As Word.Shape Implements Word.ShapeRange.Group
        If items.Count = 0 Then Throw New Runtime.InteropServices.COMException("此成员只能用于组。")
        Dim first = items(0)
        Dim g As New WdShape(first.Doc, first.Anchor.St, first.Anchor.S, False)
        g.Members.AddRange(items)
        ' The group's height here is the sum of the members' heights and its width is the widest
        ' member's width; Word sizes a group to the box that bounds all its members. For example,
        ' two shapes 50 high, one at Top 0 and one at Top 10, give a group 100 high here but 60
        ' high in Word.
        g.W = items.Max(Function(s) s.W)
        g.H = items.Sum(Function(s) s.H)
        g.OrigW = g.W : g.OrigH = g.H
        g.X = items.Min(Function(s) s.X) : g.Y = items.Min(Function(s) s.Y)
        For Each s In items
            first.Doc.ShapeList.Remove(s)
        Next
        first.Doc.ShapeList.Add(g)
        Return g
    End Function

    Public Function GetEnumerator() As IEnumerator Implements Word.ShapeRange.GetEnumerator, IEnumerable.GetEnumerator
        Return items.GetEnumerator
    End Function
End Class

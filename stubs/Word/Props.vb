' Word stand-in: Font, ParagraphFormat, Borders and Border over a place that holds format values (range, style, find criteria, table).
Public MustInherit Class PropTarget
    Public Const Undefined As Integer = 9999999
    Public MustOverride Function GetProp(k As String) As Object
    Public MustOverride Sub SetProp(k As String, v As Object)
End Class

''' <summary>Character formatting of [S, E) in a story; a collapsed range reads the character before it.</summary>
Public Class CharTarget
    Inherits PropTarget
    Private ReadOnly R As Span

    Public Sub New(r As Span)
        Me.R = r
    End Sub

    Public Overrides Function GetProp(k As String) As Object
        Dim st = R.St
        If R.E <= R.S Then
            Dim p = If(R.S > 0 AndAlso Not WdStory.IsParEnd(st.Ch(R.S - 1)), R.S - 1, R.S)
            Return st.CharProp(p, k)
        End If
        Dim v = st.CharProp(R.S, k)
        For i = R.S + 1 To R.E - 1
            If WdStory.IsParEnd(st.Txt(i)) AndAlso i = R.E - 1 AndAlso i > R.S Then Exit For
            If Not Equals(st.CharProp(i, k), v) Then Return If(TypeOf v Is String, "", CObj(Undefined))
        Next
        Return v
    End Function

    Public Overrides Sub SetProp(k As String, v As Object)
        If R.E > R.S Then R.St.SetCharProp(R.S, R.E, k, v)
    End Sub
End Class

''' <summary>Paragraph formatting of the paragraphs touched by [S, E).</summary>
Public Class ParTarget
    Inherits PropTarget
    Private ReadOnly R As Span

    Public Sub New(r As Span)
        Me.R = r
    End Sub

    Public Overrides Function GetProp(k As String) As Object
        Dim marks = R.St.ParMarks(R.S, R.E)
        Dim v = R.St.ParProp(marks(0), k)
        For Each m In marks
            If Not Equals(R.St.ParProp(m, k), v) Then Return Undefined
        Next
        Return v
    End Function

    Public Overrides Sub SetProp(k As String, v As Object)
        R.St.SetParProp(R.S, R.E, k, v)
    End Sub
End Class

''' <summary>Format values held in a bag (a style, Find criteria, a table, a list level).</summary>
Public Class BagTarget
    Inherits PropTarget
    Private ReadOnly getter As Func(Of FmtBag)
    Private ReadOnly setter As Action(Of FmtBag)
    Private ReadOnly fallback As Func(Of String, Object)

    Public Sub New(getter As Func(Of FmtBag), setter As Action(Of FmtBag), Optional fallback As Func(Of String, Object) = Nothing)
        Me.getter = getter
        Me.setter = setter
        Me.fallback = fallback
    End Sub

    Public Overrides Function GetProp(k As String) As Object
        Dim v = getter().Get(k)
        If v Is Nothing AndAlso fallback IsNot Nothing Then v = fallback(k)
        Return v
    End Function

    Public Overrides Sub SetProp(k As String, v As Object)
        setter(getter().With(k, v))
    End Sub
End Class

Public Class WdFont
    Implements Word.Font
    Friend ReadOnly T As PropTarget

    Public Sub New(t As PropTarget)
        Me.T = t
    End Sub

    Private Function GetI(k As String) As Integer
        Dim v = T.GetProp(k)
        Return If(v Is Nothing, 0, CInt(v))
    End Function

    Private Function GetS(k As String) As String
        Dim v = T.GetProp(k)
        Return If(v Is Nothing, "", CStr(v))
    End Function

    ''' <summary>Word's Boolean-like font values: True is -1.</summary>
    Private Shared Function Tri(v As Object) As Integer
        If TypeOf v Is Boolean Then Return If(CBool(v), -1, 0)
        Dim n = CInt(v)
        ' Any other nonzero value is stored unchanged, so wdToggle is kept as a literal value
        ' here, whereas Word flips the current setting when it is given wdToggle.
        Return If(n = 0, 0, If(n = 1 OrElse n = -1, -1, n))
    End Function

    Public Property Superscript As Integer Implements Word.Font.Superscript
        Get
            Return GetI("Superscript")
        End Get
        Set(value As Integer)
            T.SetProp("Superscript", Tri(value))
            If Tri(value) <> 0 Then T.SetProp("Subscript", 0)
        End Set
    End Property

    Public Property Name As String Implements Word.Font.Name
        Get
            Return GetS("Name")
        End Get
        Set(value As String)
            T.SetProp("Name", value)
            T.SetProp("NameAscii", value)
            T.SetProp("NameOther", value)
            If value.Any(Function(c) AscW(c) > 127) Then T.SetProp("NameFarEast", value)
        End Set
    End Property

    Public Property Color As Word.WdColor Implements Word.Font.Color
        Get
            ' If no color value is found, the color reads as 0, which is wdColorBlack, here; Word
            ' reports wdColorAutomatic for text left on automatic color.
            Return CType(GetI("Color"), Word.WdColor)
        End Get
        Set(value As Word.WdColor)
            T.SetProp("Color", CInt(value))
        End Set
    End Property

    Public Property ColorIndex As Word.WdColorIndex Implements Word.Font.ColorIndex
        Get
            Return CType(GetI("ColorIndex"), Word.WdColorIndex)
        End Get
        Set(value As Word.WdColorIndex)
            T.SetProp("ColorIndex", CInt(value))
        End Set
    End Property

    Public Property Hidden As Integer Implements Word.Font.Hidden
        Get
            Return GetI("Hidden")
        End Get
        Set(value As Integer)
            T.SetProp("Hidden", Tri(value))
        End Set
    End Property

    Public Property NameFarEast As String Implements Word.Font.NameFarEast
        Get
            Return GetS("NameFarEast")
        End Get
        Set(value As String)
            T.SetProp("NameFarEast", value)
        End Set
    End Property

    Public Property Bold As Integer Implements Word.Font.Bold
        Get
            Return GetI("Bold")
        End Get
        Set(value As Integer)
            T.SetProp("Bold", Tri(value))
        End Set
    End Property

    Public Property Italic As Integer Implements Word.Font.Italic
        Get
            Return GetI("Italic")
        End Get
        Set(value As Integer)
            T.SetProp("Italic", Tri(value))
        End Set
    End Property

    Public Property NameAscii As String Implements Word.Font.NameAscii
        Get
            Return GetS("NameAscii")
        End Get
        Set(value As String)
            T.SetProp("NameAscii", value)
        End Set
    End Property

    Public Property NameOther As String Implements Word.Font.NameOther
        Get
            Return GetS("NameOther")
        End Get
        Set(value As String)
            T.SetProp("NameOther", value)
        End Set
    End Property

    Public Property Size As Single Implements Word.Font.Size
        Get
            Dim v = T.GetProp("Size")
            Return If(v Is Nothing, 10.5F, CSng(v))
        End Get
        Set(value As Single)
            T.SetProp("Size", value)
        End Set
    End Property

    Public Property Underline As Word.WdUnderline Implements Word.Font.Underline
        Get
            Return CType(GetI("Underline"), Word.WdUnderline)
        End Get
        Set(value As Word.WdUnderline)
            T.SetProp("Underline", CInt(value))
        End Set
    End Property
End Class

Public Class WdParagraphFormat
    Implements Word.ParagraphFormat
    Friend ReadOnly T As PropTarget

    Public Shared ReadOnly Keys As String() = {"Alignment", "LeftIndent", "RightIndent", "FirstLineIndent", "CharacterUnitFirstLineIndent",
        "CharacterUnitLeftIndent", "SpaceBefore", "SpaceAfter", "LineUnitBefore", "LineUnitAfter", "SpaceBeforeAuto", "SpaceAfterAuto",
        "LineSpacing", "LineSpacingRule", "OutlineLevel", "BaseLineAlignment", "DisableLineHeightGrid"}

    Public Sub New(t As PropTarget)
        Me.T = t
    End Sub

    ''' <summary>Copies every value of another format here (ParagraphFormat = other).</summary>
    Public Sub CopyFrom(other As Word.ParagraphFormat)
        Dim o = TryCast(other, WdParagraphFormat)
        If o Is Nothing Then Return
        For Each k In Keys
            Dim v = o.T.GetProp(k)
            If v IsNot Nothing AndAlso Not (TypeOf v Is Integer AndAlso CInt(v) = PropTarget.Undefined) Then T.SetProp(k, v)
        Next
    End Sub

    Private Function GetF(k As String) As Single
        Dim v = T.GetProp(k)
        Return If(v Is Nothing, 0, CSng(v))
    End Function

    Private Function GetI(k As String) As Integer
        Dim v = T.GetProp(k)
        Return If(v Is Nothing, 0, CInt(v))
    End Function

    Public Property FirstLineIndent As Single Implements Word.ParagraphFormat.FirstLineIndent
        Get
            Return GetF("FirstLineIndent")
        End Get
        Set(value As Single)
            T.SetProp("FirstLineIndent", value)
            T.SetProp("CharacterUnitFirstLineIndent", 0.0F)
        End Set
    End Property

    Public Property LineSpacing As Single Implements Word.ParagraphFormat.LineSpacing
        Get
            Return GetF("LineSpacing")
        End Get
        Set(value As Single)
            T.SetProp("LineSpacing", value)
            Dim rule = GetI("LineSpacingRule")
            If rule <= 2 Then T.SetProp("LineSpacingRule", CInt(Word.WdLineSpacing.wdLineSpaceMultiple))
        End Set
    End Property

    Public Property Alignment As Word.WdParagraphAlignment Implements Word.ParagraphFormat.Alignment
        Get
            Return CType(GetI("Alignment"), Word.WdParagraphAlignment)
        End Get
        Set(value As Word.WdParagraphAlignment)
            T.SetProp("Alignment", CInt(value))
        End Set
    End Property

    Public Property LineSpacingRule As Word.WdLineSpacing Implements Word.ParagraphFormat.LineSpacingRule
        Get
            Return CType(GetI("LineSpacingRule"), Word.WdLineSpacing)
        End Get
        Set(value As Word.WdLineSpacing)
            T.SetProp("LineSpacingRule", CInt(value))
            Select Case CInt(value)
                Case 0 : T.SetProp("LineSpacing", 12.0F)
                Case 1 : T.SetProp("LineSpacing", 18.0F)
                Case 2 : T.SetProp("LineSpacing", 24.0F)
            End Select
        End Set
    End Property

    Public Property SpaceBefore As Single Implements Word.ParagraphFormat.SpaceBefore
        Get
            Return GetF("SpaceBefore")
        End Get
        Set(value As Single)
            T.SetProp("SpaceBefore", value)
            T.SetProp("LineUnitBefore", 0.0F)
        End Set
    End Property

    Public Property Borders As Word.Borders Implements Word.ParagraphFormat.Borders
        Get
            Return New WdBorders(T)
        End Get
        Set(value As Word.Borders)
            Dim o = TryCast(value, WdBorders)
            If o IsNot Nothing Then o.CopyTo(T)
        End Set
    End Property

    Public Property OutlineLevel As Word.WdOutlineLevel Implements Word.ParagraphFormat.OutlineLevel
        Get
            ' If no level value is found, the level reads as 0, which is not a WdOutlineLevel
            ' member; Word's levels run from wdOutlineLevel1 to wdOutlineLevelBodyText.
            Return CType(GetI("OutlineLevel"), Word.WdOutlineLevel)
        End Get
        Set(value As Word.WdOutlineLevel)
            T.SetProp("OutlineLevel", CInt(value))
        End Set
    End Property

    Public Property CharacterUnitFirstLineIndent As Single Implements Word.ParagraphFormat.CharacterUnitFirstLineIndent
        Get
            Return GetF("CharacterUnitFirstLineIndent")
        End Get
        Set(value As Single)
            T.SetProp("FirstLineIndent", value * 10.5F)
            T.SetProp("CharacterUnitFirstLineIndent", value)
        End Set
    End Property

    Public Property SpaceAfter As Single Implements Word.ParagraphFormat.SpaceAfter
        Get
            Return GetF("SpaceAfter")
        End Get
        Set(value As Single)
            T.SetProp("SpaceAfter", value)
            T.SetProp("LineUnitAfter", 0.0F)
        End Set
    End Property

    Public Property LeftIndent As Single Implements Word.ParagraphFormat.LeftIndent
        Get
            Return GetF("LeftIndent")
        End Get
        Set(value As Single)
            T.SetProp("LeftIndent", value)
            T.SetProp("CharacterUnitLeftIndent", 0.0F)
        End Set
    End Property

    Public Property CharacterUnitLeftIndent As Single Implements Word.ParagraphFormat.CharacterUnitLeftIndent
        Get
            Return GetF("CharacterUnitLeftIndent")
        End Get
        Set(value As Single)
            T.SetProp("LeftIndent", value * 10.5F)
            T.SetProp("CharacterUnitLeftIndent", value)
        End Set
    End Property

    Public Property BaseLineAlignment As Word.WdBaselineAlignment Implements Word.ParagraphFormat.BaseLineAlignment
        Get
            Return CType(GetI("BaseLineAlignment"), Word.WdBaselineAlignment)
        End Get
        Set(value As Word.WdBaselineAlignment)
            T.SetProp("BaseLineAlignment", CInt(value))
        End Set
    End Property

    Public Property LineUnitBefore As Single Implements Word.ParagraphFormat.LineUnitBefore
        Get
            Return GetF("LineUnitBefore")
        End Get
        Set(value As Single)
            T.SetProp("SpaceBefore", value * 15.6F)
            T.SetProp("LineUnitBefore", value)
        End Set
    End Property

    Public Property SpaceBeforeAuto As Integer Implements Word.ParagraphFormat.SpaceBeforeAuto
        Get
            Return GetI("SpaceBeforeAuto")
        End Get
        Set(value As Integer)
            T.SetProp("SpaceBeforeAuto", If(value <> 0, -1, 0))
        End Set
    End Property

    Public Property LineUnitAfter As Single Implements Word.ParagraphFormat.LineUnitAfter
        Get
            Return GetF("LineUnitAfter")
        End Get
        Set(value As Single)
            T.SetProp("SpaceAfter", value * 15.6F)
            T.SetProp("LineUnitAfter", value)
        End Set
    End Property

    Public Property SpaceAfterAuto As Integer Implements Word.ParagraphFormat.SpaceAfterAuto
        Get
            Return GetI("SpaceAfterAuto")
        End Get
        Set(value As Integer)
            T.SetProp("SpaceAfterAuto", If(value <> 0, -1, 0))
        End Set
    End Property

    Public Property DisableLineHeightGrid As Integer Implements Word.ParagraphFormat.DisableLineHeightGrid
        Get
            Return GetI("DisableLineHeightGrid")
        End Get
        Set(value As Integer)
            T.SetProp("DisableLineHeightGrid", If(value <> 0, -1, 0))
        End Set
    End Property
End Class

''' <summary>Borders kept as "Border{type}" (line style) and "BorderW{type}" (line width) values.</summary>
Public Class WdBorders
    Implements Word.Borders
    Friend ReadOnly T As PropTarget
    Private Shared ReadOnly Types As Integer() = {-1, -2, -3, -4, -5, -6, -7, -8}

    Public Sub New(t As PropTarget)
        Me.T = t
    End Sub

    Friend Sub CopyTo(target As PropTarget)
        For Each k In Types
            target.SetProp("Border" & k, T.GetProp("Border" & k))
            target.SetProp("BorderW" & k, T.GetProp("BorderW" & k))
        Next
    End Sub

    Default Public ReadOnly Property Item(Index As Word.WdBorderType) As Word.Border Implements Word.Borders.Item
        Get
            Return New WdBorder(T, CInt(Index))
        End Get
    End Property

End Class

Public Class WdBorder
    Implements Word.Border
    Private ReadOnly T As PropTarget
    Private ReadOnly K As Integer

    Public Sub New(t As PropTarget, k As Integer)
        Me.T = t
        Me.K = k
    End Sub

    Public Property LineStyle As Word.WdLineStyle Implements Word.Border.LineStyle
        Get
            Dim v = T.GetProp("Border" & K)
            Return CType(If(v Is Nothing, 0, CInt(v)), Word.WdLineStyle)
        End Get
        Set(value As Word.WdLineStyle)
            T.SetProp("Border" & K, CInt(value))
            If CInt(value) <> 0 AndAlso T.GetProp("BorderW" & K) Is Nothing Then T.SetProp("BorderW" & K, 4)
        End Set
    End Property

    Public Property LineWidth As Word.WdLineWidth Implements Word.Border.LineWidth
        Get
            Dim v = T.GetProp("BorderW" & K)
            Return CType(If(v Is Nothing, 4, CInt(v)), Word.WdLineWidth)
        End Get
        Set(value As Word.WdLineWidth)
            T.SetProp("BorderW" & K, CInt(value))
            If T.GetProp("Border" & K) Is Nothing OrElse CInt(T.GetProp("Border" & K)) = 0 Then T.SetProp("Border" & K, 1)
        End Set
    End Property
End Class

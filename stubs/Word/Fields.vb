' Word stand-in: Field and Fields; a field is ChrW(19) code ChrW(20) result ChrW(21) in a story.
Public Class WdField
    Implements Word.Field
    Friend ReadOnly St As WdStory
    Friend ReadOnly Info As FieldInfo

    Public Sub New(st As WdStory, info As FieldInfo)
        Me.St = st
        Me.Info = info
    End Sub

    Private Function Sp() As FieldSpan
        Dim f = FieldEngine.FindSpan(St, Info)
        If f Is Nothing Then Throw New Runtime.InteropServices.COMException("该对象已被删除。")
        Return f
    End Function

    Public Property Code As Word.Range Implements Word.Field.Code
        Get
            Dim f = Sp()
            Return New WdRange(St, f.CodeStart, f.CodeEnd)
        End Get
        Set(value As Word.Range)
            Dim f = Sp()
            St.Replace(f.CodeStart, f.CodeEnd, value.Text)
        End Set
    End Property

    Public Property Result As Word.Range Implements Word.Field.Result
        Get
            Dim f = Sp()
            Return New WdRange(St, f.ResultStart, f.E)
        End Get
        Set(value As Word.Range)
            Dim f = Sp()
            If f.Sep < 0 Then
                St.Insert(f.E, ChrW(20).ToString)
                f = Sp()
            End If
            St.Replace(f.ResultStart, f.E, value.Text)
        End Set
    End Property

    Public Property ShowCodes As Boolean Implements Word.Field.ShowCodes
        Get
            Return Info.ShowCodes
        End Get
        Set(value As Boolean)
            Info.ShowCodes = value
            St.Version += 1
            ' A field in a shown code, showing its code, has the insertion point just after it move to its start.
            Dim f = FieldEngine.FindSpan(St, Info), sel = St.Doc.App.Sel
            If value AndAlso f?.Parent IsNot Nothing AndAlso f.Parent.Info.ShowCodes AndAlso f.S < f.Parent.CodeEnd AndAlso
               sel.R.St Is St AndAlso sel.R.S = f.E + 1 AndAlso sel.R.E = f.E + 1 Then sel.SetRange(St, f.S, f.S)
        End Set
    End Property

    Public Property Locked As Boolean Implements Word.Field.Locked
        Get
            Return Info.Locked
        End Get
        Set(value As Boolean)
            Info.Locked = value
        End Set
    End Property

    Public Function Update() As Boolean Implements Word.Field.Update
        Return FieldEngine.Update(St, Info)
    End Function

    Public Sub Delete() Implements Word.Field.Delete
        Dim f = Sp()
        WdRow.RemoveAll(St, f.S, f.E + 1)
    End Sub

    Public Sub [Select]() Implements Word.Field.Select
        Dim f = Sp()
        St.Doc.App.Sel.SetRange(St, f.S, f.E + 1)
    End Sub

    Public Sub Cut() Implements Word.Field.Cut
        Dim f = Sp()
        St.Doc.App.SetClipboard(St.Copy(f.S, f.E + 1), St.TextOf(f.S, f.E + 1))
        Delete()
    End Sub

    Public ReadOnly Property Type As Word.WdFieldType Implements Word.Field.Type
        Get
            Return CType(TypeOfCode(FieldEngine.CodeText(St, Sp())), Word.WdFieldType)
        End Get
    End Property

    ''' <summary>
    ''' Only these keywords are recognised, so any other keyword, such as MERGEFIELD, gives a Type
    ''' of -1 in this stub. Word instead gives each of its field keywords its own WdFieldType.
    ''' </summary>
    Private Shared ReadOnly TypeNames As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase) From {
        {"REF", 3}, {"IF", 7}, {"STYLEREF", 10}, {"SEQ", 12}, {"TOC", 13}, {"NUMPAGES", 26}, {"DATE", 31}, {"TIME", 32},
        {"PAGE", 33}, {"=", 34}, {"QUOTE", 35}, {"PAGEREF", 37}, {"EQ", 49}, {"SECTION", 65}, {"SECTIONPAGES", 66},
        {"NOTEREF", 72}, {"ADDIN", 81}, {"HYPERLINK", 88}}

    Public Shared Function TypeOfCode(code As String) As Integer
        Dim t = FieldEngine.Tokens(code)
        If t.Count = 0 Then Return -1
        Dim k = If(t(0).StartsWith("="), "=", t(0))
        Dim v As Integer
        If TypeNames.TryGetValue(k, v) Then Return v
        Return -1
    End Function

    Public Shared Function KeywordOf(type As Integer) As String
        For Each kv In TypeNames
            If kv.Value = type Then Return kv.Key
        Next
        Return ""
    End Function
End Class

Public Class WdFields
    Implements Word.Fields
    Private ReadOnly St As WdStory
    Private ReadOnly R As Span

    ''' <summary>Fields of a story, or those overlapping a range (for a collapsed range: the fields around it).</summary>
    Public Sub New(st As WdStory, r As Span)
        Me.St = st
        Me.R = r
    End Sub

    Private Function Items() As List(Of FieldSpan)
        Dim all = St.Fields()
        If R Is Nothing Then Return all
        If R.E > R.S Then Return all.Where(Function(f) f.CutBy(R.S, R.E)).ToList
        Return all.Where(Function(f) f.S < R.S AndAlso f.E >= R.S).ToList
    End Function

    Public Function Add(Range As Word.Range, Optional ByRef Type As Object = Nothing, Optional ByRef Text As Object = Nothing, Optional ByRef PreserveFormatting As Object = Nothing) As Word.Field Implements Word.Fields.Add
        Dim rr = DirectCast(Range, Span)
        ' A Type missing from TypeNames gives an empty keyword. The field code is then only the
        ' given Text, or the range's own text when Text is empty too. Word instead writes the
        ' keyword that belongs to that field type.
        Dim kw = WdField.KeywordOf(IntArg(Type, -1))
        Dim txt = If(Has(Text), CStr(Text), "")
        Dim info As FieldInfo
        If kw = "" AndAlso txt = "" Then
            Dim s0 = rr.S, collapsed = rr.E = rr.S
            Dim sel = rr.St.Doc.App.Sel
            Dim selHere = sel.R.St Is rr.St AndAlso sel.R.S = s0 AndAlso sel.R.E = s0
            ' The text that becomes the code takes in whole every field the range cuts.
            Dim a = rr.S, b = rr.E
            rr.St.TakeInCutFields(a, b)
            info = FieldEngine.Insert(rr.St, a, b, Nothing)
            info.ShowCodes = True
            rr.St.Version += 1
            If collapsed AndAlso selHere Then sel.SetRange(rr.St, s0 + 2, s0 + 2)
        Else
            Dim code = (kw & " " & txt).Trim
            If Has(PreserveFormatting) AndAlso CBool(PreserveFormatting) Then code &= " \* MERGEFORMAT"
            info = FieldEngine.Insert(rr.St, rr.S, rr.E, code)
        End If
        Return New WdField(rr.St, info)
    End Function

    Default Public ReadOnly Property Item(Index As Integer) As Word.Field Implements Word.Fields.Item
        Get
            Dim l = Items()
            If Index < 1 OrElse Index > l.Count Then Throw New Runtime.InteropServices.COMException("集合中所需的成员不存在。")
            Return New WdField(St, l(Index - 1).Info)
        End Get
    End Property

    Public ReadOnly Property Count As Integer Implements Word.Fields.Count
        Get
            Return Items().Count
        End Get
    End Property

    Public Function Update() As Integer Implements Word.Fields.Update
        Dim bad = 0
        For Each f In Items().Select(Function(x) x.Info).ToList
            If FieldEngine.FindSpan(St, f) Is Nothing Then Continue For
            FieldEngine.Update(St, f)
            Dim sp = FieldEngine.FindSpan(St, f)
            If bad = 0 AndAlso sp IsNot Nothing AndAlso St.RawText(sp.ResultStart, sp.E).StartsWith("错误!") Then bad = sp.S + 1
        Next
        Return bad
    End Function

    Public Property Locked As Integer Implements Word.Fields.Locked
        Get
            Dim l = Items()
            If l.Count = 0 Then Return 0
            If l.All(Function(f) f.Info.Locked) Then Return -1
            If l.All(Function(f) Not f.Info.Locked) Then Return 0
            Return PropTarget.Undefined
        End Get
        Set(value As Integer)
            For Each f In Items()
                f.Info.Locked = value <> 0
            Next
        End Set
    End Property

    Public Sub ToggleShowCodes() Implements Word.Fields.ToggleShowCodes
        Dim l = Items()
        If l.Count = 0 Then Return
        Dim v = Not l(0).Info.ShowCodes
        For Each f In l
            f.Info.ShowCodes = v
        Next
        St.Version += 1
    End Sub

    Public Sub Unlink() Implements Word.Fields.Unlink
        For Each info In Items().Where(Function(f) f.Parent Is Nothing OrElse R IsNot Nothing).Select(Function(f) f.Info).ToList
            Dim f = FieldEngine.FindSpan(St, info)
            If f Is Nothing Then Continue For
            Dim res = St.Copy(f.ResultStart, f.E)
            WdRow.RemoveAll(St, f.S, f.E + 1)
            St.InsertFragment(f.S, res)
        Next
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements Word.Fields.GetEnumerator, IEnumerable.GetEnumerator
        Return Live().GetEnumerator
    End Function

    ''' <summary>As Word's collection: by index over the fields there are at each step, so a field moved or deleted meanwhile is not handed out.</summary>
    Private Iterator Function Live() As IEnumerable(Of Word.Field)
        Dim i = 0
        Do
            Dim l = Items()
            If i >= l.Count Then Exit Do
            Yield New WdField(St, l(i).Info)
            i += 1
        Loop
    End Function
End Class

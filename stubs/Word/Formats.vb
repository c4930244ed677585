' Word stand-in: format value bags, style and list template data, number formatting.
Public Class FmtBag
    Public ReadOnly V As Dictionary(Of String, Object)
    Public Shared ReadOnly Empty As New FmtBag

    Public Sub New()
        V = New Dictionary(Of String, Object)
    End Sub

    Public Sub New(src As FmtBag)
        V = New Dictionary(Of String, Object)(src.V)
    End Sub

    Public Function [Get](k As String) As Object
        Dim o As Object = Nothing
        If V.TryGetValue(k, o) Then Return o
        Return Nothing
    End Function

    Public Function [With](k As String, val As Object) As FmtBag
        Dim b As New FmtBag(Me)
        If val Is Nothing Then b.V.Remove(k) Else b.V(k) = val
        Return b
    End Function

    Public Function Merge(other As FmtBag) As FmtBag
        Dim b As New FmtBag(Me)
        For Each kv In other.V
            b.V(kv.Key) = kv.Value
        Next
        Return b
    End Function
End Class

Public Class StyleData
    Public Name As String
    Public EnglishName As String
    Public BuiltIn As Boolean
    Public Type As Integer = 1
    Public Font As New FmtBag
    Public Para As New FmtBag
    Public BaseStyle As String = ""
    Public ListTemplate As ListTemplateData
    Public ListLevel As Integer = 1
    Public QuickStyle As Boolean = True
End Class

Public Class ListLevelData
    Public NumberFormat As String = "%1."
    Public NumberStyle As Integer = 0
    Public StartAt As Integer = 1
    Public ResetOnHigher As Integer
    Public LinkedStyle As String = ""
    Public TrailingCharacter As Integer = 0
    Public NumberPosition As Single
    Public TextPosition As Single
    Public TabPosition As Single
    Public Alignment As Integer
    Public Font As New FmtBag
End Class

Public Class ListTemplateData
    Public Name As String = ""
    Public Levels(9) As ListLevelData

    Public Sub New()
        For i = 1 To 9
            Dim f As String = ""
            For j = 1 To i
                f &= If(j > 1, ".", "") & "%" & j
            Next
            Levels(i) = New ListLevelData With {.NumberFormat = f, .ResetOnHigher = i - 1}
        Next
    End Sub
End Class

Public Module NumFmt
    Private ReadOnly ChnDigits As String = "〇一二三四五六七八九"
    Private ReadOnly ChnUpper As String = "零壹贰叁肆伍陆柒捌玖"

    Public Function Roman(n As Integer) As String
        If n <= 0 Then Return n.ToString
        Dim vals = {1000, 900, 500, 400, 100, 90, 50, 40, 10, 9, 5, 4, 1}
        Dim syms = {"M", "CM", "D", "CD", "C", "XC", "L", "XL", "X", "IX", "V", "IV", "I"}
        Dim s As New System.Text.StringBuilder
        For i = 0 To vals.Length - 1
            While n >= vals(i)
                s.Append(syms(i)) : n -= vals(i)
            End While
        Next
        Return s.ToString
    End Function

    Public Function Letters(n As Integer) As String
        If n <= 0 Then Return n.ToString
        Return New String(ChrW(AscW("A"c) + (n - 1) Mod 26), (n - 1) \ 26 + 1)
    End Function

    ''' <summary>
    ''' Numbers of 1000 or more come back as plain Arabic digits in this stub, where Word spells
    ''' thousands and higher out in Chinese numerals.
    ''' </summary>
    Public Function ChineseCount(n As Integer, Optional digits As String = Nothing) As String
        If digits Is Nothing Then digits = ChnDigits
        If n <= 0 Then Return n.ToString
        If n < 10 Then Return digits(n)
        If n < 20 Then Return "十" & If(n Mod 10 = 0, "", digits(n Mod 10).ToString)
        If n < 100 Then Return digits(n \ 10) & "十" & If(n Mod 10 = 0, "", digits(n Mod 10).ToString)
        If n < 1000 Then
            Dim r = n Mod 100
            Return digits(n \ 100) & "百" & If(r = 0, "", If(r < 10, "零" & digits(r), If(r < 20, "一", "") & ChineseCount(r, digits)))
        End If
        Return n.ToString
    End Function

    Public Function ChineseDigits(n As Integer) As String
        Return String.Concat(n.ToString.Select(Function(c) If(Char.IsDigit(c), ChnDigits(AscW(c) - 48).ToString, c.ToString)))
    End Function

    Public Function Circled(n As Integer) As String
        If n >= 1 AndAlso n <= 20 Then Return ChrW(&H2460 + n - 1).ToString
        If n >= 21 AndAlso n <= 35 Then Return ChrW(&H3251 + n - 21).ToString
        If n >= 36 AndAlso n <= 50 Then Return ChrW(&H32B1 + n - 36).ToString
        Return n.ToString
    End Function

    ''' <summary>Formats by a WdListNumberStyle value.</summary>
    Public Function ByListStyle(n As Integer, style As Integer) As String
        Select Case style
            Case 1 : Return Roman(n)
            Case 2 : Return Roman(n).ToLower
            Case 3 : Return Letters(n)
            Case 4 : Return Letters(n).ToLower
            Case 18 : Return Circled(n)
            Case 22 : Return n.ToString("00")
            Case 37, 39 : Return ChineseCount(n)
            Case 38 : Return ChineseCount(n, ChnUpper)
            Case 40 : Return ChineseDigits(n)
            Case 255 : Return ""
            ' Any style not listed here gives plain Arabic digits, including Word's ordinal and
            ' cardinal-text styles, which in Word give "1st" and "One".
            Case Else : Return n.ToString
        End Select
    End Function

    ''' <summary>Formats by a field's \* switch (ARABIC, roman, CHINESENUM3 ...).</summary>
    Public Function BySwitch(n As Integer, sw As String) As String
        If sw Is Nothing Then Return n.ToString
        Select Case sw
            Case "ROMAN", "Roman" : Return Roman(n)
            Case "roman" : Return Roman(n).ToLower
            Case "ALPHABETIC", "Alphabetic" : Return Letters(n)
            Case "alphabetic" : Return Letters(n).ToLower
            Case "CIRCLENUM" : Return Circled(n)
            Case "CHINESENUM1", "CHINESENUM3", "DBNUM1" : Return ChineseCount(n)
            Case "CHINESENUM2", "DBNUM2" : Return ChineseCount(n, ChnUpper)
            Case "CHINESENUM4", "DBNUM3" : Return ChineseDigits(n)
            ' Switches not listed here give plain Arabic digits, including Ordinal and CardText,
            ' which Word writes as "1st" and "one".
            Case Else : Return n.ToString
        End Select
    End Function
End Module

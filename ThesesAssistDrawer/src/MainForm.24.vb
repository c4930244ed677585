' Turns a merged citation such as [86]-[90] in a Word or WPS document into separate bracketed
' endnote references, and adds or removes numbered suffixes that mark duplicate paragraphs in the
' reference list. It relies on class state kept elsewhere: rngConsec, wpsVersion, wdObj,
' RefListPara and created4mRibbon. The find helpers run Find on the Range they are given, so on
' success Word redefines that same object to the match, and the caller's range is narrowed too.
' Check4SameRefsOperations guards both suffix commands, and the add command also needs
' CheckRngRefsParaCnt to pass. Option Strict Off lets the Object result of IIf go straight into
' String variables.
Option Strict Off
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.Text.RegularExpressions

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on rngConsec in place, then puts the selection one character before the end of the
    ''' updated citation range.
    ''' </summary>
    Private Sub ConsecUnmergeEndnote()
        '效果上为：将“[86]-[90]”干净地转换成“[86][87][88][89][90]”

        Dim endnotes As Word.Endnotes
        Dim iEndLBound As Integer
        Dim iEndUBound As Integer

        ' Range is a reference type, so rngFind and rngConsec are the same object, and anything
        ' that narrows one narrows the other.
        Dim rngFind As Word.Range = rngConsec

        Dim endnote As Word.Endnote
        Dim fields As Word.Fields
        Dim iCntFld As Integer
        Dim iCntEndnote As Integer

        Dim rngPart2cut As Word.Range
        Dim rngCommonPart As Word.Range
        Dim rngPart2paste As Word.Range
        Dim rngField As Word.Range
        Dim field As Field

        '20180103，增加了按字段来拆分的传奇BUG
        fields = rngFind.Fields

        iCntFld = fields.Count

        ' With no fields in the range, the field repair is skipped and only the endnote splitting
        ' runs.
        If iCntFld <> 0 Then

            ' Field codes are shown before the loop reads each field's code range. The display is
            ' switched back after the loop.
            fields.ToggleShowCodes()


            '为了解决在一个合并引用中第一个元素尚未超出文字的右括号】，
            '第二个元素却因为文字的复制粘贴无意中跑到【】范围内部的情况，
            '用循环来修补成对的缺损。。。
            For iFld As Integer = iCntFld To 1 Step -1
                ' Walking from the last field down means each cut and paste only disturbs fields
                ' already handled, so the lower indices still to visit stay valid.
                field = fields(iFld)

                rngField = field.Code

                ' Only the first endnote reference inside each field code is moved.
                rngPart2cut = rngField.Endnotes(1).Reference

                ' A separate Range over the same span as that reference is the part that gets cut.
                rngCommonPart = rngField.Document.Range(rngPart2cut.Start, rngPart2cut.End)

                ' A second independent Range over the field code, widened by one character at each
                ' end, is where the cut reference is pasted.
                rngPart2paste = rngField.Document.Range(rngField.Start, rngField.End)

                rngPart2paste.MoveStart(WdUnits.wdCharacter, -1)
                rngPart2paste.MoveEnd(WdUnits.wdCharacter, 1)

                rngCommonPart.Cut()
                rngPart2paste.PasteAndFormat(WdRecoveryType.wdFormatOriginalFormatting)

            Next

            ' Codes are toggled back only if fields are left in the range after the loop.
            If rngFind.Fields.Count <> 0 Then rngFind.Fields.ToggleShowCodes()
        End If

        '需要根据符合要求的尾注的数量，来完成一连串操作。
        endnotes = rngFind.Endnotes
        iEndUBound = endnotes.Count
        iEndLBound = 1      '尾注取值范围下限

        ' Runs Count - 1 times, so every reference except the last gets "][" after it. With five
        ' endnotes, 86 to 90, four insertions give [86][87][88][89][90] once the old separator is
        ' removed.
        For iCntEndnote = iEndLBound To iEndUBound - 1 Step 1   '往前循环
            endnote = endnotes.Item(iCntEndnote)
            endnote.Reference.InsertAfter("][")
        Next


        '整理，去掉无意中生成的“，”等符号

        '在未修复字段边缘跑掉的文字之前，有字段的情况下，无论如何也是会生成一个分隔符多余的，以下已体现
        rngPart2cut = rngFind.Duplicate
        ' Searching a duplicate keeps rngFind, which is also rngConsec, from being shrunk to the
        ' separator match.
        rngPart2cut = ConsecFindSepRng(rngPart2cut)
        If Not IsNothing(rngPart2cut) Then rngPart2cut.Delete()

        '更新书签
        Call UpdateConsecBookmark()

        '定位到合并引用区域的结尾处
        rngConsec.Collapse(WdCollapseDirection.wdCollapseEnd)
        ' Collapsing to the end and then moving back one character puts the insertion point just
        ' before the last character of the citation range.
        rngConsec.Move(WdUnits.wdCharacter, -1)
        rngConsec.Select()

    End Sub

    Private Function ConsecFindSepRng(rngFind As Word.Range) As Word.Range
        If wpsVersion Then Return ConsecFindSepRngWPS(rngFind) Else Return ConsecFindSepRngWord(rngFind)
    End Function

    ''' <summary>
    ''' Tries the separators one at a time in a fixed order and returns the first kind that is found
    ''' anywhere. A comma later in the range therefore wins over an earlier hyphen.
    ''' </summary>
    Private Function ConsecFindSepRngWPS(rngFind As Word.Range) As Word.Range
        With rngFind.Find

            .MatchByte = True
            .MatchWildcards = False

            .Text = ","
            ' A failed Execute leaves rngFind unchanged, so the next search still covers the whole
            ' range.
            If .Execute() Then Return rngFind

            .Text = "-"
            If .Execute() Then Return rngFind

            '测试是否是中文逗号、连接号、破折号
            .Text = "，"
            If .Execute() Then Return rngFind
            .Text = "—"
            If .Execute() Then Return rngFind


        End With
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the first run of digits as a number, for example "[86]" gives 86, or -1 when there
    ''' is no digit. A digit run too large for Integer makes Integer.Parse throw.
    ''' </summary>
    Private Function GetNum4mNumRef(ByVal numRef As String) As Integer
        Dim regexNum1 As New Regex("\d+")
        Dim numMatch As Match

        numMatch = regexNum1.Match(numRef)
        If numMatch.Success Then
            Return Integer.Parse(numMatch.Value)
        Else
            Return -1
        End If
    End Function

    Private Function GetConsecBM4mRng(rngFind As Word.Range) As Word.Bookmark
        Dim bm As Word.Bookmark
        ' Names starting with an underscore are hidden bookmarks in Word, so they are listed only
        ' while ShowHidden is on. It is switched off again on both return paths.
        rngFind.Bookmarks.ShowHidden = True
        For Each bm In rngFind.Bookmarks
            If bm.Name.StartsWith("_TadItms") Then
                rngFind.Bookmarks.ShowHidden = False
                Return bm
            End If
        Next
        rngFind.Bookmarks.ShowHidden = False
        Return Nothing
    End Function

    '也不需要再查找范围行~！  2015-1-10
    '天才的行数只是问题的一部分，真正的问题应该是参考文献尾部的列表段落标记可能不在行范围内，导致找不到需要的序号引用！
    Private Function FindConsecLastRefRng(ByVal rngFind As Word.Range, ByVal num As Integer) As Word.Range
        With rngFind.Find
            ' For num 90 this searches for "90]" forward, stopping at the end of the range.
            .Text = num.ToString + "]"
            .Forward = True
            .Wrap = WdFindWrap.wdFindStop

            .MatchByte = True
            .MatchWildcards = False

            If .Execute Then Return rngFind
        End With

        Return Nothing
    End Function

    ''' <summary>
    ''' Counts down from num, and at each value k it first looks for "k]" and then for "[k". It
    ''' returns Nothing as soon as some "k]" is found, and returns the range of "[k" when only the
    ''' opening form exists. It returns Nothing after k reaches 1 without a match.
    ''' </summary>
    Private Function FindConsecFirstRefRng(ByVal rngFind As Word.Range, ByVal num As Integer) As Word.Range
        With rngFind.Find
            .Text = num.ToString + "]"
            .Forward = True
            .Wrap = WdFindWrap.wdFindStop

            .MatchByte = True
            .MatchWildcards = False

            ' A match here ends the whole search with Nothing, even at a lower k reached by
            ' recursion.
            If .Execute() Then Return Nothing

            .Text = "[" + num.ToString

            If .Execute Then
                '找到第一个了，返回即可，不再递归处理比第一个小的数字了！
                Return rngFind
            End If
        End With

        ' Each recursion reuses the same rngFind and its Find settings, so the search depth grows
        ' with num. For [86-90] searched from 89, the values 89 to 87 fail and 86 returns the
        ' range of "[86".
        num -= 1
        If num > 0 Then
            Return FindConsecFirstRefRng(rngFind, num)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Returns only True or False, but a successful Execute still narrows the caller's range to the
    ''' match.
    ''' </summary>
    Private Function FindTextInRng(ByVal rngFind As Word.Range, ByVal txt As String) As Boolean
        With rngFind.Find
            .Text = txt
            .Forward = True
            .Wrap = WdFindWrap.wdFindStop

            .MatchByte = True
            .MatchWildcards = False

            If .Execute Then Return True
        End With

        Return False
    End Function

    Private Function FindSingleRefRng(ByVal rngFind As Word.Range, ByVal numRef As String) As Word.Range
        With rngFind.Find
            .Text = numRef
            .Forward = True
            .Wrap = WdFindWrap.wdFindStop

            .MatchByte = True
            .MatchWildcards = False

            If .Execute Then Return rngFind

        End With
        Return Nothing
    End Function

    ''' <summary>
    ''' 用Word自带的通配符查找，搜索连续引用序号之间的分隔符（连接号、逗号等）
    ''' 只找连字符(WPS与Word一样)，逗号(WPS不同于Word)，中文逗号(WPS不同于Word)，连接号( WPS.Text = "—" 实际WPS并不容许！)
    ''' </summary>
    ''' <param name="rngFind">在rngFind范围内查找，一般是宏的工作范围WholeStory</param>
    ''' <returns>第一个符合条件的Range</returns>
    Private Function ConsecFindSepRngWord(ByVal rngFind As Word.Range) As Word.Range
        ' Unlike the WPS variant, a single wildcard search returns whichever separator comes first
        ' in document order.
        With rngFind.Find

            ' The hyphen is escaped so the bracket is a set of four characters rather than a
            ' character range.
            .Text = "[,\-，—]"
            .MatchByte = False      '不匹配半角字符
            .MatchWildcards = True  '使用通配符

            '注意，连接号取范围时的范围一旦缩小则会一直保持记忆！！！导致本句执行成功但不返回结果！！
            If .Execute Then Return rngFind
        End With
        Return Nothing
    End Function

    ''' <summary>
    ''' 检查相同参考文献操作的前提条件（是否为参考文献列表方式、书签是否存在）
    ''' </summary>
    ''' <returns>True=可以执行；False=条件不满足</returns>
    ''' <remarks></remarks>
    Private Function Check4SameRefsOperations() As Boolean
        Dim msgPrompt = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
        ' Reference-list mode requires both _RefsStartLoc and _RefsEndLoc to exist. Endnote mode
        ' is always refused with a message.
        If Me.RefListPara Then  '尾注不支持
            If Not CheckBmExist("_RefsStartLoc") OrElse Not CheckBmExist("_RefsEndLoc") Then
                TadShowMsg(My.Resources.TadStrings.msgFunctionActiveAfterBmExist, msgPrompt, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
                Return False
            End If
        Else
            TadShowMsg(My.Resources.TadStrings.msgNotSupport4Endnote, msgPrompt, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' 检查所选的参考文献，如有相同参考文献添加后缀
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CommitSameRefsAddSuffix()
        If Not Check4SameRefsOperations() Then Exit Sub

        Dim wdDoc As Word.Document
        Dim i As Integer = 0
        Dim para As Word.Paragraph
        Dim paras As Word.Paragraphs
        Dim lstFound As List(Of String)
        Dim rng As Word.Range
        Dim strRef As String
        Dim rngRefs = GetRngRefs()
        Dim msg4mErr As String
        Dim msgPrompt As String

        If IsNothing(rngRefs) Then  '起码不应该断言：Debug.Assert(rngRefs IsNot Nothing)，除非已有其他检查响应
            msg4mErr = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(My.Resources.TadStrings.msgWrongPlaceRefsEndLoc, msg4mErr, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            ActivateWdObj2(Me.wdObj)
            Exit Sub
        End If

        ' Needs at least two non-empty paragraphs, since a duplicate needs something to match
        ' against.
        If Not CheckRngRefsParaCnt(rngRefs) Then
            msgPrompt = IIf(wpsVersion, My.Resources.TadStrings.msgPromptWPS, My.Resources.TadStrings.msgPromptWord)
            TadShowMsg(My.Resources.TadStrings.msgSameRefNotEnoughRefs, msgPrompt, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            ActivateWdObj2(Me.wdObj)
            Exit Sub
        End If

        rngRefs.MoveStart(WdUnits.wdCharacter, 1)
        lstFound = New List(Of String)
        paras = rngRefs.Paragraphs
        wdDoc = Me.wdObj.ActiveDocument
        ' Clears any existing everyone-editable ranges, so the later SelectAllEditableRanges
        ' selects only the suffixes added in this run.
        wdDoc.DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)
        For Each para In paras
            rng = para.Range
            ' Dropping the paragraph mark and trimming means paragraphs that differ only in outer
            ' spaces count as the same reference.
            rng.MoveEnd(WdUnits.wdCharacter, -1)
            strRef = rng.Text
            If IsNothing(strRef) Then Continue For
            strRef = strRef.Trim()
            ' The first occurrence is kept unchanged, and every later copy gets a suffix. For
            ' paragraphs A, B, A, A, the third gets {Ref_0001} and the fourth gets {Ref_0002}.
            If lstFound.Contains(strRef) Then   '找到相同了，要做什么？自然是添加后缀
                i += 1
                rng.InsertAfter("{Ref_" + i.ToString("0000") + "}")
                ' The editor permission only marks the suffixed paragraphs so they can be selected
                ' together after the loop.
                rng.Editors.Add(WdEditorType.wdEditorEveryone)
            Else
                lstFound.Add(strRef)    '如果是第一次找到，则加入已找到参考文献清单
            End If
        Next
        wdDoc.SelectAllEditableRanges(WdEditorType.wdEditorEveryone)
        ' The selection stays after the temporary permissions are removed, leaving every suffixed
        ' duplicate highlighted for the user.
        wdDoc.DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)
        If i = 0 Then
            Dim thing4msg = My.Resources.TadStrings.msgSameRefNotFound
            Dim msg4mInfo As String = IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
            ' When launched from the ribbon, the message is also shown on the status bar and
            ' cleared after the box is closed.
            If Me.created4mRibbon Then
                Me.wdObj.StatusBar = thing4msg
                Me.wdObj.ScreenRefresh()
                TadShowMsg(thing4msg, msg4mInfo, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Me.wdObj.StatusBar = ""
            Else
                TadShowMsg(thing4msg, msg4mInfo, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            End If
        End If
    End Sub

    ''' <summary>
    ''' 检查所选的参考文献，如有相同参考文献删除后缀
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CommitSameRefsDelSuffix()
        If Not Check4SameRefsOperations() Then Exit Sub

        Dim strRef As String
        Dim paras As Word.Paragraphs
        Dim intParasCnt As Integer
        Dim lastPara As Word.Paragraph
        Dim rngLast As Word.Range
        Dim rngRefs = GetRngRefs()
        Dim msg4mErr As String

        If IsNothing(rngRefs) Then  '起码不应该断言：Debug.Assert(rngRefs IsNot Nothing)，除非已有其他检查响应
            msg4mErr = IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)
            TadShowMsg(My.Resources.TadStrings.msgWrongPlaceRefsEndLoc, msg4mErr, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            ActivateWdObj2(Me.wdObj)
            Exit Sub
        End If

        rngRefs.MoveStart(WdUnits.wdCharacter, 1)
        ' Matches exactly four digits between braces, the form the add command writes, for example
        ' {Ref_0012}.
        strRef = "\{Ref_[0-9]{4,4}\}"

        With rngRefs.Find
            .ClearFormatting()
            .Replacement.ClearFormatting()
            .Text = strRef
            .Replacement.Text = ""
            .MatchWildcards = True
            .Forward = True
            .Wrap = WdFindWrap.wdFindStop
            .Execute(Replace:=WdReplace.wdReplaceAll)
        End With

        '删掉可能发生的万恶之源
        '修复可能发生的编辑引起的错误
        If wpsVersion Then
            ' In WPS only, when the range has more than one paragraph and the last one holds
            ' nothing but a paragraph mark, that empty paragraph is deleted.
            paras = rngRefs.Paragraphs
            intParasCnt = paras.Count
            If intParasCnt > 1 Then
                lastPara = paras.Item(intParasCnt)
                rngLast = lastPara.Range
                If rngLast.Text = vbCr Then
                    rngLast.Delete()
                End If
            End If
        End If

        rngRefs.Select()
    End Sub

    ''' <summary>
    ''' 检查所选段落数，确保在相同参考文献检查中有足够的参考文献
    ''' </summary>
    ''' <param name="rngRefs">需要进行迭代的有效范围（有效引用列表范围）</param>
    ''' <returns>所选参考文献中是否有多于一个的非空段落</returns>
    ''' <remarks></remarks>
    Private Function CheckRngRefsParaCnt(ByVal rngRefs As Word.Range) As Boolean
        Dim para As Word.Paragraph
        Dim paras As Word.Paragraphs
        Dim intPara = 0
        paras = rngRefs.Paragraphs
        For Each para In paras
            ' Paragraphs made of only a paragraph mark are not counted, and the loop returns True
            ' as soon as a second non-empty paragraph is seen.
            If para.Range.Text <> vbCr Then intPara += 1
            If intPara > 1 Then Return True
        Next
        Return False
    End Function
End Class

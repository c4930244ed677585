' Word-automation commands on the main form find number prefixes typed as plain text at the start
' of paragraphs or lines, then delete or select them; two small helpers convert list numbering to
' text and reveal buttons. Each of the three number commands builds the same ten Word wildcard
' patterns and clears the active document's editable-range markers. It then takes a working range
' from the selection, or from rngB4Jump to the cursor, and runs ten Find4* calls between
' PreBatSelHeadingLvlN and PostBatSelHeadingLvlN. Finally SelectAllEditableRanges turns the
' editable ranges added during those calls into the selection, and DeleteAllEditableRanges removes
' the markers. ClearTextNum deletes that selection; the other two leave it in place.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word


Imports System.Runtime.InteropServices


Partial Public Class MainForm
    Inherits Form


#Region "目录导航"
    ''' <summary>
    ''' Start anchor for SelectTextNum and SelectTextNumPara. While it is Nothing they work on the
    ''' plain selection. Once it is set, a collapsed cursor placed after its Start widens the
    ''' working range back to that Start. Nothing in this file assigns it.
    ''' </summary>
    Private rngB4Jump As Word.Range

#End Region


#Region "ClearTextNum 清除文本编号"

    ''' <summary>
    ''' Deletes plain-text numbering at line and paragraph starts inside the selection. The ten
    ''' patterns are run in array order, each on a fresh copy of the working range. Each match is
    ''' expected to leave an editable-range marker. All markers are then selected at once and
    ''' deleted in a single step, so the deletions cannot shift ranges that later finds still rely
    ''' on.
    ''' </summary>
    Private Sub ClearTextNum()
        Dim masterNumber As String
        Dim masterNumberArabic As String
        Dim masterNumberEnglishChar As String
        Dim masterNumberChinese As String

        Dim masterNumberCirle As String
        Dim masterNumberPointed As String
        Dim masterHanzi As String

        Dim seprtNotNtrl As String
        Dim seprtNotNtrIndent As String
        Dim seprtNotNtrlHead As String
        Dim seprtNotNtrAll As String

        Dim patnNumBradt As String
        Dim patnNumBradtIndt As String

        Dim patnNumSquare As String
        Dim patnNumSquareIndt As String

        Dim patnNumCircl As String
        Dim patnNumPoint As String

        Dim patnNumPointNtrl As String
        Dim patnNumPointdIndt As String

        Dim patnNumRdEnd As String
        Dim patnNumPointEnd As String

        Dim stIndex, endIndex As Integer
        Dim astrPattern() As String
        Dim index As Integer

        Dim docs As Word.Document
        Dim selection As Word.Selection
        Dim rangeSelect, rangeHead As Range

        Dim TestExcep As System.Exception


        '新式编号正则表达式 新式编号需要考虑数字或字母开头在汉字之前，如4. 新标准招聘公告 A标志
        masterNumberArabic = "0-9" 'Only numbers 0-9
        ' These "x-y" values are spliced inside Word wildcard brackets, so each becomes a
        ' character range, not literal text.
        masterNumberEnglishChar = "A-Za-z" 'Only English characters
        ' Chinese numerals are listed one by one because they are not contiguous code points;
        ' inside a bracket each counts as a single allowed character.
        masterNumberChinese = "一二三四五六七八九十百千万零〇壹贰叁肆伍陆柒捌玖拾佰仟"
        '第一个\为待替换文本前缀，//然后是转义字符，\[包括单方括号和其中一组内容组成的方括号]表示字符分组, 
        masterNumber = masterNumberArabic + masterNumberEnglishChar + _
        masterNumberChinese

        '增加Word 2016中文版新添加的编号方案“①②”以及“⑴⑵”样式
        masterNumberCirle = "①-⑳⑴-⒇⒈-⒛Ⅰ-Ⅻⅰ-ⅻ❶-❿㈠-㈩"
        'Word 2016中文版新添加的编号方案“①②”以及“⑴⑵”样式，注意连续标号需要使用区间
        masterNumberPointed = "0-9\.\．"

        ' Used only by patnNumBradtIndt, as the character that may follow a one- or two-letter
        ' prefix.
        masterHanzi = "一-龥㐀-䶵" '补充了完整的CJK汉字区

        ' Separators allowed after dotted numbers. The period is deliberately absent because
        ' masterNumberPointed already treats periods as part of the number, e.g. "1.2.3". ^s
        ' (nonbreaking space) and ^t (tab) are Word Find codes.
        seprtNotNtrl = "\､\、\,\，\:\： 　^s^t"
        ' Head separators for the Square and Circle families: periods, enumeration commas, colons,
        ' closing brackets in half and full width, spaces and tabs. A run of them ends the number,
        ' and the final [! ] class forces that run to stop before real text.
        seprtNotNtrlHead = "\.\．\､\、\,\，\:\：\)\）\>\＞\]\］\}\｝\】 　^s^t"

        ' Whitespace only, for the leading indent in patnNumPointdIndt.
        seprtNotNtrIndent = " 　^s^t"

        ' Opening brackets plus whitespace that may come before a number, e.g. the "（" in "（二）".
        seprtNotNtrAll = "\(\（\<\＜\[\［\{\｛\【" + " 　^s^t"

        '另外不能忘记新编号样式1及1.1中的分隔符需要有头尾标码，避免可能的单字符误判
        '若出现连续性错误,可搜索"^s^t][" ==> "^t][",因为目前^s分隔符去除后，因为^s不作^t的前置限定，会匹配后退一个再建立新匹配。
        If wpsVersion = True Then
            ' The WPS branch puts the literal control characters (vertical tab, form feed,
            ' carriage return, 14, 15) inside the leading class instead of Word's caret codes.
            ' Both branches must stay in step, pattern for pattern.
            patnNumBradt = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                       + ChrW(15) + "]" + "[" + masterNumberArabic + _
                       "]{1,3}" + "[!" + masterNumberArabic + "]"

            ' A one- or two-letter prefix followed directly by a digit or CJK ideograph, e.g.
            ' break + "a第".
            patnNumBradtIndt = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                       + ChrW(15) + "]" + "[" + masterNumberEnglishChar + _
                       "]{1,2}" + "[" + masterNumberArabic + masterHanzi + "]"  '汉字很可能是等级 a第三章 第四版 第四表

            ' A number run, then one or more head separators, then one character that is not a
            ' separator. For example, break + "3．标题" matches break + "3．标"; the first text
            ' character is part of the match.
            patnNumSquare = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                       + ChrW(15) + "]" + "[" + masterNumber + _
                       "]{1,}" + "[" + seprtNotNtrlHead + _
                       "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            ' Same as patnNumSquare, but allows opening brackets or spaces first. For example,
            ' break + "（二）内容" matches up to "内".
            patnNumSquareIndt = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                       + ChrW(15) + "]" + "[" + seprtNotNtrAll + _
                       "]{1,}" + "[" + masterNumber + _
                       "]{1,}" + "[" + seprtNotNtrlHead + _
                       "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            ' Circled, parenthesised, full-stop and Roman numeral ranges followed immediately by
            ' text, with no separator, e.g. break + "①内".
            patnNumCircl = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                           + ChrW(15) + "]" + "[" + masterNumberCirle + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            ' Circled-style numerals followed by at least one head separator and then text, e.g.
            ' break + "⑴、内".
            patnNumPoint = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                           + ChrW(15) + "]" + "[" + masterNumberCirle + _
                           "]{1,}" + "[" + seprtNotNtrlHead + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            ' Circled-style numerals with leading brackets or spaces, e.g. break + "（①）内".
            patnNumPointNtrl = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                           + ChrW(15) + "]" + "[" + seprtNotNtrAll + _
                           "]{1,}" + "[" + masterNumberCirle + _
                           "]{1,}" + "[" + seprtNotNtrlHead + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            ' Dotted numbers followed immediately by a character that is not in seprtNotNtrl, e.g.
            ' break + "1.2.3标".
            patnNumRdEnd = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                    + ChrW(15) + "]" + "[" + masterNumberPointed + _
                    "]{1,}" + "[!" + seprtNotNtrl + "]"

            ' Dotted numbers, then a run of comma, colon or whitespace separators, then text, e.g.
            ' break + "1.2 标".
            patnNumPointEnd = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                    + ChrW(15) + "]" + "[" + masterNumberPointed + _
                    "]{1,}" + "[" + seprtNotNtrl + "]{1,}" + "[!" + seprtNotNtrl + "]"

            ' Indented dotted numbers: spaces or tabs, digits and dots, separators, then text.
            patnNumPointdIndt = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                       + ChrW(15) + "]" + "[" + seprtNotNtrIndent + _
                       "]{1,}" + "[" + masterNumberPointed + _
                       "]{1,}" + "[" + seprtNotNtrl + _
                       "]{1,}" + "[!" + seprtNotNtrl + "]"

        Else
            ' Each pattern starts with [^11^12^13^14], which requires a line break, page or
            ' section break, paragraph mark or column break before the number. That anchors the
            ' match to a line start. At most three digits are allowed, and a non-digit must
            ' follow. So a paragraph starting "2024年" never matches: after one, two or three
            ' digits the next character is still a digit.
            patnNumBradt = "[^11^12^13^14]" + "[" + masterNumberArabic + _
                       "]{1,3}" + "[!" + masterNumberArabic + "]"

            patnNumBradtIndt = "[^11^12^13^14]" + "[" + masterNumberEnglishChar + _
                       "]{1,2}" + "[" + masterNumberArabic + masterHanzi + "]"

            patnNumSquare = "[^11^12^13^14]" + "[" + masterNumber + _
                       "]{1,}" + "[" + seprtNotNtrlHead + _
                       "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumSquareIndt = "[^11^12^13^14]" + "[" + seprtNotNtrAll + _
                       "]{1,}" + "[" + masterNumber + _
                       "]{1,}" + "[" + seprtNotNtrlHead + _
                       "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumCircl = "[^11^12^13^14]" + "[" + masterNumberCirle + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumPoint = "[^11^12^13^14]" + "[" + masterNumberCirle + _
                           "]{1,}" + "[" + seprtNotNtrlHead + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumPointNtrl = "[^11^12^13^14]" + "[" + seprtNotNtrAll + _
                           "]{1,}" + "[" + masterNumberCirle + _
                           "]{1,}" + "[" + seprtNotNtrlHead + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumRdEnd = "[^11^12^13^14]" + "[" + masterNumberPointed + _
                    "]{1,}" + "[!" + seprtNotNtrl + "]"

            patnNumPointEnd = "[^11^12^13^14]" + "[" + masterNumberPointed + _
                    "]{1,}" + "[" + seprtNotNtrl + "]{1,}" + "[!" + seprtNotNtrl + "]"

            patnNumPointdIndt = "[^11^12^13^14]" + "[" + seprtNotNtrIndent + _
                       "]{1,}" + "[" + masterNumberPointed + _
                       "]{1,}" + "[" + seprtNotNtrl + _
                       "]{1,}" + "[!" + seprtNotNtrl + "]"
        End If

        ' Array order is the order the finds run in. The loops below iterate 0 To 9, so adding or
        ' removing a pattern means changing that bound too.
        astrPattern = New String() {patnNumBradt, patnNumBradtIndt, patnNumSquare, patnNumSquareIndt, _
                                    patnNumCircl, patnNumPoint, patnNumPointNtrl, patnNumRdEnd, _
                                    patnNumPointEnd, patnNumPointdIndt}

        ' wdObj is the form's Word Application; everything below works on its active document and
        ' selection.
        docs = wdObj.ActiveDocument()

        ' Clears leftover editable-range markers first, so the select-and-delete at the end only
        ' sees markers added during this run.
        docs.DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)

        ' stIndex and endIndex are captured before the range is widened, so the check at the end
        ' compares against the user's own selection.
        selection = wdObj.Selection
        rangeSelect = selection.Range
        stIndex = rangeSelect.Start ' 记录选择起始位置，目的是为了恢复原选择位置
        endIndex = rangeSelect.End ' 记录选择终止位置

        ' The leading break class needs the character before the first paragraph's number. If the
        ' selection starts right after a paragraph mark, the range is moved back by one character
        ' to include it. With no previous character, Previous yields Nothing and the exception is
        ' swallowed.
        Try
            If rangeSelect.Previous(Word.WdUnits.wdCharacter).Text = vbCr Then
                rangeSelect.MoveStart(Word.WdUnits.wdCharacter, -1)
            End If
        Catch TestExcep
        End Try


        '2.0 记录Heading及更低级别的末尾z
        rangeHead = rangeSelect.Duplicate
        ' rangeHead is a separate duplicate. It is handed to PreBatSelHeadingLvlN before the finds
        ' and to PostBatSelHeadingLvlN after them, so the same span is used on both sides of the
        ' loop.
        Call PreBatSelHeadingLvlN(rangeHead)

        '3.0 正式执行替换
        For index = 0 To 9
            ' Duplicate gives each pattern an untouched copy, because a Find run moves the range
            ' it is called on.
            Call Find4ClearTextNum(rangeSelect.Duplicate, astrPattern(index))
        Next index

        '4.0 反向恢复已记录的Heading
        Call PostBatSelHeadingLvlN(rangeHead)

        ' The local reference is dropped so that it is fetched again only after
        ' SelectAllEditableRanges has changed the selection.
        selection = Nothing

        '10.2 选择全部编辑区域
        docs.SelectAllEditableRanges(WdEditorType.wdEditorEveryone)
        '10.3 删除编辑区域
        docs.DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)

        ' Re-read here because SelectAllEditableRanges replaced the selection.
        selection = wdObj.Selection
        ' If the selection still has exactly the original bounds, the command returns without
        ' deleting anything. For example, a selection of 120..480 that is unchanged is left alone.
        If selection.Start = stIndex AndAlso selection.End = endIndex Then Exit Sub '没有变化不需要重新选择
        ' Removes all the text now selected, i.e. the spans that had been marked as editable
        ' ranges.
        selection.Delete()
        Return

    End Sub

#End Region

#Region "SelectTextNum 选择文本编号"

    ''' <summary>
    ''' Same pattern set and flow as ClearTextNum, but the matches are passed to Find4SelectTextNum.
    ''' The resulting editable ranges end up as the Word selection and are not deleted, so the
    ''' numbers stay highlighted for the user.
    ''' </summary>
    Private Sub SelectTextNum()
        Dim masterNumber As String
        Dim masterNumberArabic As String
        Dim masterNumberEnglishChar As String
        Dim masterNumberChinese As String

        Dim masterNumberCirle As String
        Dim masterNumberPointed As String
        Dim masterHanzi As String

        Dim seprtNotNtrl As String
        Dim seprtNotNtrIndent As String
        Dim seprtNotNtrlHead As String
        Dim seprtNotNtrAll As String

        Dim patnNumBradt As String
        Dim patnNumBradtIndt As String
        Dim patnNumSquare As String
        Dim patnNumSquareIndt As String

        Dim patnNumCircl As String
        Dim patnNumPoint As String

        Dim patnNumPointNtrl As String
        Dim patnNumPointdIndt As String

        Dim patnNumRdEnd As String
        Dim patnNumPointEnd As String

        Dim astrPattern() As String
        Dim index As Integer

        Dim docs As Word.Document
        Dim selection As Word.Selection
        Dim rangeSelect, rangeHead As Range

        Dim TestExcep As System.Exception

        '新式编号正则表达式 新式编号需要考虑数字或字母开头在汉字之前，如4. 新标准招聘公告 A标志
        masterNumberArabic = "0-9" 'Only numbers 0-9
        ' Character sets and separator sets below match those in ClearTextNum. A change to the
        ' patterns has to be made in all three commands.
        masterNumberEnglishChar = "A-Za-z" 'Only English characters
        masterNumberChinese = "一二三四五六七八九十百千万零〇壹贰叁肆伍陆柒捌玖拾佰仟"
        '第一个\为待替换文本前缀，//然后是转义字符，\[包括单方括号和其中一组内容组成的方括号]表示字符分组, 
        masterNumber = masterNumberArabic + masterNumberEnglishChar + _
        masterNumberChinese

        '增加Word 2016中文版新添加的编号方案“①②”以及“⑴⑵”样式
        masterNumberCirle = "①-⑳⑴-⒇⒈-⒛Ⅰ-Ⅻⅰ-ⅻ❶-❿㈠-㈩"
        'Word 2016中文版新添加的编号方案“①②”以及“⑴⑵”样式，注意连续标号需要使用区间
        masterNumberPointed = "0-9\.\．"

        ' Used only by patnNumBradtIndt.
        masterHanzi = "一-龥㐀-䶵" '补充了完整的CJK汉字区

        ' Excludes the period, which belongs to the dotted number itself.
        seprtNotNtrl = "\､\、\,\，\:\： 　^s^t"
        seprtNotNtrlHead = "\.\．\､\、\,\，\:\：\)\）\>\＞\]\］\}\｝\】 　^s^t"
        seprtNotNtrIndent = " 　^s^t"

        ' Opening brackets and whitespace that may precede a number.
        seprtNotNtrAll = "\(\（\<\＜\[\［\{\｛\【" + " 　^s^t"

        '另外不能忘记新编号样式1及1.1中的分隔符需要有头尾标码，避免可能的单字符误判
        If wpsVersion = True Then
            ' WPS branch: literal control characters in place of Word's caret codes.
            patnNumBradt = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                       + ChrW(15) + "]" + "[" + masterNumberArabic + _
                       "]{1,3}" + "[!" + masterNumberArabic + "]"

            patnNumBradtIndt = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                       + ChrW(15) + "]" + "[" + masterNumberEnglishChar + _
                       "]{1,2}" + "[" + masterNumberArabic + masterHanzi + "]"
            patnNumSquare = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                       + ChrW(15) + "]" + "[" + masterNumber + _
                       "]{1,}" + "[" + seprtNotNtrlHead + _
                       "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumSquareIndt = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                       + ChrW(15) + "]" + "[" + seprtNotNtrAll + _
                       "]{1,}" + "[" + masterNumber + _
                       "]{1,}" + "[" + seprtNotNtrlHead + _
                       "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumCircl = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                           + ChrW(15) + "]" + "[" + masterNumberCirle + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumPoint = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                           + ChrW(15) + "]" + "[" + masterNumberCirle + _
                           "]{1,}" + "[" + seprtNotNtrlHead + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumPointNtrl = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                           + ChrW(15) + "]" + "[" + seprtNotNtrAll + _
                           "]{1,}" + "[" + masterNumberCirle + _
                           "]{1,}" + "[" + seprtNotNtrlHead + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumRdEnd = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                    + ChrW(15) + "]" + "[" + masterNumberPointed + _
                    "]{1,}" + "[!" + seprtNotNtrl + "]"

            patnNumPointEnd = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                    + ChrW(15) + "]" + "[" + masterNumberPointed + _
                    "]{1,}" + "[" + seprtNotNtrl + "]{1,}" + "[!" + seprtNotNtrl + "]"

            patnNumPointdIndt = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                       + ChrW(15) + "]" + "[" + seprtNotNtrIndent + _
                       "]{1,}" + "[" + masterNumberPointed + _
                       "]{1,}" + "[" + seprtNotNtrl + _
                       "]{1,}" + "[!" + seprtNotNtrl + "]"
        Else
            ' Non-WPS branch: Word caret codes for the line-start break characters.
            patnNumBradt = "[^11^12^13^14]" + "[" + masterNumberArabic + _
                       "]{1,3}" + "[!" + masterNumberArabic + "]"

            patnNumBradtIndt = "[^11^12^13^14]" + "[" + masterNumberEnglishChar + _
                       "]{1,2}" + "[" + masterNumberArabic + masterHanzi + "]"
            patnNumSquare = "[^11^12^13^14]" + "[" + masterNumber + _
                       "]{1,}" + "[" + seprtNotNtrlHead + _
                       "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumSquareIndt = "[^11^12^13^14]" + "[" + seprtNotNtrAll + _
                       "]{1,}" + "[" + masterNumber + _
                       "]{1,}" + "[" + seprtNotNtrlHead + _
                       "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumCircl = "[^11^12^13^14]" + "[" + masterNumberCirle + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumPoint = "[^11^12^13^14]" + "[" + masterNumberCirle + _
                           "]{1,}" + "[" + seprtNotNtrlHead + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumPointNtrl = "[^11^12^13^14]" + "[" + seprtNotNtrAll + _
                           "]{1,}" + "[" + masterNumberCirle + _
                           "]{1,}" + "[" + seprtNotNtrlHead + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumRdEnd = "[^11^12^13^14]" + "[" + masterNumberPointed + _
                    "]{1,}" + "[!" + seprtNotNtrl + "]"

            patnNumPointEnd = "[^11^12^13^14]" + "[" + masterNumberPointed + _
                    "]{1,}" + "[" + seprtNotNtrl + "]{1,}" + "[!" + seprtNotNtrl + "]"

            patnNumPointdIndt = "[^11^12^13^14]" + "[" + seprtNotNtrIndent + _
                       "]{1,}" + "[" + masterNumberPointed + _
                       "]{1,}" + "[" + seprtNotNtrl + _
                       "]{1,}" + "[!" + seprtNotNtrl + "]"
        End If


        ' Ten patterns, matching the 0 To 9 loop below.
        astrPattern = New String() {patnNumBradt, patnNumBradtIndt, patnNumSquare, patnNumSquareIndt, _
                                    patnNumCircl, patnNumPoint, patnNumPointNtrl, patnNumRdEnd, _
                                    patnNumPointEnd, patnNumPointdIndt}

        docs = wdObj.ActiveDocument()
        ' Clears old markers so that only those added by this run get selected at the end.
        docs.DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)

        selection = wdObj.Selection
        ' The working range depends on rngB4Jump. When it is set and the selection is a collapsed
        ' cursor after its Start, the range runs from that Start to the cursor: anchor 100 with
        ' cursor 250 gives 100..250. A real selection, or a cursor at or before the anchor, uses
        ' the selection as it is.
        If IsNothing(rngB4Jump) Then
            rangeSelect = selection.Range
        Else
            If selection.Start = selection.End AndAlso selection.Start > rngB4Jump.Start Then
                '扩大了选择范围从目录定位处到光标处
                rangeSelect = selection.Document.Range(rngB4Jump.Start, selection.End)
            Else
                rangeSelect = selection.Range
            End If
        End If

        ' Widens the range by one character when a paragraph mark comes just before it, so the
        ' first number can match the leading break class. Failures are ignored.
        Try
            If rangeSelect.Previous(Word.WdUnits.wdCharacter).Text = vbCr Then
                rangeSelect.MoveStart(Word.WdUnits.wdCharacter, -1)
            End If
        Catch TestExcep
        End Try

        '2.0 记录Heading及更低级别的末尾z
        rangeHead = rangeSelect.Duplicate
        ' Called on a separate duplicate, paired with PostBatSelHeadingLvlN after the loop.
        Call PreBatSelHeadingLvlN(rangeHead)


        '3.0 正式执行替换
        For index = 0 To 9
            ' A fresh duplicate per pattern, because Find moves the range it runs on.
            Call Find4SelectTextNum(rangeSelect.Duplicate, astrPattern(index))
        Next index

        '4.0 反向恢复已记录的Heading
        Call PostBatSelHeadingLvlN(rangeHead)

        ' Dropped before the selection is replaced below; unlike ClearTextNum, it is not read
        ' again.
        selection = Nothing


        '10.2 选择全部编辑区域
        docs.SelectAllEditableRanges(WdEditorType.wdEditorEveryone)
        '10.3 删除编辑区域
        docs.DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)


    End Sub

#End Region

#Region "SelectTextNumPara 选择段前文本编号"

    ''' <summary>
    ''' Same pattern set and flow as SelectTextNum, including the rngB4Jump widening. Each pattern
    ''' is handed to Find4SelectTextNumPara instead, and the resulting editable ranges are left
    ''' selected.
    ''' </summary>
    Private Sub SelectTextNumPara()
        Dim masterNumber As String
        Dim masterNumberArabic As String
        Dim masterNumberEnglishChar As String
        Dim masterNumberChinese As String

        Dim masterNumberCirle As String
        Dim masterNumberPointed As String
        Dim masterHanzi As String

        Dim seprtNotNtrl As String
        Dim seprtNotNtrIndent As String
        Dim seprtNotNtrlHead As String
        Dim seprtNotNtrAll As String

        Dim patnNumBradt As String
        Dim patnNumBradtIndt As String
        Dim patnNumSquare As String
        Dim patnNumSquareIndt As String

        Dim patnNumCircl As String
        Dim patnNumPoint As String

        Dim patnNumPointNtrl As String
        Dim patnNumPointdIndt As String

        Dim patnNumRdEnd As String
        Dim patnNumPointEnd As String

        Dim astrPattern() As String
        Dim index As Integer

        Dim docs As Word.Document
        Dim selection As Word.Selection
        Dim rangeSelect, rangeHead As Range

        Dim TestExcep As System.Exception


        '新式编号正则表达式 新式编号需要考虑数字或字母开头在汉字之前，如4. 新标准招聘公告 A标志
        masterNumberArabic = "0-9" 'Only numbers 0-9
        ' Character sets and separators repeat those of the other two commands and must be kept
        ' identical.
        masterNumberEnglishChar = "A-Za-z" 'Only English characters
        masterNumberChinese = "一二三四五六七八九十百千万零〇壹贰叁肆伍陆柒捌玖拾佰仟"
        '第一个\为待替换文本前缀，//然后是转义字符，\[包括单方括号和其中一组内容组成的方括号]表示字符分组, 
        masterNumber = masterNumberArabic + masterNumberEnglishChar + _
        masterNumberChinese

        '增加Word 2016中文版新添加的编号方案“①②”以及“⑴⑵”样式
        masterNumberCirle = "①-⑳⑴-⒇⒈-⒛Ⅰ-Ⅻⅰ-ⅻ❶-❿㈠-㈩"
        'Word 2016中文版新添加的编号方案“①②”以及“⑴⑵”样式，注意连续标号需要使用区间
        masterNumberPointed = "0-9\.\．"

        ' Used only by patnNumBradtIndt.
        masterHanzi = "一-龥㐀-䶵" '补充了完整的CJK汉字区

        ' Excludes the period, which belongs to the dotted number itself.
        seprtNotNtrl = "\､\、\,\，\:\： 　^s^t"
        seprtNotNtrlHead = "\.\．\､\、\,\，\:\：\)\）\>\＞\]\］\}\｝\】 　^s^t"
        seprtNotNtrIndent = " 　^s^t"

        ' Opening brackets and whitespace that may precede a number.
        seprtNotNtrAll = "\(\（\<\＜\[\［\{\｛\【" + " 　^s^t"

        '另外不能忘记新编号样式1及1.1中的分隔符需要有头尾标码，避免可能的单字符误判
        If wpsVersion = True Then
            ' WPS branch: literal control characters in place of Word's caret codes.
            patnNumBradt = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                       + ChrW(15) + "]" + "[" + masterNumberArabic + _
                       "]{1,3}" + "[!" + masterNumberArabic + "]"

            patnNumBradtIndt = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                       + ChrW(15) + "]" + "[" + masterNumberEnglishChar + _
                       "]{1,2}" + "[" + masterNumberArabic + masterHanzi + "]"
            patnNumSquare = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                       + ChrW(15) + "]" + "[" + masterNumber + _
                       "]{1,}" + "[" + seprtNotNtrlHead + _
                       "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumSquareIndt = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                       + ChrW(15) + "]" + "[" + seprtNotNtrAll + _
                       "]{1,}" + "[" + masterNumber + _
                       "]{1,}" + "[" + seprtNotNtrlHead + _
                       "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumCircl = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                           + ChrW(15) + "]" + "[" + masterNumberCirle + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumPoint = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                           + ChrW(15) + "]" + "[" + masterNumberCirle + _
                           "]{1,}" + "[" + seprtNotNtrlHead + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumPointNtrl = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                           + ChrW(15) + "]" + "[" + seprtNotNtrAll + _
                           "]{1,}" + "[" + masterNumberCirle + _
                           "]{1,}" + "[" + seprtNotNtrlHead + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumRdEnd = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                    + ChrW(15) + "]" + "[" + masterNumberPointed + _
                    "]{1,}" + "[!" + seprtNotNtrl + "]"

            patnNumPointEnd = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                    + ChrW(15) + "]" + "[" + masterNumberPointed + _
                    "]{1,}" + "[" + seprtNotNtrl + "]{1,}" + "[!" + seprtNotNtrl + "]"

            patnNumPointdIndt = "[" + vbVerticalTab + vbFormFeed + vbCr + ChrW(14) _
                       + ChrW(15) + "]" + "[" + seprtNotNtrIndent + _
                       "]{1,}" + "[" + masterNumberPointed + _
                       "]{1,}" + "[" + seprtNotNtrl + _
                       "]{1,}" + "[!" + seprtNotNtrl + "]"
        Else
            ' Non-WPS branch: Word caret codes for the line-start break characters.
            patnNumBradt = "[^11^12^13^14]" + "[" + masterNumberArabic + _
                       "]{1,3}" + "[!" + masterNumberArabic + "]"

            patnNumBradtIndt = "[^11^12^13^14]" + "[" + masterNumberEnglishChar + _
                       "]{1,2}" + "[" + masterNumberArabic + masterHanzi + "]"
            patnNumSquare = "[^11^12^13^14]" + "[" + masterNumber + _
                       "]{1,}" + "[" + seprtNotNtrlHead + _
                       "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumSquareIndt = "[^11^12^13^14]" + "[" + seprtNotNtrAll + _
                       "]{1,}" + "[" + masterNumber + _
                       "]{1,}" + "[" + seprtNotNtrlHead + _
                       "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumCircl = "[^11^12^13^14]" + "[" + masterNumberCirle + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumPoint = "[^11^12^13^14]" + "[" + masterNumberCirle + _
                           "]{1,}" + "[" + seprtNotNtrlHead + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumPointNtrl = "[^11^12^13^14]" + "[" + seprtNotNtrAll + _
                           "]{1,}" + "[" + masterNumberCirle + _
                           "]{1,}" + "[" + seprtNotNtrlHead + _
                           "]{1,}" + "[!" + seprtNotNtrlHead + "]"

            patnNumRdEnd = "[^11^12^13^14]" + "[" + masterNumberPointed + _
                    "]{1,}" + "[!" + seprtNotNtrl + "]"

            patnNumPointEnd = "[^11^12^13^14]" + "[" + masterNumberPointed + _
                    "]{1,}" + "[" + seprtNotNtrl + "]{1,}" + "[!" + seprtNotNtrl + "]"

            patnNumPointdIndt = "[^11^12^13^14]" + "[" + seprtNotNtrIndent + _
                       "]{1,}" + "[" + masterNumberPointed + _
                       "]{1,}" + "[" + seprtNotNtrl + _
                       "]{1,}" + "[!" + seprtNotNtrl + "]"
        End If


        ' Ten patterns, matching the 0 To 9 loop below.
        astrPattern = New String() {patnNumBradt, patnNumBradtIndt, patnNumSquare, patnNumSquareIndt, _
                                    patnNumCircl, patnNumPoint, patnNumPointNtrl, patnNumRdEnd, _
                                    patnNumPointEnd, patnNumPointdIndt}

        ' Removes old markers so that only those created in this run are selected at the end.
        docs = wdObj.ActiveDocument()
        docs.DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)

        ' Picks the working range: from rngB4Jump.Start to a collapsed cursor lying after it, or
        ' otherwise the current selection.
        selection = wdObj.Selection
        If IsNothing(rngB4Jump) Then
            rangeSelect = selection.Range
        Else
            If selection.Start = selection.End AndAlso selection.Start > rngB4Jump.Start Then
                '扩大了选择范围从目录定位处到光标处
                rangeSelect = selection.Document.Range(rngB4Jump.Start, selection.End)
            Else
                rangeSelect = selection.Range
            End If
        End If

        ' Steps back over a preceding paragraph mark so the leading break class can match; any
        ' exception is ignored.
        Try
            If rangeSelect.Previous(Word.WdUnits.wdCharacter).Text = vbCr Then
                rangeSelect.MoveStart(Word.WdUnits.wdCharacter, -1)
            End If
        Catch TestExcep
        End Try


        '2.0 记录Heading及更低级别的末尾z
        rangeHead = rangeSelect.Duplicate
        ' Paired with PostBatSelHeadingLvlN on the same duplicate after the loop.
        Call PreBatSelHeadingLvlN(rangeHead)


        '3.0 正式执行替换
        For index = 0 To 9
            ' Each pattern gets its own copy of the working range.
            Call Find4SelectTextNumPara(rangeSelect.Duplicate, astrPattern(index))
        Next index

        '4.0 反向恢复已记录的Heading
        Call PostBatSelHeadingLvlN(rangeHead)

        ' Dropped before the selection is replaced; it is not read again here.
        selection = Nothing

        '10.2 选择全部编辑区域
        docs.SelectAllEditableRanges(WdEditorType.wdEditorEveryone)
        '10.3 删除编辑区域
        docs.DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)


    End Sub

#End Region

    ''' <summary>
    ''' Turns automatic list numbers in the current selection into literal text through
    ''' ListFormat.ConvertNumbersToText. Any exception ends the call quietly, with no message, and
    ''' leaves the document as the failed call left it.
    ''' </summary>
    Private Sub ConvertAutoNum2Text()
        Try
            With wdObj.Selection.Range.ListFormat
                .ConvertNumbersToText()
            End With
        Catch TestExcep As System.Exception
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Shows every Button in the form's own Controls collection. Buttons nested inside panels or
    ''' other containers are not in that collection, so they are not shown.
    ''' </summary>
    Private Sub ShowFuncButtons()

        For Each ctrl As Control In Me.Controls
            ' Non-button controls are skipped, so only buttons reach ctrl.Show.
            If TypeOf ctrl Is Button Then
            Else
                Continue For
            End If
            ctrl.Show()
        Next
    End Sub

End Class

' Rebuilds an unformatted thesis document as a new document based on a chosen template. The user
' locks a saved document as the input and places two hidden bookmarks that split it into three
' parts, then starts the run. RegulateStyles creates the output hidden from the template and fills
' its break-separated sections in order through the shared wdObj.Selection, which each step leaves
' just after what it wrote. Part one is copied as is, part two rebuilds heading names and the
' generated lists, and part three classifies each paragraph with GetRangeType and writes it as a
' heading, caption, table, figure or body text. Classification and writing share state:
' GetRangeType leaves headingText, capText and capType in fields for PutHeading and PutCaption to
' read in the same loop step.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.IO

Partial Public Class RegulateStylesForm
    ''' <summary>
    ''' Word application taken from MainForm at load; every write through Selection, the bookmark
    ''' calls and the open-document check go through this instance.
    ''' </summary>
    Private wdObj As Word.Application
    Private formExpanded As Boolean = False '窗体展开状态，True 表示展开，False 表示折叠，默认窗体折叠。

    Private bmLoc1OK As Boolean = False '指示是否在导入文档中已标注位置一第一个一级标题段落处（无页码的目录出现前）
    Private bmLoc2OK As Boolean = False '指示是否在导入文档中已标注位置二第一章之前或参考文献开始前
    Private bConsiderMultiLvlNum As Boolean = True '指示是否识别一级标题段落前的多级编号
    Private bAutoRegulateCaptions As Boolean = True '指示是否自动规范题注
    Private bAutoDeleteEmptyParas As Boolean = True '指示是否自动删除空段落（主要指无页码的目录结束后到第一章或参考文献开头之间）

    Private btnNum As Integer '保存鼠标指针最后指向的标注按钮（btnBmLoc1、btnBmLoc2）的编号（1 或 2）。

    ''' <summary>
    ''' Declared WithEvents so docImport_Close can clear the lock and both marks when Word closes
    ''' this document.
    ''' </summary>
    Private WithEvents docImport As Word.Document '导入文档，即含有论文内容的未格式化的文档

    ''' <summary>
    ''' Created hidden from the template in RegulateStyles; all output is written at its active
    ''' selection.
    ''' </summary>
    Private docExport As Word.Document '输出文档，即已格式化的文档
#Region "部分全局变量声明"
    ''' <summary>
    ''' Set by cboExportTemplate_SelectedIndexChanged, which already fires when InitCtrls selects
    ''' index 0, so the path is filled from load onward.
    ''' </summary>
    Private pathTemplateExport As String '模板文档路径
    ''' <summary>
    ''' Computed when a document is locked: an input named paper.doc gives paper_regulated.docx in
    ''' the same folder.
    ''' </summary>
    Private pathDocExport As String '输出文档路径

    Private unregPart2Rng As Word.Range 'UnregulatedPart2，未规范的第二部分内容的 Word.Range 对象。用于对整个第二部分的段落清单进行遍历。
    Private unregPart2ParaCnt As Integer '用于遍历第二部分内容时记录已遍历到的段落索引，为规范格式显示当前讲度

    Private unregPart3Rng As Word.Range 'UnregulatedPart3，未规范的第三部分内容的 Word.Range 对象。用于对整个第三部分的段落清单进行遍历。
    Private unregPart3ParaCnt As Integer '用于遍历第三部分内容时记录已遍历到的段落索引，为规范格式显示当前讲度

    ''' <summary>
    ''' Heading text with its leading number and paragraph mark removed; set by GetMultiLvlNumLvl
    ''' while GetRangeType runs and read by PutHeading right after.
    ''' </summary>
    Private headingText As String
    ''' <summary>
    ''' capText and capType are set by GetCaptionType and read by PutCaption in the same loop step,
    ''' so PutCaption writes whatever the last classification left here.
    ''' </summary>
    Private capText As String
    Private capType As CaptionType

    ''' <summary>
    ''' Names that mark first-level heading paragraphs in part two; taken from MainForm at load and
    ''' changed by the add and delete buttons.
    ''' </summary>
    Public Property RSHeadingNames As List(Of String)

#End Region
    Private Class StartEndPos
        Friend startPos As Integer
        Friend endPos As Integer

        Sub New()
        End Sub
    End Class

    ''' <summary>
    ''' Uses the paragraph without its final mark. It counts as figure-only only when the trimmed
    ''' text is exactly "/"; any other paragraph with an inline shape is treated as body text.
    ''' </summary>
    Private Function ParaOnlyContainsFig(ByRef paraRng As Word.Range) As Boolean
        Dim rng As Range
        With paraRng
            rng = .Document.Range(.Start, .End - 1)
            If rng.Text.Trim = "/" Then
                Return True
            Else
                Return False
            End If
        End With
    End Function

    ''' <summary>
    ''' TOC, LOF and LOT headings get a newly generated list in place of the old one; Other is a
    ''' plain first-level heading; None is any other paragraph.
    ''' </summary>
    Private Enum HeadingNameType
        TOC
        LOF
        LOT
        Other
        None
    End Enum

    ''' <summary>
    ''' Fig0 and Fig1 select entry 0 or 1 of MainForm.CapParsForFig; Tab0 and Tab1 select the same
    ''' entries of CapParsForTab.
    ''' </summary>
    Private Enum CaptionType
        Fig0
        Fig1
        Tab0
        Tab1
        None
    End Enum
    ''' <summary>
    ''' The nine heading members come first and in order, so their values are 0 to 8 and
    ''' RegulateStylesPart3 gets the heading level as CInt(value) + 1. A member added before them
    ''' would shift every level.
    ''' </summary>
    Private Enum RangeType
        RangeOfHeading1
        RangeOfHeading2
        RangeOfHeading3
        RangeOfHeading4
        RangeOfHeading5
        RangeOfHeading6
        RangeOfHeading7
        RangeOfHeading8
        RangeOfHeading9
        RangeOfNormal
        RangeOfCaption
        RangeOfFig
        RangeOfTab
    End Enum

    ''' <summary>
    ''' Tests run in a fixed order: a table wins, then inline shapes, then outline level, then
    ''' multi-level numbering on body text, then captions. Under the outline-level cases the
    ''' GetMultiLvlNumLvl calls don't choose the result; they strip the number into headingText.
    ''' Example: an outline level 2 paragraph "2.1 Background" returns RangeOfHeading2 and leaves
    ''' headingText as "Background".
    ''' </summary>
    Private Function GetRangeType(ByRef paraRng As Range) As RangeType
        Dim mlnLvl As Integer
        ' This local is separate from the capType field; GetCaptionType sets the field itself, and
        ' PutCaption reads the field.
        Dim capType As CaptionType
        With paraRng
            If .Tables.Count <> 0 Then
                Return RangeType.RangeOfTab
            ElseIf .InlineShapes.Count <> 0 Then
                If ParaOnlyContainsFig(paraRng) Then
                    Return RangeType.RangeOfFig
                Else
                    Return RangeType.RangeOfNormal
                End If
            Else
                Select Case paraRng.ParagraphFormat.OutlineLevel
                    Case Word.WdOutlineLevel.wdOutlineLevel1
                        mlnLvl = GetMultiLvlNumLvl(paraRng)
                        Return RangeType.RangeOfHeading1
                    Case Word.WdOutlineLevel.wdOutlineLevel2
                        mlnLvl = GetMultiLvlNumLvl(paraRng)
                        Return RangeType.RangeOfHeading2
                    Case Word.WdOutlineLevel.wdOutlineLevel3
                        mlnLvl = GetMultiLvlNumLvl(paraRng)
                        Return RangeType.RangeOfHeading3
                    Case Word.WdOutlineLevel.wdOutlineLevel4
                        mlnLvl = GetMultiLvlNumLvl(paraRng)
                        Return RangeType.RangeOfHeading4
                    Case Word.WdOutlineLevel.wdOutlineLevel5
                        mlnLvl = GetMultiLvlNumLvl(paraRng)
                        Return RangeType.RangeOfHeading5
                    Case Word.WdOutlineLevel.wdOutlineLevel6
                        mlnLvl = GetMultiLvlNumLvl(paraRng)
                        Return RangeType.RangeOfHeading6
                    Case Word.WdOutlineLevel.wdOutlineLevel7
                        mlnLvl = GetMultiLvlNumLvl(paraRng)
                        Return RangeType.RangeOfHeading7
                    Case Word.WdOutlineLevel.wdOutlineLevel8
                        mlnLvl = GetMultiLvlNumLvl(paraRng)
                        Return RangeType.RangeOfHeading8
                    Case Word.WdOutlineLevel.wdOutlineLevel9
                        mlnLvl = GetMultiLvlNumLvl(paraRng)
                        Return RangeType.RangeOfHeading9
                    Case Word.WdOutlineLevel.wdOutlineLevelBodyText
                        ' Numbered body text becomes a heading only with the option on and a
                        ' first-line indent of 0. A level of 0, meaning no leading number or a
                        ' first number of three or more digits, falls through to the caption test.
                        If bConsiderMultiLvlNum AndAlso paraRng.ParagraphFormat.FirstLineIndent = 0 Then '只考虑首行缩进是 0 的情况下的文本。
                            mlnLvl = GetMultiLvlNumLvl(paraRng)
                            Select Case mlnLvl
                                Case 1
                                    Return RangeType.RangeOfHeading1
                                Case 2
                                    Return RangeType.RangeOfHeading2
                                Case 3
                                    Return RangeType.RangeOfHeading3
                                Case 4
                                    Return RangeType.RangeOfHeading4
                                Case 5
                                    Return RangeType.RangeOfHeading5
                                Case 6
                                    Return RangeType.RangeOfHeading6
                                Case 7
                                    Return RangeType.RangeOfHeading7
                                Case 8
                                    Return RangeType.RangeOfHeading8
                                Case 9
                                    Return RangeType.RangeOfHeading9
                            End Select
                        End If
                        ' With the caption option off, body text without a heading number reaches
                        ' RangeOfNormal at the end.
                        If bAutoRegulateCaptions Then
                            capType = GetCaptionType(paraRng)
                            Select Case capType
                                Case CaptionType.None
                                    Return RangeType.RangeOfNormal
                                Case Else
                                    Return RangeType.RangeOfCaption
                            End Select
                        End If
                End Select
            End If
            Return RangeType.RangeOfNormal
        End With
    End Function

    ''' <summary>
    ''' Only the form's direct controls are switched, and the progress bar is skipped so it keeps
    ''' showing progress during a run.
    ''' </summary>
    Private Sub DisableUI()
        Dim ctrl As Control
        For Each ctrl In Me.Controls
            If ctrl IsNot prgs Then ctrl.Enabled = False
        Next
    End Sub

    Private Sub EnableUI()
        Dim ctrl As Control

        For Each ctrl In Me.Controls
            If ctrl IsNot prgs Then ctrl.Enabled = True
        Next
    End Sub

    ''' <summary>
    ''' Compares the text after removing ideographic spaces, spaces, non-breaking spaces and tabs,
    ''' so "目 录" matches "目录". A name must be in RSHeadingNames to count as TOC, LOF or LOT. An
    ''' outline level 1 paragraph that is not in the list still counts as Other. MainForm.enVersion
    ''' chooses between the English names and the Chinese names.
    ''' </summary>
    Private Function GetParaHNtype(ByRef para As Paragraph) As HeadingNameType
        Dim paraText As String
        paraText = para.Range.Text
        ' para.Range.Text always ends with the paragraph mark, so the text has at least one
        ' character to drop.
        paraText = paraText.Substring(0, paraText.Length - 1) '移除段落标记，即 vbCr
        paraText = paraText.Replace(ChrW(&H3000), "")
        paraText = paraText.Replace(ChrW(&H20), "")
        paraText = paraText.Replace(ChrW(&HA0), "")
        paraText = paraText.Replace(ChrW(&H9), "")
        If RSHeadingNames.Contains(paraText) Then
            If MainForm.enVersion Then
                If paraText = "Contents" OrElse paraText = "Table of Contents" Then
                    Return HeadingNameType.TOC
                ElseIf paraText = "List of Figures" Then
                    Return HeadingNameType.LOF
                ElseIf paraText = "List of Tables" Then
                    Return HeadingNameType.LOT
                Else
                    Return HeadingNameType.Other
                End If
            Else
                If paraText = "目录" OrElse paraText = "目次" Then
                    Return HeadingNameType.TOC
                ElseIf paraText = "图目录" Then
                    Return HeadingNameType.LOF
                ElseIf paraText = "表目录" Then
                    Return HeadingNameType.LOT
                Else
                    Return HeadingNameType.Other
                End If
            End If
        ElseIf para.Format.OutlineLevel = WdOutlineLevel.wdOutlineLevel1 Then
            Return HeadingNameType.Other
        Else
            Return HeadingNameType.None
        End If
    End Function

    Private Function GetPathDocExport() As String
        Dim docImportPath, dirName, docImportName As String
        docImportPath = docImport.FullName
        dirName = Path.GetDirectoryName(docImportPath)
        docImportName = Path.GetFileNameWithoutExtension(docImportPath)
        Return dirName & Path.DirectorySeparatorChar & docImportName & "_regulated" & ".docx"
    End Function

    ''' <summary>
    ''' Compares full paths as plain strings, so the same file written with different case or
    ''' spelling is not found.
    ''' </summary>
    Private Function IsDocOpened(ByVal docPath As String) As Boolean
        For Each doc As Word.Document In wdObj.Documents
            If doc.FullName = docPath Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Checks run in order and stop at the first failure, each with its own message: a locked
    ''' input, an existing template file, a count above zero, then both marks.
    ''' </summary>
    Private Function ValidateInputs() As Boolean

        If txtPathImportDoc.Text = "" Then
            MessageBox.Show("未锁定输入文档！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        If Not IO.File.Exists(pathTemplateExport) Then
            MessageBox.Show("未找到以下的输出文档模板！" & vbCr & pathTemplateExport, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        If Not CheckRSCount() Then
            MessageBox.Show("可用次数为 0，请加官方微信 QuateVia 购买次数！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        If Not bmLoc1OK Then
            MessageBox.Show("未在输入文档标注""位置一""", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        If Not bmLoc2OK Then
            MessageBox.Show("未在输入文档标注""位置二""", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Adds the mark at the current selection of the active document; both click handlers first
    ''' require that document to be docImport.
    ''' </summary>
    Private Sub CreateBookMark(ByVal bmName As String)
        With wdObj
            .ActiveDocument.Bookmarks.Add(bmName, .Selection.Range)
        End With
    End Sub

    ''' <summary>
    ''' Only direct Button children of grpMark are reset, and each reset also clears the mark flag
    ''' that matches it.
    ''' </summary>
    Private Sub UncheckButtonsInGrpMark()
        Dim ctrl As Control
        For Each ctrl In grpMark.Controls
            If TypeOf ctrl Is Button Then UncheckButton(CType(ctrl, Button))

        Next
    End Sub

    ''' <summary>
    ''' The mark flags follow the button text. The " √" that CheckButton appends is removed (two
    ''' characters), and the flag chosen by the button's Tag ("1" or "2") is cleared. A button
    ''' without the check mark is left unchanged.
    ''' </summary>
    Private Sub UncheckButton(ByRef btn As Button)
        Dim buttonText As String, tagNum As String
        buttonText = btn.Text
        If buttonText.EndsWith("√") Then
            btn.Text = buttonText.Substring(0, buttonText.Length - 2)
            tagNum = btn.Tag.ToString
            Select Case tagNum
                Case "1"
                    bmLoc1OK = False
                Case "2"
                    bmLoc2OK = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Appends " √" once and sets the flag chosen by Tag; checking an already checked button
    ''' changes nothing.
    ''' </summary>
    Private Sub CheckButton(ByRef btn As Button)
        Dim buttonText As String, tagNum As String
        buttonText = btn.Text
        If Not buttonText.EndsWith("√") Then
            btn.Text &= " √"
            tagNum = btn.Tag.ToString
            Select Case tagNum
                Case "1"
                    bmLoc1OK = True
                Case "2"
                    bmLoc2OK = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Reads the count back from the label, so the label must hold a number here. The new value
    ''' goes to MainForm and to its saved file. It is called before the work begins, so a run that
    ''' throws partway still uses one count.
    ''' </summary>
    Private Sub DecrRSCount()
        Dim rsCnt As Integer
        rsCnt = Convert.ToInt32(lblCount.Text)
        rsCnt -= 1
        lblCount.Text = rsCnt.ToString
        With MainForm
            .RSCount = rsCnt
            .UpdateMruXmlFileRSCount(rsCnt)
        End With
    End Sub

    ''' <summary>
    ''' Only a count of exactly 0 blocks a run.
    ''' </summary>
    Private Function CheckRSCount() As Boolean
        If MainForm.RSCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Sets the count to 5 whatever it was; it runs from Timer1's first tick.
    ''' </summary>
    Private Sub RefreshCount()
        MainForm.RSCount = 5
        lblCount.Text = MainForm.RSCount.ToString
    End Sub

    ''' <summary>
    ''' Deletes forward from the selection until the next character is code 12, which Word uses for
    ''' page and section breaks, and keeps the break itself. The loop has no other stop, so a break
    ''' must follow the selection.
    ''' </summary>
    Private Sub SelDelUntilBreak()
        With wdObj.Selection
            Do Until AscW(.Next(Word.WdUnits.wdCharacter, 1).Text) = 12
                .Delete()
            Loop
        End With
    End Sub

    Private Function IsMultiLvlNumStlChar(ByVal chr As Char) As Boolean
        '参考 Word 表示多级编号的特殊字符编码，包括全角空格、半角空格、制表符、冒号等。这些非数字字符将不被计入多级编号等级。
        Select Case AscW(chr)
            Case 48 To 57, 9, 30, 32, 46, 58, 160, 8211, 8212, 12288
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Only the ASCII digits '0' to '9' start a new level; the separators accepted above only keep
    ''' the scan going.
    ''' </summary>
    Private Function IsMultiLvlNumChar(ByVal chr As Char) As Boolean
        Select Case AscW(chr)
            Case 48 To 57
                Return True
            Case Else
                Return False
        End Select
    End Function


    ''' <summary>
    ''' Strips the leading multi-level number and returns its level. The level is the count of
    ''' digit groups: "1.2.3&lt;Tab&gt;Method&lt;CR&gt;" gives 3 and sets headingText to
    ''' "Method". "10.1 Title" gives 2, because each run of digits counts once. When bConsiderMultiLvlNum
    ''' is off, it returns 0 and headingText is the whole text minus the paragraph mark.
    ''' </summary>
    Private Function GetMultiLvlNumLvl(ByVal paraRng As Word.Range) As Integer
        Dim i As Integer
        Dim l As Integer
        Dim t_char As Char
        Dim t_Text As String
        Dim leng As Integer
        With paraRng
            t_Text = .Text
            leng = t_Text.Length
            If Not bConsiderMultiLvlNum Then
                headingText = t_Text.Substring(0, t_Text.Length - 1)
                Return 0
            Else
                l = 0
                ' The scan stops at the first character outside the number set. The paragraph mark
                ' is outside it, so i always stops before the end and both Substring calls below
                ' stay in range. A digit starts a new group only when the character before it is
                ' not a digit.
                For i = 0 To leng - 1
                    t_char = t_Text.Chars(i)
                    If Not IsMultiLvlNumStlChar(t_char) Then Exit For
                    If IsMultiLvlNumChar(t_char) AndAlso (i = 0 OrElse Not IsMultiLvlNumChar(t_Text.Chars(i - 1))) Then l += 1
                Next
                ' Example: for "3.2 Data" followed by its mark, the scan stops at 'D' (i = 4) with
                ' l = 2, and headingText becomes "Data".
                headingText = t_Text.Substring(i)
                headingText = headingText.Substring(0, headingText.Length - 1)
                ' A first number of three or more digits, such as the year in "2020年", is no heading number.
                If System.Text.RegularExpressions.Regex.IsMatch(t_Text.Substring(0, i), "^\D*\d{3}") Then l = 0

                ' headingText stays stripped even when the level was reset to 0 above. More than
                ' nine groups are capped at 9, the deepest heading style, so ten numbers give 9.
                If l > 9 Then l = 9
                Return l
            End If


        End With
    End Function

    ''' <summary>
    ''' Characters that may form a caption number and its separators: the digits 48 to 57 plus a
    ''' fixed list of punctuation, space and tab codes, which differs from the multi-level set.
    ''' </summary>
    Private Function IsCapNumStlChar(ByVal chr As Char) As Boolean
        Select Case AscW(chr)
            Case 48 To 57, 9, 32, 45, 46, 160, 8212, 12288, 58, 65306
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Skips the label until the first number character, then skips the number and its separators,
    ''' and returns the rest without its last character, the paragraph mark. Example: in "图 2.1 结果"
    ''' plus its mark, the space at index 1 starts the number, the scan stops at '结' (i = 6), and
    ''' the result is "结果". When the scan stops at the mark, as in "图 1" (i = 3 = leng - 1), the
    ''' result is "".
    ''' </summary>
    Private Function GetCaptionText(ByVal capStr As String) As String

        Dim i As Integer
        Dim leng As Integer
        Dim startNumStl As Boolean = False
        Dim t_cap As String
        leng = capStr.Length

        For i = 0 To leng - 1
            If Not startNumStl Then
                If IsCapNumStlChar(capStr.Chars(i)) Then startNumStl = True
            Else
                If Not IsCapNumStlChar(capStr.Chars(i)) Then Exit For
            End If
        Next
        If i < (leng - 1) Then
            t_cap = Mid(capStr, i + 1)
            Return t_cap.Substring(0, t_cap.Length - 1)
        End If
        Return ""

    End Function

    ''' <summary>
    ''' Only centered paragraphs can be captions. The labels are tried in the order Fig0, Fig1,
    ''' Tab0, Tab1 against the text with leading spaces removed, and the first prefix that matches
    ''' wins. A match also stores capText and capType in the fields for PutCaption.
    ''' </summary>
    Private Function GetCaptionType(ByVal paraRng As Word.Range) As CaptionType

        Dim paraText As String

        With paraRng

            If .ParagraphFormat.Alignment <> WdParagraphAlignment.wdAlignParagraphCenter Then Return CaptionType.None

            paraText = LTrim(.Text)

            With MainForm


                If paraText.StartsWith(.CapParsForFig(0).lbl) Then
                    capText = GetCaptionText(paraText)
                    capType = CaptionType.Fig0
                    Return CaptionType.Fig0

                ElseIf paraText.StartsWith(.CapParsForFig(1).lbl) Then
                    capText = GetCaptionText(paraText)
                    capType = CaptionType.Fig1
                    Return CaptionType.Fig1

                ElseIf paraText.StartsWith(.CapParsForTab(0).lbl) Then
                    capText = GetCaptionText(paraText)
                    capType = CaptionType.Tab0
                    Return CaptionType.Tab0

                ElseIf paraText.StartsWith(.CapParsForTab(1).lbl) Then
                    capText = GetCaptionText(paraText)
                    capType = CaptionType.Tab1
                    Return CaptionType.Tab1
                Else
                    Return CaptionType.None
                End If
            End With

        End With
    End Function
    Private Sub InsertPageBreak()
        With wdObj.Selection
            .InsertBreak(WdBreakType.wdPageBreak)
        End With
    End Sub

    ''' <summary>
    ''' Builds the list of tables from captions that carry the current table label, with dot
    ''' leaders. Unlike InsertLOF and InsertTOC it adds no paragraph afterwards, so
    ''' RegulateStylesPart2 types one itself.
    ''' </summary>
    Private Sub InsertLOT()
        Dim lot As Word.TableOfFigures
        With docExport
            With docExport.TablesOfFigures
                lot = .Add(wdObj.Selection.Range, MainForm.CapParsForTab(MainForm.CapParsForTabCur).lbl)
            End With
            lot.TabLeader = Word.WdTabLeader.wdTabLeaderDots
        End With
    End Sub

    ''' <summary>
    ''' Builds the list of figures from captions with the current figure label, then starts a new
    ''' paragraph so the next output follows the list.
    ''' </summary>
    Private Sub InsertLOF()
        Dim lof As Word.TableOfFigures
        With docExport
            With docExport.TablesOfFigures
                lof = .Add(wdObj.Selection.Range, MainForm.CapParsForFig(MainForm.CapParsForFigCur).lbl)
            End With
            lof.TabLeader = Word.WdTabLeader.wdTabLeaderDots
        End With
        wdObj.Selection.TypeParagraph()
    End Sub
    ''' <summary>
    ''' Inserts a table of contents at the selection, then starts a new paragraph so the next output
    ''' follows it.
    ''' </summary>
    Private Sub InsertTOC()
        Dim toc As Word.TableOfContents
        With docExport
            With .TablesOfContents
                toc = .Add(wdObj.Selection.Range)
            End With
            toc.TabLeader = Word.WdTabLeader.wdTabLeaderDots
        End With
        wdObj.Selection.TypeParagraph()
    End Sub

    ''' <summary>
    ''' A new document based on the template is created hidden and must be the active document, because later steps work
    ''' through wdObj.Selection. SaveAs2 writes the copy to pathDocExport, and the window is shown
    ''' only after saving.
    ''' </summary>
    Private Sub RegulateStyles()

        docExport = wdObj.Documents.Add(Template:=pathTemplateExport, Visible:=False)
        docExport.Activate()

        MainForm.UpdateDocLayouts(Me.docExport) '一定要放在设置页眉页脚之前！
        RegulateStylesPrepare()

        ' The parts must run in this order, because each one starts where the previous one left
        ' the selection.
        RegulateStylesPart1()

        RegulateStylesPart2()

        RegulateStylesPart3()

        docExport.SaveAs2(pathDocExport, FileFormat:=Word.WdSaveFormat.wdFormatXMLDocument)
        docExport.ActiveWindow.Visible = True

    End Sub

    ''' <summary>
    ''' The two marks split the input into three parts; the output is written at the selection in
    ''' docExport, from its start.
    ''' </summary>
    Private Sub RegulateStylesPrepare()
        ' Cuts at the start of the paragraph that holds each mark, so a mark placed anywhere in a
        ' paragraph puts that whole paragraph into the next part. Part two runs from mark one to
        ' mark two; part three runs from mark two to the end of the document.
        Dim pos1 As Integer = BmRng("_BmLoc1").Paragraphs(1).Range.Start
        Dim pos2 As Integer = BmRng("_BmLoc2").Paragraphs(1).Range.Start
        unregPart2Rng = docImport.Range(pos1, pos2)
        unregPart3Rng = docImport.Range(pos2, docImport.Content.End)
        unregPart2ParaCnt = 0
        unregPart3ParaCnt = 0
        ' Collapses the selection to the start of the output; part one is written from here.
        docExport.Range(0, 0).Select()
    End Sub

    ''' <summary>
    ''' Part one (no page numbers, e.g. the cover) replaces the template's first part as it is.
    ''' </summary>
    Private Sub RegulateStylesPart1()
        ' Clears the template's content up to its first break and keeps the break.
        SelDelUntilBreak()
        ' Skipped when mark one sits at position 0, where there is nothing before part two.
        If unregPart2Rng.Start > 0 Then PutRng(docImport.Range(0, unregPart2Rng.Start))
        ' Steps over the kept break, so part two is written in the following section.
        wdObj.Selection.MoveRight(WdUnits.wdCharacter, 1)
    End Sub

    ''' <summary>
    ''' Part two (Roman page numbers): each first-level heading name starts a page; the contents,
    ''' figure and table lists are built anew and the old lists under them are dropped.
    ''' </summary>
    Private Sub RegulateStylesPart2()
        Dim total As Integer = unregPart2Rng.Paragraphs.Count
        ' skipList drops the old list entries that follow a contents, figure-list or table-list
        ' heading until the next heading name. started keeps a page break off the first written
        ' heading.
        Dim skipList As Boolean = False
        Dim started As Boolean = False
        SelDelUntilBreak()
        For Each para As Paragraph In unregPart2Rng.Paragraphs
            unregPart2ParaCnt += 1
            ShowPartPrgs(2, unregPart2ParaCnt, total)
            Dim hnType As HeadingNameType = GetParaHNtype(para)
            If hnType = HeadingNameType.None Then
                ' Dropped paragraphs skip the rest of the step, so they never set started.
                If skipList OrElse (bAutoDeleteEmptyParas AndAlso IsEmptyPara(para.Range)) Then Continue For
                PutRng(para.Range, "Normal")
            Else
                If started Then InsertPageBreak()
                ' The heading is written at level 1 from the paragraph's own text, not from
                ' headingText.
                PutHeading(ParaText(para.Range), 1)
                ' A plain heading name (Other) ends any skipping; a list heading starts it.
                skipList = (hnType <> HeadingNameType.Other)
                Select Case hnType
                    Case HeadingNameType.TOC
                        InsertTOC()
                    Case HeadingNameType.LOF
                        InsertLOF()
                    Case HeadingNameType.LOT
                        InsertLOT()
                        ' InsertLOT adds no paragraph of its own.
                        wdObj.Selection.TypeParagraph()
                End Select
            End If
            started = True
        Next
        ' Steps over the break that ends the second section.
        wdObj.Selection.MoveRight(WdUnits.wdCharacter, 1)
    End Sub

    ''' <summary>
    ''' Part three (Arabic page numbers) replaces the rest of the template: headings get the
    ''' heading styles of their level, captions are rebuilt with a SEQ number, tables and figures
    ''' are copied whole, other paragraphs get the body style.
    ''' </summary>
    Private Sub RegulateStylesPart3()
        Dim total As Integer = unregPart3Rng.Paragraphs.Count
        Dim tabEnd As Integer = -1
        ' Removes all template content from the selection to the end; part three is written in its
        ' place.
        docExport.Range(wdObj.Selection.Start, docExport.Content.End).Delete()
        For Each para As Paragraph In unregPart3Rng.Paragraphs
            unregPart3ParaCnt += 1
            ShowPartPrgs(3, unregPart3ParaCnt, total)
            Dim rng As Range = para.Range
            ' Paragraphs inside a table that was already copied whole are skipped, so each table
            ' is written once.
            If rng.Start < tabEnd Then Continue For
            Dim rt As RangeType = GetRangeType(rng)
            Select Case rt
                Case RangeType.RangeOfTab
                    ' Copies the whole of the paragraph's first table and records where it ends.
                    Dim tabRng As Range = rng.Tables(1).Range
                    tabEnd = tabRng.End
                    PutRng(tabRng)
                Case RangeType.RangeOfFig
                    PutRng(rng, "Normal")
                    ' PutRng leaves the selection after the copied paragraph, so the previous
                    ' paragraph is the figure just written.
                    wdObj.Selection.Previous(WdUnits.wdParagraph, 1).ParagraphFormat.Alignment = WdParagraphAlignment.wdAlignParagraphCenter
                Case RangeType.RangeOfCaption
                    ' Uses capType and capText that GetCaptionType left during the GetRangeType
                    ' call above.
                    PutCaption()
                Case RangeType.RangeOfNormal
                    If bAutoDeleteEmptyParas AndAlso IsEmptyPara(rng) Then Continue For
                    PutRng(rng, "Normal")
                Case Else
                    ' Heading members are 0 to 8, so RangeOfHeading1 writes "Heading 1".
                    ' headingText comes from GetMultiLvlNumLvl inside GetRangeType, with the
                    ' number already removed.
                    PutHeading(headingText, CInt(rt) + 1)
            End Select
        Next
    End Sub

    Private Sub ShowPartPrgs(ByVal part As Integer, ByVal cnt As Integer, ByVal total As Integer)
        ' Shows text such as "第 3 部分：12/80" and repaints at once, because the run blocks the
        ' form's thread.
        prgs.CustomText = "第 " & part & " 部分：" & cnt & "/" & total
        prgs.Refresh()
    End Sub

    Private Function ParaText(ByVal rng As Range) As String
        ' Removes trailing paragraph marks (13) and the cell-end marks (7) that table cell text
        ' carries.
        Return rng.Text.TrimEnd(ChrW(13), ChrW(7))
    End Function

    Private Function IsEmptyPara(ByVal rng As Range) As Boolean
        ' Paragraphs that hold only spaces, ideographic spaces, tabs or non-breaking spaces also
        ' count as empty.
        Return ParaText(rng).Trim(" "c, ChrW(&H3000), ChrW(9), ChrW(&HA0)) = ""
    End Function

    ''' <summary>
    ''' Copies src with its formatting to the selection and leaves the selection after it; with a
    ''' style name the copied paragraphs take that style.
    ''' </summary>
    Private Sub PutRng(ByVal src As Range, Optional ByVal styleName As String = "")
        ' The inserted length is taken as the growth of the document. Example: with the selection
        ' at 100, the end is 500 before and 530 after, so newPos is 130, the style goes on 100 to
        ' 130, and the selection collapses at 130 for the next write.
        Dim pos As Integer = wdObj.Selection.Start
        Dim oldEnd As Integer = docExport.Content.End
        wdObj.Selection.Range.FormattedText = src.FormattedText
        Dim newPos As Integer = pos + docExport.Content.End - oldEnd
        If styleName <> "" Then docExport.Range(pos, newPos).Style = styleName
        docExport.Range(newPos, newPos).Select()
    End Sub

    ''' <summary>
    ''' Writes the trimmed text in the style "Heading &lt;lvl&gt;", ends the paragraph and switches
    ''' to "Normal" for what follows; lvl must be 1 to 9 to name a built-in heading style.
    ''' </summary>
    Private Sub PutHeading(ByVal text As String, ByVal lvl As Integer)
        With wdObj.Selection
            .Style = "Heading " & lvl
            .TypeText(text.Trim)
            .TypeParagraph()
            .Style = "Normal"
        End With
    End Sub

    ''' <summary>
    ''' Writes the caption found by GetCaptionType (capType, capText) as label, SEQ number and
    ''' text, in the caption style.
    ''' </summary>
    Private Sub PutCaption()
        Dim lbl As String
        With MainForm
            ' Case Else covers Tab1; PutCaption runs only for RangeOfCaption, so capType is never
            ' None here.
            Select Case capType
                Case CaptionType.Fig0 : lbl = .CapParsForFig(0).lbl
                Case CaptionType.Fig1 : lbl = .CapParsForFig(1).lbl
                Case CaptionType.Tab0 : lbl = .CapParsForTab(0).lbl
                Case Else : lbl = .CapParsForTab(1).lbl
            End Select
        End With
        With wdObj.Selection
            .Style = "Caption"
            .ParagraphFormat.Alignment = WdParagraphAlignment.wdAlignParagraphCenter
            .TypeText(lbl)
            ' The SEQ field goes at the collapsed selection right after the label and numbers the
            ' captions of that label in order. EndKey then moves past the field so the caption
            ' text follows the number.
            docExport.Fields.Add(.Range, WdFieldType.wdFieldEmpty, "SEQ " & lbl & " \* ARABIC", False)
            .EndKey(WdUnits.wdLine)
            .TypeText(" " & capText.Trim)
            .TypeParagraph()
        End With
    End Sub

    ''' <summary>The marked paragraph's text, shown in the mark button's tooltip.</summary>
    Private Function GetRngText4mBM(ByVal bmName As String) As String
        Try
            Dim txt As String = ParaText(BmRng(bmName).Paragraphs(1).Range)
            ' Text longer than 40 characters shows its first 40 followed by "...". A missing
            ' bookmark makes BmRng throw, and this returns "".
            Return If(txt.Length > 40, txt.Substring(0, 40) & "...", txt)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Sub Jump2BM(ByVal bmName As String)
        BmRng(bmName).Select()
    End Sub

    ''' <summary>The marks' names start with "_": Word reaches such hidden bookmarks only with ShowHidden.</summary>
    Private Function BmRng(ByVal bmName As String) As Range
        docImport.Bookmarks.ShowHidden = True
        Return docImport.Bookmarks(bmName).Range
    End Function

    ''' <summary>
    ''' An exact, case-sensitive match against every listed name; True means the name is new.
    ''' </summary>
    Private Function CheckUniqueHN(ByVal hn As String) As Boolean
        Dim theHN As String
        For Each theHN In RSHeadingNames
            If theHN = hn Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' The two fixed heights switch the form between full and compact, and the button text and
    ''' tooltip follow the state.
    ''' </summary>
    Private Sub ExpandForm()
        Me.Height = 446
        btnExpandAndShrink.Text = "︽"
        formExpanded = True
        ToolTip1.SetToolTip(btnExpandAndShrink, "折叠窗体")
    End Sub

    Private Sub ShrinkForm()
        Me.Height = 290
        btnExpandAndShrink.Text = "︾"
        formExpanded = False
        ToolTip1.SetToolTip(btnExpandAndShrink, "展开窗体")
    End Sub

    ''' <summary>
    ''' Rebuilds the list box from RSHeadingNames so its indices match the list's, which the delete
    ''' handler relies on.
    ''' </summary>
    Private Sub ReloadLboHeadingNames()
        lboHeadingNames.Items.Clear()
        Dim hn As String
        For Each hn In RSHeadingNames
            lboHeadingNames.Items.Add(hn)
        Next
    End Sub

    Private Sub InitVars()
        With MainForm
            wdObj = .wdObj
        End With
    End Sub

    Private Sub InitProps()
        With MainForm
            Me.RSHeadingNames = .RSHeadingNames
        End With
    End Sub

    Private Sub InitCtrls()
        lblCount.Text = MainForm.RSCount.ToString
        ' Selecting index 0 fires cboExportTemplate_SelectedIndexChanged, which fills in the
        ' template path.
        cboExportTemplate.SelectedIndex = 0
        ShrinkForm()
        ReloadLboHeadingNames()
    End Sub

    Private Sub ShowMsgLockTemplateDoc()
        MessageBox.Show("锁定失败！当前文档为 Word 模板文档。", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ShowMsgLockSameImportDoc()
        MessageBox.Show("当前文档已被锁定为 ""输入文档""。", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ShowMsgCurDocNotSaved()
        MessageBox.Show("当前文档未保存，请保存后再锁定文档！", "异常", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub RegulateStylesForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Icon = My.Resources.AppIcon
        ' Places the form at the bottom-left of the working area using its height at this point,
        ' before InitCtrls shrinks it.
        Me.Location = New Point(0, My.Computer.Screen.WorkingArea.Height - Me.Height)
        Me.BackColor = Color.FromArgb(MainForm.FormColor)

        ' InitVars must come first because later steps use wdObj, and InitProps must come before
        ' InitCtrls, which fills the list box from RSHeadingNames.
        InitVars()
        InitProps()

        InitCtrls()


    End Sub

#Region "处理窗体控件事件"
    Private Sub btnLockImportDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLockImportDoc.Click
        ' Every exit after Register also calls Revoke. Locking needs at least one open document,
        ' and an exception while counting documents is handled the same way as none.
        OleMessageFilter.Register()

        Dim docFullName, docPath As String
        With MainForm
            Try
                If .wdObj.Documents.Count = 0 Then
                    .ShowMsgDrawerNotWorkProperly()
                    OleMessageFilter.Revoke()
                    Exit Sub
                End If
            Catch ex As Exception
                .ShowMsgDrawerNotWorkProperly()
                OleMessageFilter.Revoke()
                Exit Sub
            End Try

            With .wdObj
                docPath = .ActiveDocument.Path
                docFullName = .ActiveDocument.FullName
                ' Path is empty for a document that was never saved, so such a document is
                ' refused; a .dotx template and the document already locked are refused too.
                If docPath <> "" Then
                    If docFullName = txtPathImportDoc.Text Then
                        ShowMsgLockSameImportDoc()
                    ElseIf docFullName.EndsWith("dotx") Then
                        ShowMsgLockTemplateDoc()
                    Else
                        txtPathImportDoc.Text = docFullName
                        docImport = .ActiveDocument
                        pathDocExport = GetPathDocExport()
                        ' Locking a new input clears both marks, which belonged to the old one,
                        ' and pathDocExport follows the new input.
                        UncheckButtonsInGrpMark()
                    End If
                Else
                    ShowMsgCurDocNotSaved()
                End If
            End With
            .ActivateWdObj(MainForm.wdObj)
        End With

        OleMessageFilter.Revoke()
    End Sub

    Private Sub txtPathImportDoc_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPathImportDoc.MouseHover
        Dim txtBox As TextBox
        txtBox = CType(sender, TextBox)
        ToolTip1.SetToolTip(txtBox, txtBox.Text)
    End Sub

    Private Sub txtPathExportTemplate_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPathExportTemplate.MouseHover
        Dim txtBox As TextBox
        txtBox = CType(sender, TextBox)
        ToolTip1.SetToolTip(txtBox, txtBox.Text)
    End Sub

    Private Sub cboExportTemplate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExportTemplate.SelectedIndexChanged
        Dim pathStartup As String
        pathStartup = System.Windows.Forms.Application.StartupPath
        If cboExportTemplate.SelectedIndex = 0 Then
            ' Index 0 picks the template without separate odd and even pages, and any other index
            ' picks the one with them; both are under the startup folder's
            ' Templates\RegulateStyles.
            pathTemplateExport = pathStartup & "\Templates\RegulateStyles\" & "论文模板[Word,不分奇偶页].dotx"
            txtPathExportTemplate.Text = pathTemplateExport
        Else
            pathTemplateExport = pathStartup & "\Templates\RegulateStyles\" & "论文模板[Word,分奇偶页].dotx"
            txtPathExportTemplate.Text = pathTemplateExport
        End If
    End Sub

    Private Sub btnExpandAndShrink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpandAndShrink.Click
        If formExpanded Then
            ShrinkForm()
        Else
            ExpandForm()
        End If
    End Sub

    Private Sub btnTypeIntoDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTypeIntoDoc.Click

        If lboHeadingNames.SelectedIndex = -1 Then
            MessageBox.Show("未选择一级标题名称！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        OleMessageFilter.Register()

        ' Types the chosen name at Word's current selection, in whichever document is active.
        wdObj.Selection.TypeText(lboHeadingNames.SelectedItem.ToString)
        MainForm.ActivateWdObj(wdObj)
        OleMessageFilter.Revoke()
    End Sub

    Private Sub btnAddHN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddHN.Click

        Dim hn As String
        Dim oldIndex As Integer
        hn = txtHN.Text.Trim
        If hn = "" Then
            MessageBox.Show("未输入一级标题名称！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf Not CheckUniqueHN(hn) Then
            MessageBox.Show("输入的一级标题名称已存在！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            ' New names go to the end, so after the reload the old index still points at the same
            ' item.
            oldIndex = lboHeadingNames.SelectedIndex
            RSHeadingNames.Add(hn)
            ReloadLboHeadingNames()
            lboHeadingNames.SelectedIndex = oldIndex
        End If

    End Sub

    Private Sub btnDelHN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelHN.Click

        If lboHeadingNames.SelectedIndex = -1 Then
            MessageBox.Show("未选择一级标题名称！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim oldIndex As Integer
        Dim itemsCount As Integer
        oldIndex = lboHeadingNames.SelectedIndex

        ' Example: with three names, deleting index 2 leaves two and selects index 1; deleting
        ' from the middle keeps the same index, now on the next name. With none left, nothing is
        ' selected.
        RSHeadingNames.RemoveAt(oldIndex)
        ReloadLboHeadingNames()

        itemsCount = lboHeadingNames.Items.Count
        If itemsCount = 1 Then
            lboHeadingNames.SelectedIndex = 0
        ElseIf itemsCount > 1 Then
            If oldIndex > itemsCount - 1 Then
                lboHeadingNames.SelectedIndex = itemsCount - 1
            Else
                lboHeadingNames.SelectedIndex = oldIndex
            End If
        End If
    End Sub

    Private Sub btnRegulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegulate.Click
        If Not ValidateInputs() Then Exit Sub

        ' A run stops when the output is already open in Word; an existing file on disk is
        ' overwritten only after Yes.
        If IsDocOpened(pathDocExport) Then
            MessageBox.Show("已规范格式，且规范后的输出文档已打开！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf System.IO.File.Exists(pathDocExport) Then
            If MessageBox.Show("规范格式后的输出文档已存在，是否覆盖？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

        End If

        prgs.Value = 0
        prgs.CustomText = "进  度"

        ' The count is spent and the form disabled before the work begins.
        Timer2.Start()
        DecrRSCount()
        DisableUI()

        OleMessageFilter.Register()

        ' Finally revokes the filter, stops the timer and re-enables the form even when
        ' RegulateStyles throws; "完成" is shown only on success.
        Try
            RegulateStyles()

            prgs.Value = prgs.Maximum
            prgs.CustomText = "完  成"
        Finally
            OleMessageFilter.Revoke()
            Timer2.Stop()
            EnableUI()
        End Try

    End Sub

    Private Sub btnRefreshCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshCount.Click
        ' The refresh waits for Timer1's first tick, and the button stays disabled until then so
        ' it can't be clicked again.
        Timer1.Start()
        lblCount.Text = "刷新中..."
        btnRefreshCount.Enabled = False
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        RefreshCount()
        btnRefreshCount.Enabled = True
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Adds 5 per tick and stops climbing at 70, 14 ticks from 0; a finished run then sets the
        ' maximum.
        If prgs.Value < 70 Then prgs.Value += 5
    End Sub

    Private Sub btnBmLoc1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBmLoc1.Click

        If txtPathImportDoc.Text = "" Then
            MessageBox.Show("未锁定输入文档！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The mark is added to the active document, so the locked input must be the active one.
        If wdObj.ActiveDocument IsNot docImport Then
            MessageBox.Show("标注前请激活锁定的输入文档！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        OleMessageFilter.Register()

        ' The leading underscore makes the bookmark hidden, which is why BmRng turns on
        ' ShowHidden.
        CreateBookMark("_BmLoc1")
        CheckButton(CType(sender, Button))
        MainForm.ActivateWdObj(wdObj)
        OleMessageFilter.Revoke()

    End Sub

    Private Sub btnBmLoc2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBmLoc2.Click

        If txtPathImportDoc.Text = "" Then
            MessageBox.Show("未锁定输入文档！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If wdObj.ActiveDocument IsNot docImport Then
            MessageBox.Show("标注前请激活锁定的输入文档！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        OleMessageFilter.Register()

        CreateBookMark("_BmLoc2")
        CheckButton(CType(sender, Button))
        MainForm.ActivateWdObj(wdObj)

        OleMessageFilter.Revoke()

    End Sub

    ''' <summary>
    ''' With a mark set, the tooltip shows up to 40 characters of the marked paragraph and the jump
    ''' menu is attached; btnNum records this button so tsmiJump_Click jumps to the matching mark.
    ''' </summary>
    Private Sub btnBmNoPageNum_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBmLoc1.MouseHover

        If bmLoc1OK Then
            btnBmLoc1.ContextMenuStrip = cmsJump2Mark
            btnNum = 1
            ToolTip1.SetToolTip(btnBmLoc1, GetRngText4mBM("_BmLoc1") & vbCr & "[右键跳转]")

        Else
            btnBmLoc1.ContextMenuStrip = Nothing
            ToolTip1.SetToolTip(btnBmLoc1, "单击前请将光标定位到第一个一级标题段落的任意位置" & vbCr &
                                "[标注的两个位置将输入文档的内容分为三个部分，分别对应到输出文档中的" & vbCr &
                                "无页码部分、罗马数字页码部分和阿拉伯数字页码部分]")
        End If

    End Sub

    Private Sub btnBmPartBeforeContents_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBmLoc2.MouseHover
        If bmLoc2OK Then
            btnBmLoc2.ContextMenuStrip = cmsJump2Mark
            btnNum = 2
            ToolTip1.SetToolTip(btnBmLoc2, GetRngText4mBM("_BmLoc2") & vbCr & "[右键跳转]")

        Else
            btnBmLoc2.ContextMenuStrip = Nothing
            ToolTip1.SetToolTip(btnBmLoc2, "单击前请将光标定位到""第 1 章""段落的任意位置" & vbCr &
                                "[标注的两个位置将输入文档的内容分为三个部分，分别对应到输出文档中的" & vbCr &
                                "无页码部分、罗马数字页码部分和阿拉伯数字页码部分]")

        End If

    End Sub

    ''' <summary>
    ''' Activates Word and the input's own window before selecting the mark, so the jump shows in
    ''' that window.
    ''' </summary>
    Private Sub tsmiJump_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiJump.Click
        MainForm.ActivateWdObj(wdObj)
        docImport.ActiveWindow.Activate()

        Select Case btnNum
            Case 1
                Jump2BM("_BmLoc1")
            Case 2
                Jump2BM("_BmLoc2")
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Runs when Word closes the input and clears the lock and both marks. The cross-thread check
    ''' is turned off only around these control updates and turned back on afterwards.
    ''' </summary>
    Private Sub docImport_Close() Handles docImport.Close
        Control.CheckForIllegalCrossThreadCalls = False
        txtPathImportDoc.Text = ""
        UncheckButtonsInGrpMark()
        Control.CheckForIllegalCrossThreadCalls = True
    End Sub
End Class

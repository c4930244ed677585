' Builds GB7714-style reference entries in the active Word or WPS document and supplies the style,
' bookmark and identifier helpers used alongside them. Each InsertRefFormat* routine types its
' entry at the current selection as a run of MACROBUTTON NoMacro placeholder fields separated by
' literal punctuation. That only works because InsertMacroButton leaves the insertion point after
' each field it creates. IsMTLfieldSelected and IsRTLfieldSelected recognise two of those
' placeholders when they are selected. The style helpers compare against the user style-name
' fields below, and the Num36 family builds zero-padded base-36 strings.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Partial Public Class MainForm
    Inherits Form

#Region "成员变量"

    '本标记为true表明为wps
    '否则为word


    Friend snNormal As String

    '参考文献
    Friend snRefList As String

    ''' <summary>
    ''' Caption style name that IsStyleCaption accepts in addition to the entries of snCaptionUser.
    ''' </summary>
    Friend snCaption As String
    Friend snNormalUser As String
    ''' <summary>
    ''' Header and footer style names matched exactly, case included, by IsStyleHeader and
    ''' IsStyleFooter.
    ''' </summary>
    Friend snHeaderUser As String
    Friend snFooterUser As String
    ''' <summary>
    ''' User heading style names, with index 0 for level 1. AddStylesIfNotExist reads indices 0 to
    ''' 8, so the array must hold at least nine entries before it runs.
    ''' </summary>
    Friend snHeadingUser() As String
    ''' <summary>
    ''' User caption style names. IsStyleCaption searches this array, so it must be assigned before
    ''' that call.
    ''' </summary>
    Friend snCaptionUser() As String

    'True是英文版
    'False是中文版
#End Region

#Region "参考文献格式设置"

    ''' <summary>
    ''' Returns True when the first field in the current selection has a code ending in the
    ''' carrier-identifier placeholder name, which is the text InsertMacroButton writes for
    ''' "文献载体标识". Only Fields(1) is examined, so a selection spanning several fields is judged by
    ''' its first one.
    ''' </summary>
    Private Function IsMTLfieldSelected() As Boolean
        Dim objWordDoc As Document
        Dim objWordField As Field
        Dim objWordSel As Selection
        Dim tmpStr As String
        Dim fldName As String

        ' The placeholder name to look for depends on the language flag. In the Chinese build it
        ' is the same literal the InsertRefFormat routines pass to InsertMacroButton.
        If MainForm.enVersion = True Then
            tmpStr = "" 'Type of Literature
            fldName = tmpStr
        Else
            tmpStr = "文献载体标识" 'Type of Literature
            fldName = tmpStr
        End If

        objWordSel = wdObj.Selection

        ' Fields(1) throws when the selection contains no field. The empty Catch turns that case,
        ' and any other COM failure, into a False result.
        Try
            objWordField = objWordSel.Range.Fields(1)
            ' The code of a field made by InsertMacroButton reads "MACROBUTTON NoMacro <name>", so
            ' a suffix test on the name is enough to identify it.
            If objWordField.Code.Text.EndsWith(fldName) Then
                Return True
            Else
                objWordField = Nothing
            End If
        Catch ex As Exception

        End Try

        Return False
    End Function

    ''' <summary>
    ''' Same test as IsMTLfieldSelected but for the literature-type placeholder "文献类型标识". A
    ''' selection with no field, or one whose first field has a different code, yields False.
    ''' </summary>
    Private Function IsRTLfieldSelected() As Boolean
        Dim objWordDoc As Document
        Dim objWordField As Field
        Dim objWordSel As Selection
        Dim tmpStr As String
        Dim fldName As String

        If MainForm.enVersion = True Then
            tmpStr = "" 'Type of Literature
            fldName = tmpStr
        Else
            tmpStr = "文献类型标识" 'Type of Literature
            fldName = tmpStr
        End If

        objWordSel = wdObj.Selection

        Try
            objWordField = objWordSel.Range.Fields(1)
            If objWordField.Code.Text.EndsWith(fldName) Then
                Return True
            Else
                objWordField = Nothing
            End If
        Catch ex As Exception

        End Try

        Return False
    End Function

#Region "InsertRefFormat"

    ''' <summary>
    ''' Types the detailed entry for other reference kinds at the selection. Each placeholder is
    ''' followed by its separator, and the order of calls is the order in the output. It emits the
    ''' same sequence as the Electronic-resource, Dissertation and Report detail routines.
    ''' </summary>
    Private Sub InsertRefFormatOtherRefDetail()
        Dim objSel As Selection
        ' One Selection object is kept for the whole routine. InsertMacroButton moves that same
        ' selection past each field, so every TypeText lands after the placeholder just added.
        objSel = wdObj.Selection

        InsertMacroButton("主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("文献题名")
        objSel.TypeText(":")
        InsertMacroButton("其他题名信息")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("/")
        InsertMacroButton("文献载体标识")
        objSel.TypeText("].")
        InsertMacroButton("出版地")
        objSel.TypeText(":")
        InsertMacroButton("出版者")
        objSel.TypeText(",")
        InsertMacroButton("出版年")
        objSel.TypeText(":")
        InsertMacroButton("引文页码")
        objSel.TypeText("(")
        InsertMacroButton("更新日期")
        objSel.TypeText(")[")
        InsertMacroButton("引用日期")
        objSel.TypeText("].")
        InsertMacroButton("获取和访问路径")
        objSel.TypeText(".")
        InsertMacroButton("数字对象唯一标识符")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Short form of the other-reference entry. It keeps only responsible party, title, type
    ''' identifier and publication place, publisher and year.
    ''' </summary>
    Private Sub InsertRefFormatOtherRef()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("文献题名")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("].")
        InsertMacroButton("出版地")
        objSel.TypeText(":")
        InsertMacroButton("出版者")
        objSel.TypeText(",")
        InsertMacroButton("出版年")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Detailed electronic-resource entry. The field order and punctuation match
    ''' InsertRefFormatOtherRefDetail exactly.
    ''' </summary>
    Private Sub InsertRefFormatElectronicResourceDetail()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("文献题名")
        objSel.TypeText(":")
        InsertMacroButton("其他题名信息")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("/")
        InsertMacroButton("文献载体标识")
        objSel.TypeText("].")
        InsertMacroButton("出版地")
        objSel.TypeText(":")
        InsertMacroButton("出版者")
        objSel.TypeText(",")
        InsertMacroButton("出版年")
        objSel.TypeText(":")
        InsertMacroButton("引文页码")
        objSel.TypeText("(")
        InsertMacroButton("更新日期")
        objSel.TypeText(")[")
        InsertMacroButton("引用日期")
        objSel.TypeText("].")
        InsertMacroButton("获取和访问路径")
        objSel.TypeText(".")
        InsertMacroButton("数字对象唯一标识符")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Short electronic-resource entry. Unlike the other short forms it keeps the carrier
    ''' identifier, the update and citation dates, the access path and the DOI placeholder.
    ''' </summary>
    Private Sub InsertRefFormatElectronicResource()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("文献题名")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("/")
        InsertMacroButton("文献载体标识")
        ' The closing bracket, period and opening parenthesis are typed as one string, so the
        ' update date sits in parentheses immediately after the type/carrier block.
        objSel.TypeText("].(")
        InsertMacroButton("更新日期")
        objSel.TypeText(")[")
        InsertMacroButton("引用日期")
        objSel.TypeText("].")
        InsertMacroButton("获取和访问路径")
        objSel.TypeText(".")
        InsertMacroButton("数字对象唯一标识符")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Detailed entry for an article taken from a newspaper. It lists the contribution's author and
    ''' title first, then the newspaper title, date and edition, then the citation and access data.
    ''' </summary>
    Private Sub InsertRefFormatNewspaperSubDetail()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("析出文献主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("析出文献题名")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("/")
        InsertMacroButton("文献载体标识")
        objSel.TypeText("].")
        InsertMacroButton("报纸题名")
        objSel.TypeText(",")
        InsertMacroButton("出版日期")
        objSel.TypeText("(")
        InsertMacroButton("版次")
        objSel.TypeText(")[")
        InsertMacroButton("引用日期")
        objSel.TypeText("].")
        InsertMacroButton("获取和访问路径")
        objSel.TypeText(".")
        InsertMacroButton("数字对象唯一标识符")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Short newspaper-article entry. It ends after the edition number in parentheses with a
    ''' period.
    ''' </summary>
    Private Sub InsertRefFormatNewspaperSub()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("析出文献主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("析出文献题名")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("].")
        InsertMacroButton("报纸题名")
        objSel.TypeText(",")
        InsertMacroButton("出版日期")
        objSel.TypeText("(")
        InsertMacroButton("版次")
        objSel.TypeText(").")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Detailed entry for an article taken from a journal. The year, volume(issue):pages block is
    ''' typed as ",", "(", "):" between placeholders; for example it renders as 2010,5(3):12-20.
    ''' </summary>
    Private Sub InsertRefFormatJournalSubDetail()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("析出文献主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("析出文献题名")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("/")
        InsertMacroButton("文献载体标识")
        objSel.TypeText("].")
        InsertMacroButton("期刊题名")
        objSel.TypeText(":")
        InsertMacroButton("其他题名信息")
        objSel.TypeText(",")
        InsertMacroButton("年")
        objSel.TypeText(",")
        InsertMacroButton("卷")
        objSel.TypeText("(")
        InsertMacroButton("期")
        objSel.TypeText("):")
        InsertMacroButton("析出文献页码")
        objSel.TypeText("[")
        InsertMacroButton("引用日期")
        objSel.TypeText("].")
        InsertMacroButton("获取和访问路径")
        objSel.TypeText(".")
        InsertMacroButton("数字对象唯一标识符")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Short journal-article entry. It leaves out the carrier identifier, other title information
    ''' and all online-access fields.
    ''' </summary>
    Private Sub InsertRefFormatJournalSub()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("析出文献主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("析出文献题名")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("].")
        InsertMacroButton("期刊题名")
        objSel.TypeText(",")
        InsertMacroButton("年")
        objSel.TypeText(",")
        InsertMacroButton("卷")
        objSel.TypeText("(")
        InsertMacroButton("期")
        objSel.TypeText("):")
        InsertMacroButton("析出文献页码")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Detailed entry for a chapter taken from a monograph. The "//" separator divides the
    ''' contribution's data from the host monograph's data.
    ''' </summary>
    Private Sub InsertRefFormatMonographSubDetail()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("析出文献主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("析出文献题名")
        objSel.TypeText(":")
        InsertMacroButton("其他题名信息")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("/")
        InsertMacroButton("文献载体标识")
        objSel.TypeText("].")
        InsertMacroButton("析出文献其他责任者")
        ' "//" marks the start of the host monograph section; everything typed after it describes
        ' the containing book.
        objSel.TypeText("//")
        InsertMacroButton("专著主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("专著题名")
        objSel.TypeText(":")
        ' The same "其他题名信息" placeholder name is used a second time here, now for the host
        ' monograph's subtitle, so two fields in one entry carry an identical code.
        InsertMacroButton("其他题名信息")
        objSel.TypeText(".")
        InsertMacroButton("版本项")
        objSel.TypeText(".")
        InsertMacroButton("出版地")
        objSel.TypeText(":")
        InsertMacroButton("出版者")
        objSel.TypeText(",")
        InsertMacroButton("出版年")
        objSel.TypeText(":")
        InsertMacroButton("析出文献页码")
        objSel.TypeText("[")
        InsertMacroButton("引用日期")
        objSel.TypeText("].")
        InsertMacroButton("获取和访问路径")
        objSel.TypeText(".")
        InsertMacroButton("数字对象唯一标识符")
        objSel.TypeText(".")

        objSel = Nothing

    End Sub

    ''' <summary>
    ''' Short monograph-chapter entry. "]//" closes the type identifier and opens the host monograph
    ''' part in a single TypeText.
    ''' </summary>
    Private Sub InsertRefFormatMonographSub()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("析出文献主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("析出文献题名")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("]//")
        InsertMacroButton("专著主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("专著题名")
        objSel.TypeText(".")
        InsertMacroButton("出版地")
        objSel.TypeText(":")
        InsertMacroButton("出版者")
        objSel.TypeText(",")
        InsertMacroButton("出版年")
        objSel.TypeText(":")
        InsertMacroButton("析出文献页码")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Detailed standard entry. It begins with the responsible organisation and puts the standard
    ''' number before the bracketed type/carrier block.
    ''' </summary>
    Private Sub InsertRefFormatStandardDetail()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("主要责任单位")
        objSel.TypeText(".")
        InsertMacroButton("标准名称")
        objSel.TypeText(":")
        InsertMacroButton("其他信息")
        objSel.TypeText(":")
        InsertMacroButton("标准编号")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("/")
        InsertMacroButton("文献载体标识")
        objSel.TypeText("].")
        InsertMacroButton("出版地")
        objSel.TypeText(":")
        InsertMacroButton("出版者")
        objSel.TypeText(",")
        InsertMacroButton("出版年")
        objSel.TypeText(":")
        InsertMacroButton("引文页码")
        objSel.TypeText("[")
        InsertMacroButton("引用日期")
        objSel.TypeText("].")
        InsertMacroButton("获取和访问路径")
        objSel.TypeText(".")
        InsertMacroButton("数字对象唯一标识符")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Short standard entry. It consists only of name, number and type identifier, with no
    ''' publication data.
    ''' </summary>
    Private Sub InsertRefFormatStandard()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("标准名称")
        objSel.TypeText(":")
        InsertMacroButton("标准编号")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("].")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Detailed patent entry. Owner, title, country and number come first, then the type/carrier
    ''' block, publication date and online data.
    ''' </summary>
    Private Sub InsertRefFormatPatentDetail()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("专利所有者")
        objSel.TypeText(".")
        InsertMacroButton("专利题名")
        objSel.TypeText(":")
        InsertMacroButton("专利国别")
        objSel.TypeText(",")
        InsertMacroButton("专利号")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("/")
        InsertMacroButton("文献载体标识")
        objSel.TypeText("].")
        InsertMacroButton("公开日期")
        objSel.TypeText("[")
        InsertMacroButton("引用日期")
        objSel.TypeText("].")
        InsertMacroButton("获取和访问路径")
        objSel.TypeText(".")
        InsertMacroButton("数字对象唯一标识符")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Short patent entry. It ends with the publication date.
    ''' </summary>
    Private Sub InsertRefFormatPatent()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("专利所有者")
        objSel.TypeText(".")
        InsertMacroButton("专利题名")
        objSel.TypeText(":")
        InsertMacroButton("专利国别")
        objSel.TypeText(",")
        InsertMacroButton("专利号")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("].")
        InsertMacroButton("公开日期")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Detailed dissertation entry. It produces the same field sequence as
    ''' InsertRefFormatOtherRefDetail.
    ''' </summary>
    Private Sub InsertRefFormatDissertationDetail()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("文献题名")
        objSel.TypeText(":")
        InsertMacroButton("其他题名信息")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("/")
        InsertMacroButton("文献载体标识")
        objSel.TypeText("].")
        InsertMacroButton("出版地")
        objSel.TypeText(":")
        InsertMacroButton("出版者")
        objSel.TypeText(",")
        InsertMacroButton("出版年")
        objSel.TypeText(":")
        InsertMacroButton("引文页码")
        objSel.TypeText("(")
        InsertMacroButton("更新日期")
        objSel.TypeText(")[")
        InsertMacroButton("引用日期")
        objSel.TypeText("].")
        InsertMacroButton("获取和访问路径")
        objSel.TypeText(".")
        InsertMacroButton("数字对象唯一标识符")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Short dissertation entry. It has the same layout as the short monograph and report entries.
    ''' </summary>
    Private Sub InsertRefFormatDissertation()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("文献题名")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("].")
        InsertMacroButton("出版地")
        objSel.TypeText(":")
        InsertMacroButton("出版者")
        objSel.TypeText(",")
        InsertMacroButton("出版年")
        objSel.TypeText(":")
        InsertMacroButton("引文页码")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Detailed report entry. It is identical in sequence to the other detailed generic forms.
    ''' </summary>
    Private Sub InsertRefFormatReportDetail()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("文献题名")
        objSel.TypeText(":")
        InsertMacroButton("其他题名信息")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("/")
        InsertMacroButton("文献载体标识")
        objSel.TypeText("].")
        InsertMacroButton("出版地")
        objSel.TypeText(":")
        InsertMacroButton("出版者")
        objSel.TypeText(",")
        InsertMacroButton("出版年")
        objSel.TypeText(":")
        InsertMacroButton("引文页码")
        objSel.TypeText("(")
        InsertMacroButton("更新日期")
        objSel.TypeText(")[")
        InsertMacroButton("引用日期")
        objSel.TypeText("].")
        InsertMacroButton("获取和访问路径")
        objSel.TypeText(".")
        InsertMacroButton("数字对象唯一标识符")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Short report entry.
    ''' </summary>
    Private Sub InsertRefFormatReport()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("主要责任者")
        objSel.TypeText(".")
        InsertMacroButton("文献题名")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("].")
        InsertMacroButton("出版地")
        objSel.TypeText(":")
        InsertMacroButton("出版者")
        objSel.TypeText(",")
        InsertMacroButton("出版年")
        objSel.TypeText(":")
        InsertMacroButton("引文页码")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Detailed entry for a paper collection. It adds other responsible parties and edition after
    ''' the type/carrier block, and it ends the publication year with the citation date rather than
    ''' with page numbers.
    ''' </summary>
    Private Sub InsertRefFormatPaperCollectionDetail()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("主要责任者")
        objSel.TypeText(".")
        '25-4-2013 modified to accoomodate new change for GB7714
        InsertMacroButton("文献题名")
        objSel.TypeText(":")
        InsertMacroButton("其他题名信息")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("/")
        InsertMacroButton("文献载体标识")
        objSel.TypeText("].")

        InsertMacroButton("其他责任者")
        objSel.TypeText(".")
        InsertMacroButton("版本项")
        objSel.TypeText(".")
        InsertMacroButton("出版地")
        objSel.TypeText(":")
        InsertMacroButton("出版者")
        objSel.TypeText(",")
        InsertMacroButton("出版年")
        objSel.TypeText("[")
        InsertMacroButton("引用日期")
        objSel.TypeText("].")
        InsertMacroButton("获取和访问路径")
        objSel.TypeText(".")
        InsertMacroButton("数字对象唯一标识符")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Short paper-collection entry. Unlike the short monograph entry it has no page placeholder
    ''' and closes after the year.
    ''' </summary>
    Private Sub InsertRefFormatPaperCollection()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("主要责任者")
        objSel.TypeText(".")
        '25-4-2013 modified to accoomodate new change for GB7714
        InsertMacroButton("文献题名")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("].")
        InsertMacroButton("出版地")
        objSel.TypeText(":")
        InsertMacroButton("出版者")
        objSel.TypeText(",")
        InsertMacroButton("出版年")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Detailed monograph entry. It is the same as the paper-collection detail except that cited
    ''' pages follow the year, separated by ":".
    ''' </summary>
    Private Sub InsertRefFormatMonographDetail()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("主要责任者")
        objSel.TypeText(".")
        '25-4-2013 modified to accoomodate new change for GB7714
        InsertMacroButton("文献题名")
        objSel.TypeText(":")
        InsertMacroButton("其他题名信息")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("/")
        InsertMacroButton("文献载体标识")
        objSel.TypeText("].")

        InsertMacroButton("其他责任者")
        objSel.TypeText(".")
        InsertMacroButton("版本项")
        objSel.TypeText(".")
        InsertMacroButton("出版地")
        objSel.TypeText(":")
        InsertMacroButton("出版者")
        objSel.TypeText(",")
        InsertMacroButton("出版年")
        objSel.TypeText(":")
        InsertMacroButton("引文页码")
        objSel.TypeText("[")
        InsertMacroButton("引用日期")
        objSel.TypeText("].")
        InsertMacroButton("获取和访问路径")
        objSel.TypeText(".")
        InsertMacroButton("数字对象唯一标识符")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Short monograph entry: responsible party, title, type, place, publisher, year and cited
    ''' pages.
    ''' </summary>
    Private Sub InsertRefFormatMonograph()
        Dim objSel As Selection
        objSel = wdObj.Selection

        InsertMacroButton("主要责任者")
        objSel.TypeText(".")
        '25-4-2013 modified to accoomodate new change for GB7714
        InsertMacroButton("文献题名")
        objSel.TypeText("[")
        InsertMacroButton("文献类型标识")
        objSel.TypeText("].")
        InsertMacroButton("出版地")
        objSel.TypeText(":")
        InsertMacroButton("出版者")
        objSel.TypeText(",")
        InsertMacroButton("出版年")
        objSel.TypeText(":")
        InsertMacroButton("引文页码")
        objSel.TypeText(".")

        objSel = Nothing
    End Sub

    ''' <summary>
    ''' Inserts one placeholder field whose code is MACROBUTTON NoMacro plus the given text. Word
    ''' shows the text in the document as a clickable placeholder. On return the selection is moved
    ''' to the end of the line, which is what lets the InsertRefFormat routines chain calls with
    ''' TypeText.
    ''' </summary>
    Private Sub InsertMacroButton(ByVal text As String)
        Dim objSel As Selection
        Dim objCount As Integer
        Dim vTrue As Object

        ' This value is passed as the fourth argument of Fields.Add, which is PreserveFormatting,
        ' so the field is added without the MERGEFORMAT switch.
        vTrue = False
        objSel = wdObj.Selection

        ' An empty field is created at the current selection range, and its code is then typed in
        ' by hand instead of being passed to Add.
        objSel.Fields.Add(objSel.Range, WdFieldType.wdFieldEmpty, , vTrue)

        ' The flag chooses between two ways of removing one character at the insertion point. WPS
        ' moves right and backspaces; Word deletes forward. Both leave the insertion point where
        ' the field code must be typed.
        If wpsVersion Then
            objSel.MoveRight(WdUnits.wdCharacter, 1)
            objSel.TypeBackspace()
        Else
            objSel.Delete(WdUnits.wdCharacter, 1)
        End If

        ' The typed text becomes the field code. The display text after NoMacro may contain
        ' spaces, and MACROBUTTON shows all of it.
        objSel.TypeText("MACROBUTTON NoMacro " + text)
        ' Updating makes the new field show its display text instead of the raw code.
        objSel.Fields.Update()
        ' EndKey with default arguments moves to the end of the line. This places the caller's
        ' next TypeText after the field rather than inside it.
        objSel.EndKey()

        objSel = Nothing
    End Sub

#End Region

    ''根据当前所在章节确定修饰符号,主要用于word文件中如(Equation MTEqnSection域)
    Private Function GetRightModi4ChapNum() As String
        ' Accepts only a modifier that is "章" optionally surrounded by whitespace. Any other
        ' configured value is replaced by the default below.
        Dim rregex As New Regex("^\s*章\s*$")
        Dim modi As String
        Dim curLvl As Integer
        Dim tempSetup As ModTypeDef.TemplateSetup

        ' The settings of the currently chosen thesis template supply the per-level heading
        ' modifiers.
        tempSetup = ThesisTemplateSetups(CurTemplateSetupID)
        ' Levels 1 to 8 select the matching heading style. Any other value, including 0 or a
        ' negative number, falls through to level 9's settings.
        curLvl = GetChapLvl4Cap()

        If curLvl = 1 Then
            modi = tempSetup.heading1Style.rightModi
        ElseIf curLvl = 2 Then
            modi = tempSetup.heading2Style.rightModi
        ElseIf curLvl = 3 Then
            modi = tempSetup.heading3Style.rightModi
        ElseIf curLvl = 4 Then
            modi = tempSetup.heading4Style.rightModi
        ElseIf curLvl = 5 Then
            modi = tempSetup.heading5Style.rightModi
        ElseIf curLvl = 6 Then
            modi = tempSetup.heading6Style.rightModi
        ElseIf curLvl = 7 Then
            modi = tempSetup.heading7Style.rightModi
        ElseIf curLvl = 8 Then
            modi = tempSetup.heading8Style.rightModi
        Else
            modi = tempSetup.heading9Style.rightModi
        End If

        ' For example, a rightModi of " 章 " is returned unchanged, while "节" or an empty value
        ' yields "章". Either way the result is a 章 form.
        If rregex.IsMatch(modi) Then
            Return modi
        Else
            Return "章"
        End If
    End Function

    ''根据当前所在章节确定修饰符号,主要用于word文件中如(Equation MTEqnSection域)
    Private Function GetLeftModi4ChapNum() As String
        ' Mirror of GetRightModi4ChapNum for the left modifier. Only "第" with optional whitespace
        ' is kept; anything else becomes "第".
        Dim lregex As New Regex("^\s*第\s*$")
        Dim modi As String
        Dim curLvl As Integer
        Dim tempSetup As ModTypeDef.TemplateSetup

        tempSetup = ThesisTemplateSetups(CurTemplateSetupID)
        curLvl = GetChapLvl4Cap()

        If curLvl = 1 Then
            modi = tempSetup.heading1Style.leftModi
        ElseIf curLvl = 2 Then
            modi = tempSetup.heading2Style.leftModi
        ElseIf curLvl = 3 Then
            modi = tempSetup.heading3Style.leftModi
        ElseIf curLvl = 4 Then
            modi = tempSetup.heading4Style.leftModi
        ElseIf curLvl = 5 Then
            modi = tempSetup.heading5Style.leftModi
        ElseIf curLvl = 6 Then
            modi = tempSetup.heading6Style.leftModi
        ElseIf curLvl = 7 Then
            modi = tempSetup.heading7Style.leftModi
        ElseIf curLvl = 8 Then
            modi = tempSetup.heading8Style.leftModi
        Else
            modi = tempSetup.heading9Style.leftModi
        End If

        If lregex.IsMatch(modi) Then
            Return modi
        Else
            Return "第"
        End If
    End Function

    '从MACROBUTTON NoMacro 样式的域中提取书签名称
    Private Function GetBmName4mCrField(ByVal fldText As String) As String
        'MACROBUTTON NoMacro 章节号\附.
        'Macrobutton NoMacro {Ref _Ref264346139 \n \h}
        Dim strAry() As String
        ' Case-insensitive prefix test for the bookmark name kinds produced by the program: _Ref
        ' and the _Tad* families.
        Dim pattern As String = "^_(Ref|TadCap|TadItm|TadHea|TadPag|TadTxt|TadCel)"
        Dim regex As New Regex(pattern, RegexOptions.IgnoreCase)

        ' Splitting on spaces with empty entries removed makes index 1 the second word of the
        ' field text. Text with fewer than two words makes the next line throw.
        strAry = fldText.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)

        ' Returns the whole second word when it starts with a known prefix. For example "X
        ' _TadCap12 y" gives "_TadCap12", and any other word gives an empty string.
        If regex.IsMatch(strAry(1)) Then
            Return strAry(1)
        Else
            Return ""
        End If

    End Function

    '从MACROBUTTON NoMacro 样式的域中提取书签名称
    Private Function GetBmNamePre4mCrField(ByVal fldText As String) As String
        'MACROBUTTON NoMacro 章节号\附.
        'Macrobutton NoMacro {Ref _Ref264346139 \n \h}
        Dim strAry() As String
        ' Same pattern as GetBmName4mCrField, but only the matched prefix is returned.
        Dim pattern As String = "^_(Ref|TadCap|TadItm|TadHea|TadPag|TadTxt|TadCel)"
        Dim regex As New Regex(pattern, RegexOptions.IgnoreCase)
        Dim ma As Match

        strAry = fldText.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
        ' For example, a second word of "_tadcap12" returns "_tadcap", keeping the case of the
        ' input because IgnoreCase only affects matching.
        ma = regex.Match(strAry(1))

        If ma.Success Then
            Return ma.Value
        Else
            Return ""
        End If

    End Function
 
    ''' <summary>
    ''' Splits the selection's paragraph just before its own paragraph mark. Text and its formatting
    ''' stay in the first part, and the original mark now ends a new empty paragraph that follows.
    ''' </summary>
    Private Sub InsertParaSignAtCurParaEnd()
        Dim objRng As Range

        objRng = wdObj.Selection.Paragraphs(1).Range
        ' Pulling the end back one character excludes the existing paragraph mark, so the new
        ' carriage return goes before it instead of after it.
        objRng.MoveEnd(WdUnits.wdCharacter, -1)
        ' InsertAfter acts on the Range object, not on the Selection, so the user's selection is
        ' not moved by the insertion.
        objRng.InsertAfter(vbCr)

    End Sub

    ''' <summary>
    ''' True only when the paragraph after the selection exists and its range contains at least one
    ''' table.
    ''' </summary>
    Private Function CheckNextParaInTbl() As Boolean
        Dim nextRng As Range

        ' Next returns Nothing when there is no following paragraph, for example at the end of the
        ' document; that case yields False.
        nextRng = wdObj.Selection.Next(WdUnits.wdParagraph, 1)

        If IsNothing(nextRng) = False Then
            If nextRng.Tables.Count > 0 Then Return True
        End If

        Return False
    End Function

    Private Function CheckEmptyPara(ByVal para As Paragraph) As Boolean

        ' Only the code of the first character in the paragraph text is compared with the
        ' WH_KEYBOARD_LL constant. Characters after it do not affect the result.
        If AscW(para.Range.Text) = WH_KEYBOARD_LL Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Looks the name up in the active document's bookmark collection. Returns True only if a
    ''' bookmark with that name exists.
    ''' </summary>
    Friend Function CheckBmExist(ByVal bmName As String) As Boolean
        If wdObj.ActiveDocument.Bookmarks.Exists(bmName) Then
            Return True
        End If
        Return False
    End Function

    Private Function AddStylesIfNotExist() As Boolean
        Dim objDoc As Document
        objDoc = wdObj.ActiveDocument

        ' Indices 0 to 8 map to heading levels 1 to 9 and require snHeadingUser to have at least
        ' nine elements.
        For i As Integer = 0 To 8
            If Not CheckStyleExist(snHeadingUser(i)) Then
                objDoc.Styles.Add(snHeadingUser(i))
            End If
        Next

        If Not CheckStyleExist(snNormal) Then
            objDoc.Styles.Add(snNormal)
        End If

        If Not CheckStyleExist(snRefList) Then
            objDoc.Styles.Add(snRefList)
        End If

        Return False
    End Function

    ''' <summary>
    ''' Exact, case-sensitive comparison with the level-1 user heading name only. Level-2 and deeper
    ''' heading styles return False.
    ''' </summary>
    Private Function IsStyleHeading1(ByVal styleName As String) As Boolean
        If styleName.Equals(snHeadingUser(0)) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' A style counts as a caption if it is one of the user caption names or equals snCaption. The
    ''' array is searched first.
    ''' </summary>
    Friend Function IsStyleCaption(ByVal styleName As String) As Boolean

        If snCaptionUser.Contains(styleName) Then
            Return True
        End If
        If styleName.Equals(snCaption) Then
            Return True
        End If

        Return False
    End Function

    Friend Function IsStyleNormal(ByVal styleName As String) As Boolean
        If styleName.Equals(snNormalUser) Then
            Return True
        End If

        Return False
    End Function

    Friend Function IsStyleHeader(ByVal styleName As String) As Boolean
        If styleName.Equals(snHeaderUser) Then
            Return True
        End If

        Return False
    End Function

    Friend Function IsStyleFooter(ByVal styleName As String) As Boolean
        If styleName.Equals(snFooterUser) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Converts num to base 36 and left-pads it with zeros to four characters. For example num 100
    ''' gives "2S", padded to "002S". Strings already four or more characters long are returned
    ''' unchanged, and num 0 or below yields an empty string because Num36 returns "".
    ''' </summary>
    Private Function GetFirstSection4SnFirst4digit(ByVal num As Integer) As Object
        Dim numStr36 As String
        Dim result As Object
        Dim num36Length As Integer

        numStr36 = Num36(num)
        num36Length = numStr36.Length

        Select Case num36Length
            Case 1
                result = "000" & numStr36
            Case 2
                result = "00" & numStr36
            Case 3
                result = "0" & numStr36
            Case Else
                result = numStr36
        End Select

        Return result
    End Function

    ''' <summary>
    ''' Three-character variant of the padding. For example 100 gives "02S".
    ''' </summary>
    Private Function GetFirstSection4SnFirst3digit(ByVal num As Integer) As Object
        Dim numStr36 As String
        Dim result As Object
        Dim num36Length As Integer

        numStr36 = Num36(num)
        num36Length = numStr36.Length

        Select Case num36Length
            Case 1
                result = "00" & numStr36
            Case 2
                result = "0" & numStr36
            Case Else
                result = numStr36
        End Select

        Return result
    End Function

    ''' <summary>
    ''' Two-character variant of the padding. For example 35 gives "Z", padded to "0Z".
    ''' </summary>
    Private Function GetFirstSection4SnFirst2digit(ByVal num As Integer) As Object
        Dim numStr36 As String
        Dim result As Object
        Dim num36Length As Integer

        numStr36 = Num36(num)
        num36Length = numStr36.Length

        Select Case num36Length
            Case 1
                result = "0" & numStr36
            Case Else
                result = numStr36
        End Select

        Return result
    End Function

    ''' <summary>
    ''' Five-character variant of the padding. For example 100 gives "0002S".
    ''' </summary>
    Private Function GetFirstSection4SnFirst5digit(ByVal num As Integer) As Object
        Dim numStr36 As String
        Dim result As Object
        Dim num36Length As Integer

        numStr36 = Num36(num)
        num36Length = numStr36.Length

        Select Case num36Length
            Case 1
                result = "0000" & numStr36
            Case 2
                result = "000" & numStr36
            Case 3
                result = "00" & numStr36
            Case 4
                result = "0" & numStr36
            Case Else
                result = numStr36
        End Select

        Return result
    End Function

    ''' <summary>
    ''' Pads the base-36 form to six characters. For example 1296 is "100" in base 36 and becomes
    ''' "000100".
    ''' </summary>
    Private Function GetRemainingSection4SnV2(ByVal num As Integer) As Object
        Dim numStr36 As String
        Dim result As Object
        Dim num36Length As Integer

        numStr36 = Num36(num)
        num36Length = numStr36.Length

        Select Case num36Length
            Case 1
                result = "00000" & numStr36
            Case 2
                result = "0000" & numStr36
            Case 3
                result = "000" & numStr36
            Case 4
                result = "00" & numStr36
            Case 5
                result = "0" & numStr36
            Case Else
                result = numStr36
        End Select

        Return result
    End Function

    ''' <summary>
    ''' Builds a prefix for num's base-36 string from a random base-36 number, filling the prefix up
    ''' to six characters for positive random values. Strings of six or more characters are returned
    ''' without a prefix. For example, num 100 ("2S", length 2) gets a random value in 0 to 36^4-1
    ''' padded to four digits, giving something like "07K32S".
    ''' </summary>
    Private Function GetFirstSection4SnV2(ByVal num As Integer) As String
        Dim numStr36 As String
        Dim intRnd As Integer
        Dim result As String
        Dim num36Length As Integer

        numStr36 = Num36(num)
        num36Length = numStr36.Length

        Select Case num36Length
            Case 1
                ' 60466176 is 36^5, so the random value has at most five base-36 digits and fills
                ' the five-character prefix for a one-digit input.
                intRnd = Fix(60466176.0! * Rnd())
                result = GetFirstSection4SnFirst5digit(intRnd) & numStr36
            Case 2
                ' 1679616 is 36^4, giving at most four digits for a two-digit input.
                intRnd = Fix(1679616.0! * Rnd())
                result = GetFirstSection4SnFirst4digit(intRnd) & numStr36
            Case 3
                ' 46656 is 36^3 and 1296 below is 36^2. Each range matches the prefix width chosen
                ' for that input length.
                intRnd = Fix(46656.0! * Rnd())
                result = GetFirstSection4SnFirst3digit(intRnd) & numStr36
            Case 4
                intRnd = Fix(1296.0! * Rnd())
                result = GetFirstSection4SnFirst2digit(intRnd) & numStr36
            Case 5
                intRnd = Fix(36.0! * Rnd())
                ' A single random digit is used without padding. A random value of 0 adds nothing,
                ' because Num36(0) returns an empty string.
                result = Num36(intRnd) & numStr36

            Case Else
                result = numStr36
        End Select

        Return result
    End Function

    '将10进制转换为36进制
    Private Function Num36(ByVal num10 As Integer) As String
        ' Digits are collected from least to most significant by prepending, so the string starts
        ' empty and zero or negative input returns "".
        Dim tempNum36Str As String = ""
        Dim y As Integer

        Do While num10 > 0
            ' For example, 100 Mod 36 is 28, giving "S"; then 100 \ 36 is 2, giving "2"; so the
            ' result is "2S".
            y = num10 Mod 36
            If (y < 10) Then
                tempNum36Str = CStr(y) & tempNum36Str
            Else
                ' Adding 55 maps the remainders 10 to 35 onto the character codes of "A" to "Z",
                ' so the alphabet is 0-9 followed by upper-case A-Z.
                tempNum36Str = Chr(y + 55) & tempNum36Str
            End If
            num10 = num10 \ 36
        Loop

        Return tempNum36Str
    End Function

#End Region

End Class

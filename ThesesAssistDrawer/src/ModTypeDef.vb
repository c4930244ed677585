' Holds the settings model for thesis formatting, along with string encryption and native window
' helpers. Enumerations map dropdown indexes to alignments and paragraph kinds. Mutable classes of
' public fields hold each group of settings, and TemplateSetup gathers them into one template.
' Most classes pair an empty constructor with a copy constructor; derived styles chain to the
' ThesisParaStyle copy constructor, which copies the base fields before each level copies its own.
' RijndaelSimple turns a string into Base64 ciphertext and back using a key derived from a pass
' phrase. Win32 declares the user32 and gdi32 calls and constants used to paint layered windows.
Imports System.Runtime.InteropServices

''' <summary>
''' 模块-自定义类型，用于声明自定义类型所用
''' </summary>
Public Module ModTypeDef

    ''' <summary>
    ''' 段落对齐方式，顺序同对齐方式下拉框（左、中、右、两端、分散）
    ''' </summary>
    Public Enum TextAlignment
        ''' <summary>
        ''' Because the values run 0 to 4, a combo box index and a TextAlignment convert into each
        ''' other directly; reordering the members breaks that match.
        ''' </summary>
        ALIGN_LEFT = 0
        ALIGN_CENTER = 1
        ALIGN_RIGHT = 2
        ALIGN_JUSTIFY = 3
        ALIGN_DISTRIBUTE = 4
    End Enum

    ''' <summary>
    ''' 版式设置里可选的段落，顺序同样式下拉框；TOC1 至 TOC9 必须连续
    ''' </summary>
    Public Enum WhichPara
        ''' <summary>
        ''' The values are implicit: Heading1 to Heading9 are 0 to 8, TOC1 to TOC9 are 9 to 17, and
        ''' normal through equ_label are 18 to 26. Because the TOC members are contiguous, TOC level
        ''' n is TOC1 + (n - 1); for example, level 3 gives 9 + 2 = 11, which is TOC3.
        ''' </summary>
        Heading1
        Heading2
        Heading3
        Heading4
        Heading5
        Heading6
        Heading7
        Heading8
        Heading9
        TOC1
        TOC2
        TOC3
        TOC4
        TOC5
        TOC6
        TOC7
        TOC8
        TOC9
        normal
        header
        footer
        refs
        fig_label
        fig_explain
        tab_label
        tab_explain
        equ_label
    End Enum

    ''' <summary>
    ''' 段落页边距
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ThesisMargins
        Public marginTop As Decimal
        Public marginBottom As Decimal
        Public marginLeft As Decimal
        Public marginRight As Decimal

        Sub New()

        End Sub

        ''' <summary>
        ''' All four fields are value types, so the copy shares nothing with o and later edits to
        ''' either object stay separate; a Nothing argument throws on the first field read.
        ''' </summary>
        Sub New(ByVal o As ThesisMargins)
            Me.marginTop = o.marginTop
            Me.marginBottom = o.marginBottom
            Me.marginLeft = o.marginLeft
            Me.marginRight = o.marginRight
        End Sub
    End Class
    ''' <summary>
    ''' 页面设置
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ThesisPageLayout
        '双向打印
        Public mirrorPage As Boolean
        '顶部横线
        Public topHoriLine As Boolean
        '底部横线
        Public bottomHoriLine As Boolean
        '顶部横线宽度
        Public topHoriLineWidth As Integer
        '底部横线宽度
        Public bottomHoriLineWidth As Integer

        Sub New()

        End Sub

        ''' <summary>
        ''' This copy constructor follows the same pattern as ThesisMargins: every field is a value,
        ''' so the copy is fully independent of o.
        ''' </summary>
        Sub New(ByVal o As ThesisPageLayout)
            mirrorPage = o.mirrorPage

            topHoriLine = o.topHoriLine
            bottomHoriLine = o.bottomHoriLine

            topHoriLineWidth = o.topHoriLineWidth
            bottomHoriLineWidth = o.bottomHoriLineWidth
        End Sub
    End Class

    ''' <summary>
    ''' 页码
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ThesisPageNum
        '前置部分页码风格
        Public pageNumStyle4Fore As Integer
        '论文其他部分页码风格
        Public pageNumStyle4Remainder As Integer
        '页码位置
        Public pageNumLoc As Integer
        '目录不显示页码
        Public contentsWithoutPage As Boolean

        Sub New()

        End Sub

        Sub New(ByVal o As ThesisPageNum)
            pageNumStyle4Fore = o.pageNumStyle4Fore
            pageNumStyle4Remainder = o.pageNumStyle4Remainder

            pageNumLoc = o.pageNumLoc
            contentsWithoutPage = o.contentsWithoutPage
        End Sub
    End Class
    ''' <summary>
    ''' 论文模板组成部分
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ThesisTemplateComponents
        '封面
        Public coverAdded As Boolean
        '前言
        Public prefaceAdded As Boolean
        '摘要_中文
        Public abstractChsAdded As Boolean
        '摘要_英文
        Public abstractEngAdded As Boolean
        '目录
        Public contentsAdded As Boolean

        '章节
        Public chapSecAdded As Boolean
        '参考文献
        Public refsAdded As Boolean
        '附录部分
        Public appendixAdded As Boolean

        Sub New()

        End Sub

        ''' <summary>
        ''' Every flag is copied one by one; a flag added to the class must also be added here, or
        ''' copies silently get False.
        ''' </summary>
        Sub New(ByVal o As ThesisTemplateComponents)
            coverAdded = o.coverAdded
            prefaceAdded = o.prefaceAdded
            abstractChsAdded = o.abstractChsAdded
            abstractEngAdded = o.abstractEngAdded

            contentsAdded = o.contentsAdded

            chapSecAdded = o.chapSecAdded
            refsAdded = o.refsAdded
            appendixAdded = o.appendixAdded
        End Sub
    End Class

    ''' <summary>
    ''' 论文中的章节
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ThesisChapSec
        Public headingNumIncluded As Boolean '编号是否含标题
        Public chapterCount As Decimal '章节总数
        Public headingLvl As Integer '标题级别
        Public delBlackDot As Boolean '删除标题末尾的小黑点
        Public headingBold As Boolean '标题加粗
        Public chapAlignMiddle As Boolean '章的标题居中
        Public chapStartAtZero As Boolean '章节编号从0开始

        Sub New()

        End Sub

        ''' <summary>
        ''' The copy constructor copies all seven fields, including chapterCount, which is a Decimal
        ''' rather than an integer.
        ''' </summary>
        Sub New(ByVal o As ThesisChapSec)
            headingNumIncluded = o.headingNumIncluded
            chapterCount = o.chapterCount
            headingLvl = o.headingLvl
            delBlackDot = o.delBlackDot
            headingBold = o.headingBold
            chapAlignMiddle = o.chapAlignMiddle
            chapStartAtZero = o.chapStartAtZero
        End Sub
    End Class

    ''' <summary>
    ''' 论文中的段落格式
    ''' 是所有段落的组成部分，定义了段落格式中的最基本部分
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ThesisParaStyle

        ''' <summary>
        ''' These defaults give justified alignment (3 is ALIGN_JUSTIFY) and zero indents, because
        ''' Nothing assigned to a Decimal yields 0D, not a null. styleName, fontName and fontSize
        ''' are still Nothing after this constructor.
        ''' </summary>
        Sub New()
            Me.alignment = 3
            Me.leftIndentValue = Nothing
            Me.firstLineIndentValue = Nothing
            Me.leftIndentUnit = 4
            Me.firstLineIndentUnit = 4

        End Sub

        ''' <summary>
        ''' The derived style classes reach this constructor through MyBase.New. String fields are
        ''' shared rather than duplicated, but strings are immutable, so the effect is the same as a
        ''' copy.
        ''' </summary>
        Sub New(ByVal tps As ThesisParaStyle)
            With Me
                .styleName = tps.styleName
                .fontName = tps.fontName
                .fontSize = tps.fontSize
                .fontBold = tps.fontBold
                .fontItalic = tps.fontItalic
                .fontUnderline = tps.fontUnderline

                .alignment = tps.alignment
                .spaceBeforeValue = tps.spaceBeforeValue
                .spaceAfterValue = tps.spaceAfterValue
                .lineSpacingValue = tps.lineSpacingValue
                .leftIndentValue = tps.leftIndentValue
                .firstLineIndentValue = tps.firstLineIndentValue

                .spaceBeforeUnit = tps.spaceBeforeUnit
                .spaceAfterUnit = tps.spaceAfterUnit
                .lineSpacingUnit = tps.lineSpacingUnit
                .leftIndentUnit = tps.leftIndentUnit
                .firstLineIndentUnit = tps.firstLineIndentUnit
            End With
        End Sub

        Public styleName As String '段落样式名

        '字体
        Public fontName As String '字体名称
        ''' <summary>
        ''' fontSize is kept as text here but as a Single in ThesisParaStyle2, so moving a value
        ''' between the two classes needs parsing or formatting.
        ''' </summary>
        Public fontSize As String '字体尺寸
        Public fontBold As Boolean = False '加粗
        Public fontItalic As Boolean = False '倾斜
        Public fontUnderline As Boolean = False '下划线

        '段落的缩进和间距
        Public alignment As Integer = 3 '对齐方式

        Public spaceBeforeValue As Decimal '段前间距值
        Public spaceAfterValue As Decimal '段后间距值
        Public lineSpacingValue As Decimal '行距值
        Public leftIndentValue As Decimal '左缩进值，固定变化单位
        Public firstLineIndentValue As Decimal '首行缩进值，固定变化单位

        Public spaceBeforeUnit As Integer   '段前间距单位
        Public spaceAfterUnit As Integer   '段后间距单位
        Public lineSpacingUnit As Integer '行距单位
        Public leftIndentUnit As Integer   '左缩进单位
        Public firstLineIndentUnit As Integer '首行缩进单位
    End Class

    ''' <summary>
    ''' ThesisParaStyle2 has the same fields as ThesisParaStyle, but it neither inherits from it nor
    ''' declares a constructor. A new instance therefore starts with alignment 0 (ALIGN_LEFT) and
    ''' indent units 0, whereas ThesisParaStyle starts with 3 and 4.
    ''' </summary>
    Public Class ThesisParaStyle2

        Public styleName As String '段落样式名

        '字体
        Public fontName As String '字体名称
        Public fontSize As Single '字体尺寸
        Public fontBold As Boolean '加粗
        Public fontItalic As Boolean '倾斜
        Public fontUnderline As Boolean '下划线

        '段落的缩进和间距
        Public alignment As Integer  '对齐方式

        Public spaceBeforeValue As Decimal '段前间距值
        Public spaceAfterValue As Decimal '段后间距值
        Public lineSpacingValue As Decimal '行距值
        Public leftIndentValue As Decimal '左缩进值，固定变化单位
        Public firstLineIndentValue As Decimal '首行缩进值，固定变化单位

        Public spaceBeforeUnit As Integer   '段前间距单位
        Public spaceAfterUnit As Integer   '段后间距单位
        Public lineSpacingUnit As Integer '行距单位
        Public leftIndentUnit As Integer   '左缩进单位
        Public firstLineIndentUnit As Integer '首行缩进单位

    End Class

    ''' <summary>
    ''' 论文目录的段落样式
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ThesisTocStyle
        Inherits ThesisParaStyle

        ''' <summary>
        ''' The implicit call to the base New() gives each TOC style the base defaults: alignment 3
        ''' and indent units 4.
        ''' </summary>
        Sub New()
        End Sub

        Sub New(ByVal s As ThesisTocStyle)
            ' The cast makes overload resolution pick the ThesisParaStyle copy constructor, so
            ' every base field is copied; this class has no fields of its own to add.
            MyBase.New(CType(s, ThesisParaStyle))
        End Sub

    End Class

    Public Class ThesisNormalStyle
        Inherits ThesisParaStyle

        Sub New()

        End Sub

        Sub New(ByVal s As ThesisNormalStyle)
            MyBase.New(CType(s, ThesisParaStyle))
        End Sub
    End Class

    Public Class ThesisHeaderStyle
        Inherits ThesisParaStyle

        Public headerDistValue As Decimal '页眉距离

        Sub New()

        End Sub

        ''' <summary>
        ''' The base fields are copied first, then headerDistValue; without the last line the copy
        ''' would get a header distance of 0.
        ''' </summary>
        Sub New(ByVal s As ThesisHeaderStyle)
            MyBase.New(CType(s, ThesisParaStyle))
            Me.headerDistValue = s.headerDistValue
        End Sub

    End Class

    Public Class ThesisFooterStyle
        Inherits ThesisParaStyle

        Public footerDistValue As Decimal '页脚距离

        Sub New()

        End Sub

        ''' <summary>
        ''' This mirrors the header style: the base fields come from the base copy constructor, then
        ''' footerDistValue is copied here.
        ''' </summary>
        Sub New(ByVal s As ThesisFooterStyle)
            MyBase.New(CType(s, ThesisParaStyle))
            Me.footerDistValue = s.footerDistValue
        End Sub

    End Class

    ''' <summary>
    ''' 一个标题的一组样式建模
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ThesisHeadingStyle
        Inherits ThesisParaStyle

        ''' <summary>
        ''' dispOnlySelf and modiOnlySelf apply to this heading level only; the copy constructor
        ''' below carries all seven numbering fields along with the base paragraph fields.
        ''' </summary>
        Public dispOnlySelf As Boolean '是否只显示本级编号
        Public modiOnlySelf As Boolean '是否只修改本级编号
        Public numStyle As Integer '标题编号样式
        Public leftModi As String '左前缀
        Public rightModi As String '右后缀 
        Public mosLM As Boolean
        Public mosRM As Boolean

        Sub New()

        End Sub

        Sub New(ByVal s As ThesisHeadingStyle)
            MyBase.New(CType(s, ThesisParaStyle))
            Me.dispOnlySelf = s.dispOnlySelf
            Me.modiOnlySelf = s.modiOnlySelf
            Me.numStyle = s.numStyle
            Me.leftModi = s.leftModi
            Me.rightModi = s.rightModi
            Me.mosLM = s.mosLM
            Me.mosRM = s.mosRM
        End Sub
    End Class

    ''' <summary>
    ''' This structure holds the same three flags as ThesisHeadingStyle (modiOnlySelf, mosLM,
    ''' mosRM). Being a value type, assigning it copies the flags instead of sharing an object.
    ''' </summary>
    Public Structure ThesisHeadingMOS
        Public modiOnlySelf As Boolean '是否只修改本级编号
        Public mosLM As Boolean
        Public mosRM As Boolean
    End Structure

    ''' <summary>
    ''' 题注相关样式设置
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ThesisCaption
        '对各种题注部分的记忆
        Public capParsForFigCur As Integer
        ''' <summary>
        ''' Within the class, (1) is an upper bound, so each caption array below has two slots, 0
        ''' and 1. Both slots start as Nothing, and New() leaves them empty.
        ''' </summary>
        Public capParsForTabCur As Integer
        '总定义：图的题注种类小于等于2个
        Public capParsForFig(1) As CaptionParamsForFigAndTab
        '总定义：表的题注种类小于等于2个
        Public capParsForTab(1) As CaptionParamsForFigAndTab
        '总定义：公式的题注种类小于等于1个
        Public capParsForEqu As CaptionParamsForEqu

        '双语题注部分
        Public bilinForFig As BilinForFigAndTab
        Public bilinForTab As BilinForFigAndTab

        '自动插入题注
        Public autoCaption As Boolean

        '章节号合法性
        Public chapNumLegal As Boolean
        Public autoCapLvl As Boolean
        Public autoCapUpdate As Boolean

        Sub New()

        End Sub

        ''' <summary>
        ''' This is a deep copy: each nested caption and bilingual object is rebuilt through its own
        ''' copy constructor, so the result shares no mutable object with o. As a precondition, all
        ''' four array slots plus capParsForEqu, bilinForFig and bilinForTab must be non-null in o,
        ''' or the nested constructors throw.
        ''' </summary>
        Sub New(ByVal o As ThesisCaption)
            Me.capParsForFigCur = o.capParsForFigCur
            Me.capParsForTabCur = o.capParsForTabCur
            ' The field initializer has already allocated this instance's own two-slot arrays, so
            ' the slots are filled with new copies rather than pointing at o's arrays.
            Me.capParsForFig(0) = New CaptionParamsForFigAndTab(o.capParsForFig(0))
            Me.capParsForFig(1) = New CaptionParamsForFigAndTab(o.capParsForFig(1))
            Me.capParsForTab(0) = New CaptionParamsForFigAndTab(o.capParsForTab(0))
            Me.capParsForTab(1) = New CaptionParamsForFigAndTab(o.capParsForTab(1))
            Me.capParsForEqu = New CaptionParamsForEqu(o.capParsForEqu)
            Me.bilinForFig = New BilinForFigAndTab(o.bilinForFig)
            Me.bilinForTab = New BilinForFigAndTab(o.bilinForTab)
            Me.autoCaption = o.autoCaption
            Me.chapNumLegal = o.chapNumLegal
            Me.autoCapLvl = o.autoCapLvl
            Me.autoCapUpdate = o.autoCapUpdate
        End Sub
    End Class

    ''' <summary>
    ''' CaptionParams inherits ThesisParaStyle, so a caption carries its own font and paragraph
    ''' settings alongside its label, position and chapter-number options.
    ''' </summary>
    Public Class CaptionParams
        Inherits ThesisParaStyle
        Public lbl As String '题注标签
        Public pos As Integer '位置，上0/下1
        Public chapterLevel As Integer '章节编号插入标题级别
        Public sepSymbol As Integer '章节编号与序号之间分隔符
        Public notInclLbl As Boolean '编号不含标签
        Public lblTrailing As String '标签后缀

        Sub New()

        End Sub

        ''' <summary>
        ''' The base paragraph fields are copied first, then the six caption fields; the figure,
        ''' table and equation subclasses each add their own fields on top.
        ''' </summary>
        Sub New(ByVal p As CaptionParams)
            MyBase.New(CType(p, ThesisParaStyle))
            Me.lbl = p.lbl
            Me.pos = p.pos
            Me.chapterLevel = p.chapterLevel
            Me.sepSymbol = p.sepSymbol
            Me.notInclLbl = p.notInclLbl
            Me.lblTrailing = p.lblTrailing
        End Sub

    End Class

    ''' <summary>
    ''' 图和表的题注
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CaptionParamsForFigAndTab
        Inherits CaptionParams

        Public numTrailing As String '序号后缀

        Sub New()

        End Sub

        ''' <summary>
        ''' The copy runs down three levels, ThesisParaStyle, then CaptionParams, then this class,
        ''' so a copied caption keeps both its formatting and numTrailing.
        ''' </summary>
        Sub New(ByVal p As CaptionParamsForFigAndTab)
            MyBase.New(CType(p, CaptionParams))
            Me.numTrailing = p.numTrailing
        End Sub

    End Class

    ''' <summary>
    ''' 公式的题注
    ''' </summary>
    ''' <remarks></remarks> 
    Public Class CaptionParamsForEqu
        Inherits CaptionParams

        Public leftModifier As String '左修饰符
        Public rightModifier As String '右修饰符

        Sub New()

        End Sub

        ''' <summary>
        ''' Like the figure and table caption, this copies the shared caption fields through the
        ''' base class, then the two modifier strings.
        ''' </summary>
        Sub New(ByVal p As CaptionParamsForEqu)
            MyBase.New(CType(p, CaptionParams))
            Me.leftModifier = p.leftModifier
            Me.rightModifier = p.rightModifier
        End Sub

    End Class

    ''' <summary>
    ''' 包括英文部分的题注设置
    ''' </summary>
    ''' <remarks></remarks>
    Public Class BilinForFigAndTab
        Public isBilin As Boolean 'bool
        Public idxLbl1 As Integer '英文标签插入点
        Public delSpace As Boolean 'bool,英文题注是否删除空格

        Sub New()

        End Sub

        ''' <summary>
        ''' All three fields are values, so the copy is independent; ThesisCaption relies on this
        ''' constructor for bilinForFig and bilinForTab.
        ''' </summary>
        Sub New(ByVal o As BilinForFigAndTab)
            Me.isBilin = o.isBilin
            Me.idxLbl1 = o.idxLbl1
            Me.delSpace = o.delSpace
        End Sub
    End Class

    ''' <summary>
    ''' 图片尺寸，单位为厘米，统一为缩小后像素作为标准
    ''' </summary>
    ''' <remarks></remarks>
    Public Class PictureSize
        Public height As Decimal
        Public width As Decimal

        Sub New()

        End Sub

        ''' <summary>
        ''' Height and width are Decimals copied by value, so resizing the copy leaves the source
        ''' unchanged.
        ''' </summary>
        Sub New(ByVal o As PictureSize)
            Me.height = o.height
            Me.width = o.width
        End Sub
    End Class

    Public Class ParaDelSpaces
        Public halfWidthSpace As Boolean
        Public fullWidthSpace As Boolean
        Public nonBreakSpace As Boolean

        Sub New()

        End Sub

        ''' <summary>
        ''' Each flag is copied independently, so the copy is fully separate from o.
        ''' </summary>
        Sub New(ByVal o As ParaDelSpaces)
            Me.halfWidthSpace = o.halfWidthSpace
            Me.fullWidthSpace = o.fullWidthSpace
            Me.nonBreakSpace = o.nonBreakSpace
        End Sub
    End Class

    Public Class ParaClear
        Public space As Integer
        Public emptyPara As Integer
        Public punc As Integer
        Public alphaNumeric As Integer
        Public paraSign4Replace As String

        Sub New()

        End Sub

        ''' <summary>
        ''' paraSign4Replace is a string and is shared with o; the four integers are copied.
        ''' </summary>
        Sub New(ByVal o As ParaClear)
            Me.space = o.space
            Me.emptyPara = o.emptyPara
            Me.punc = o.punc
            Me.alphaNumeric = o.alphaNumeric
            Me.paraSign4Replace = o.paraSign4Replace
        End Sub
    End Class

    Public Class CircleNum
        Public num As Decimal
        Public superScript As Boolean
        Public autoIncre As Boolean
        Public noNum As Boolean
        Public seqField As Boolean
        Public seqName As String

        Sub New()

        End Sub

        ''' <summary>
        ''' This copies the counter, the display flags and seqName, so the copy starts from the same
        ''' number as o.
        ''' </summary>
        Sub New(ByVal o As CircleNum)
            Me.num = o.num
            Me.superScript = o.superScript
            Me.autoIncre = o.autoIncre
            Me.noNum = o.noNum
            Me.seqField = o.seqField
            Me.seqName = o.seqName
        End Sub
    End Class

    ''' <summary>
    ''' The class has no constructors, so a new instance has every shortcut string set to Nothing,
    ''' and no copy constructor exists; copying it needs field-by-field assignment.
    ''' </summary>
    Public Class ShortCutKeysForBtns
        Public scQuickCap As String
        Public scFigCap As String
        Public scTabCap As String
        Public scEquCap As String
        Public scRecordRef As String
        Public scInsertRef As String
        Public scReturnLocB4Jump As String
        Public scEditRefs As String
        Public scInsertFootNote As String
        Public scNoteJump As String
        Public scRecordLoc As String
        Public scRecInsRng As String
        Public scRepeatCmd As String
    End Class

    Public Class ThesisFootNotes
        Public fnIndent As Boolean
        Public fnSepIndent As Boolean
        Public numberStyle As String
        Public numberRule As Integer
        Public fnSBV As Decimal
        Public fnSBU As Integer
        Public fontName As String
        Public fontSizeNormal As String
        Public fontSizeFootnote As String
        Public superScriptNormal As Boolean
        Public superScriptFootnote As Boolean
        Public circleColor As Integer
        Public numberColor As Integer
        Public numberDisplay As Decimal
        Public moveRight As Decimal
        Public moveDown As Decimal
        Public shrink2Digits As Decimal
        Public shrink3Digits As Decimal
        Public shrinkCircle As Decimal
        Public inverse As Boolean
        Public largeCircle As Boolean
        Public longCircle As Boolean
        Public doubleCircle As Boolean
        Public fillTens As Boolean
        Public fillHundreds As Boolean
        Public boldCircle As Boolean
        Public boldNormal As Boolean
        Public superScriptLoc As Integer

        Sub New()

        End Sub

        ''' <summary>
        ''' All 28 fields are copied one by one; a field added to ThesisFootNotes must also be added
        ''' here, or copies silently fall back to its default.
        ''' </summary>
        Sub New(ByVal o As ThesisFootNotes)
            Me.fnIndent = o.fnIndent
            Me.fnSepIndent = o.fnSepIndent
            Me.numberStyle = o.numberStyle
            Me.numberRule = o.numberRule
            Me.fnSBV = o.fnSBV
            Me.fnSBU = o.fnSBU
            Me.fontName = o.fontName
            Me.fontSizeNormal = o.fontSizeNormal
            Me.fontSizeFootnote = o.fontSizeFootnote
            Me.superScriptNormal = o.superScriptNormal
            Me.superScriptFootnote = o.superScriptFootnote
            Me.circleColor = o.circleColor
            Me.numberColor = o.numberColor
            Me.numberDisplay = o.numberDisplay
            Me.moveRight = o.moveRight
            Me.moveDown = o.moveDown
            Me.shrink2Digits = o.shrink2Digits
            Me.shrink3Digits = o.shrink3Digits
            Me.shrinkCircle = o.shrinkCircle
            Me.inverse = o.inverse
            Me.largeCircle = o.largeCircle
            Me.longCircle = o.longCircle
            Me.doubleCircle = o.doubleCircle
            Me.fillTens = o.fillTens
            Me.fillHundreds = o.fillHundreds
            Me.boldCircle = o.boldCircle
            Me.boldNormal = o.boldNormal
            Me.superScriptLoc = o.superScriptLoc
        End Sub
    End Class

    Public Class ThesisCrossRefs
        Public autoInsertRef As Boolean
        Public formatSettings As Integer
        Public figCapCRheadText As String
        Public figCapCRendText As String
        Public tabCapCRheadText As String
        Public tabCapCRendText As String
        Public equCapCRheadText As String
        Public equCapCRendText As String

        Sub New()

        End Sub

        ''' <summary>
        ''' Each caption kind has a head text and an end text, and all six strings are copied with
        ''' the two settings fields.
        ''' </summary>
        Sub New(ByVal o As ThesisCrossRefs)
            Me.autoInsertRef = o.autoInsertRef
            Me.formatSettings = o.formatSettings
            Me.figCapCRheadText = o.figCapCRheadText
            Me.figCapCRendText = o.figCapCRendText
            Me.tabCapCRheadText = o.tabCapCRheadText
            Me.tabCapCRendText = o.tabCapCRendText
            Me.equCapCRheadText = o.equCapCRheadText
            Me.equCapCRendText = o.equCapCRendText
        End Sub
    End Class

    Public Class ThesisRefs
        Public refStyleNormal As Boolean
        Public refListPara As Boolean
        Public autoMergeConsecRefs As Boolean
        Public autoPopRefTypeOptions As Boolean

        Sub New()

        End Sub

        ''' <summary>
        ''' All four flags are copied, so the copy is independent of o.
        ''' </summary>
        Sub New(ByVal o As ThesisRefs)
            Me.refStyleNormal = o.refStyleNormal
            Me.refListPara = o.refListPara
            Me.autoMergeConsecRefs = o.autoMergeConsecRefs
            Me.autoPopRefTypeOptions = o.autoPopRefTypeOptions
        End Sub
    End Class

    ''' <summary>
    ''' This is a structure, yet listSCkeys is a List reference, so copying a PlanetWheelSetup
    ''' copies the other fields but shares one list; a change to the list through either copy shows
    ''' in both.
    ''' </summary>
    Public Structure PlanetWheelSetup
        Public wheelTypeName As String
        Public planetSize As Integer
        Public planetOrient As Integer
        Public orbitSize As Integer
        Public planetColor As Integer
        Public orbitColor As Integer
        Public showLetter As Boolean
        Public showOrbit As Boolean
        Public listSCkeys As List(Of String())
    End Structure

    ''' <summary>
    ''' 论文三线表的建模
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ThreeLineTable
        ''' <summary>
        ''' The row, column and thin-row counts are Decimals, while the two line widths are
        ''' Integers.
        ''' </summary>
        Public rowCnt As Decimal '行数
        Public colCnt As Decimal '列数
        Public thinRowNum As Decimal '细线行数
        '细线宽度
        Public thinWidth As Integer
        '粗线宽度
        Public thickWidth As Integer

        Sub New()
        End Sub

        ''' <summary>
        ''' The copy takes all five values, so the copy is independent of o.
        ''' </summary>
        Sub New(ByVal o As ThreeLineTable)
            Me.rowCnt = o.rowCnt
            Me.colCnt = o.colCnt
            Me.thinRowNum = o.thinRowNum

            Me.thinWidth = o.thinWidth
            Me.thickWidth = o.thickWidth

        End Sub

    End Class

    ''' <summary>
    ''' TemplateSetup is a structure of references. Assigning it copies the references only, so
    ''' changing heading1Style through a copy changes the same object the original holds. A deep
    ''' copy has to call each member's copy constructor, and tocStyles must be allocated before use.
    ''' The nine heading fields line up with Heading1 to Heading9 of WhichPara.
    ''' </summary>
    Public Structure TemplateSetup
        Public caption As String
        Public heading1Style As ThesisHeadingStyle
        Public heading2Style As ThesisHeadingStyle
        Public heading3Style As ThesisHeadingStyle
        Public heading4Style As ThesisHeadingStyle
        Public heading5Style As ThesisHeadingStyle
        Public heading6Style As ThesisHeadingStyle
        Public heading7Style As ThesisHeadingStyle
        Public heading8Style As ThesisHeadingStyle
        Public heading9Style As ThesisHeadingStyle
        Public tocLvl As Integer
        Public tocStyles() As ThesisTocStyle
        Public normalStyle As ThesisNormalStyle
        Public headerStyle As ThesisHeaderStyle
        Public footerStyle As ThesisFooterStyle
        Public refsListStyle As ThesisParaStyle
        Public appendixHeadStyle As ThesisHeadingStyle
        Public thesisMargins As ThesisMargins
        Public pageLayout As ThesisPageLayout
        Public pageNum As ThesisPageNum
        Public templateComponents As ThesisTemplateComponents
        Public chapSec As ThesisChapSec
        Public thesisCaption As ThesisCaption
        Public thesisFootNotes As ThesisFootNotes
        Public thesisCrossRefs As ThesisCrossRefs
        Public thesisRefs As ThesisRefs
        Public threeLineTab As ThreeLineTable
    End Structure

    ''' <summary>
    ''' Encrypt and Decrypt are inverses only when passPhrase, saltValue, passwordIterations,
    ''' initVector and keySize are identical on both sides.
    ''' </summary>
    Public Class RijndaelSimple
        ''' <summary>
        ''' 加密函数
        ''' </summary>
        '加密函数
        Public Shared Function Encrypt(ByVal plainText As String,
            ByVal passPhrase As String, ByVal saltValue As String,
            ByVal passwordIterations As Integer, ByVal initVector As String,
            ByVal keySize As Integer) As String
            ' Under the default 128-bit block size, the IV must be 16 bytes, so initVector must be
            ' 16 ASCII characters; Encoding.ASCII turns any non-ASCII character into "?".
            Dim initVectorBytes As Byte()
            initVectorBytes = System.Text.Encoding.ASCII.GetBytes(initVector)

            Dim saltValueBytes As Byte()
            ' Rfc2898DeriveBytes rejects salts shorter than 8 bytes, so saltValue needs at least 8
            ' ASCII characters.
            saltValueBytes = System.Text.Encoding.ASCII.GetBytes(saltValue)

            Dim plainTextBytes As Byte()
            plainTextBytes = System.Text.Encoding.UTF8.GetBytes(plainText)

            Dim password As System.Security.Cryptography.Rfc2898DeriveBytes
            ' PBKDF2 stretches the pass phrase over passwordIterations rounds, and the same inputs
            ' always produce the same key bytes, which is what lets Decrypt rebuild the key.
            password = New System.Security.Cryptography.Rfc2898DeriveBytes(passPhrase, saltValueBytes, passwordIterations)

            Dim keyBytes As Byte()
            ' keySize is given in bits; for example, 256 / 8 gives 32 key bytes. Rijndael accepts
            ' only 128, 192 or 256 bits here.
            keyBytes = password.GetBytes(CInt(keySize / 8))

            Dim symmetricKey As System.Security.Cryptography.RijndaelManaged
            symmetricKey = New System.Security.Cryptography.RijndaelManaged()

            ' The padding stays at its default, PKCS7, so the ciphertext is rounded up to the next
            ' 16-byte multiple: 5 plaintext bytes give 16 bytes, and 16 plaintext bytes give 32.
            symmetricKey.Mode = System.Security.Cryptography.CipherMode.CBC

            Dim encryptor As System.Security.Cryptography.ICryptoTransform
            encryptor = symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)

            Dim memoryStream As System.IO.MemoryStream
            memoryStream = New System.IO.MemoryStream()

            Dim cryptoStream As System.Security.Cryptography.CryptoStream
            cryptoStream = New System.Security.Cryptography.CryptoStream(memoryStream, encryptor, System.Security.Cryptography.CryptoStreamMode.Write)

            cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)

            ' FlushFinalBlock pads and encrypts the last partial block; without it, the memory
            ' stream would lack the final block and decryption would fail.
            cryptoStream.FlushFinalBlock()
            ' 获取加密以后的值
            Dim cipherTextBytes As Byte()
            cipherTextBytes = memoryStream.ToArray()
            ' 释放资源
            memoryStream.Close()
            cryptoStream.Close()
            ' 转化为64位编码
            Dim cipherText As String
            ' Base64 expands every 3 bytes to 4 characters, so 16 ciphertext bytes become 24
            ' characters.
            cipherText = Convert.ToBase64String(cipherTextBytes)

            Return cipherText

        End Function
        ''' <summary>
        ''' 解密函数
        ''' </summary>
        '解密函数
        Public Shared Function Decrypt(ByVal cipherText As String,
            ByVal passPhrase As String, ByVal saltValue As String,
            ByVal passwordIterations As Integer, ByVal initVector As String,
            ByVal keySize As Integer) As String
            Dim initVectorBytes As Byte()
            initVectorBytes = System.Text.Encoding.ASCII.GetBytes(initVector)

            Dim saltValueBytes As Byte()
            saltValueBytes = System.Text.Encoding.ASCII.GetBytes(saltValue)

            ' 解码
            Dim cipherTextBytes As Byte()
            ' A string that is not valid Base64 throws FormatException here, before any key work
            ' is done.
            cipherTextBytes = Convert.FromBase64String(cipherText)

            Dim password As System.Security.Cryptography.Rfc2898DeriveBytes
            ' If any parameter differs from the one used in Encrypt, the derived key is wrong, and
            ' reading the final block usually fails its padding check with CryptographicException.
            password = New System.Security.Cryptography.Rfc2898DeriveBytes(passPhrase, saltValueBytes, passwordIterations)

            Dim keyBytes As Byte()
            keyBytes = password.GetBytes(CInt(keySize / 8))

            Dim symmetricKey As System.Security.Cryptography.RijndaelManaged
            symmetricKey = New System.Security.Cryptography.RijndaelManaged()

            symmetricKey.Mode = System.Security.Cryptography.CipherMode.CBC

            Dim decryptor As System.Security.Cryptography.ICryptoTransform
            decryptor = symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)

            Dim memoryStream As System.IO.MemoryStream
            memoryStream = New System.IO.MemoryStream(cipherTextBytes)

            Dim cryptoStream As System.Security.Cryptography.CryptoStream
            cryptoStream = New System.Security.Cryptography.CryptoStream(memoryStream, decryptor, System.Security.Cryptography.CryptoStreamMode.Read)
            ' 预留数据空间
            Dim plainTextBytes As Byte()
            ' In VB, ReDim takes an upper bound, so the buffer holds Length + 1 bytes; removing
            ' the padding always leaves fewer bytes than the ciphertext had, so this is large
            ' enough.
            ReDim plainTextBytes(cipherTextBytes.Length)

            Dim decryptedByteCount As Integer
            decryptedByteCount = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length)
            memoryStream.Close()
            cryptoStream.Close()

            Dim plainText As String
            ' Only decryptedByteCount bytes are decoded, so the unused zero bytes at the end of
            ' the buffer never reach the string.
            plainText = System.Text.Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount)

            Return plainText

        End Function
    End Class

    ''' <summary>
    ''' As with PlanetWheelSetup, both lists are references: they are Nothing until assigned, and
    ''' copies of the structure share the same lists.
    ''' </summary>
    Public Structure ParsedSCkey
        Public modifiers As List(Of UInt16)
        Public keys As List(Of UInt16)
    End Structure

    Public Class Win32
        ''' <summary>
        ''' These are dwFlags values for UpdateLayeredWindow: ULW_ALPHA blends with the
        ''' BLENDFUNCTION, ULW_COLORKEY makes crKey transparent, and ULW_OPAQUE draws without
        ''' blending.
        ''' </summary>
        Public Const ULW_COLORKEY As Integer = &H1
        Public Const ULW_ALPHA As Integer = &H2
        Public Const ULW_OPAQUE As Integer = &H4

        ''' <summary>
        ''' GetWindowLong and SetWindowLong are used as a pair to read, modify and write style bits;
        ''' for example, OR-ing WS_EX_LAYERED into an extended style of &amp;H100 gives &amp;H80100,
        ''' which makes the window layered so UpdateLayeredWindow can paint it.
        ''' </summary>
        <DllImport("user32.dll", SetLastError:=False)>
        Public Shared Function _
        GetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer) As Integer
        End Function
        ''' <summary>
        ''' Translates a window's extended options
        ''' Original code posted on http://www.pinvoke.net/default.aspx/user32/SetWindowLong.html
        ''' </summary>
        ''' <param name="hWnd"></param>
        ''' <param name="nIndex"></param>
        ''' <param name="dwNewLong"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <DllImport("user32.dll")>
        Public Shared Function _
        SetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Int32, ByVal dwNewLong As Int32) As Int32
        End Function

        ''' <summary>
        ''' WS_EX_TRANSPARENT lets mouse input fall through to the windows below; WM_NCHITTEST is
        ''' the message id for hit-testing.
        ''' </summary>
        Public Const WS_EX_LAYERED As Integer = &H80000
        Public Const WS_EX_TRANSPARENT As Integer = &H20
        ''' <summary>
        ''' AC_SRC_OVER goes in BLENDFUNCTION.BlendOp. AC_SRC_ALPHA goes in AlphaFormat and tells
        ''' the system to use the bitmap's per-pixel alpha, which must be premultiplied into the
        ''' color channels.
        ''' </summary>
        Public Const AC_SRC_OVER As Byte = &H0
        Public Const AC_SRC_ALPHA As Byte = &H1
        Public Const WM_NCHITTEST As Integer = &H84

        ''' <summary>
        ''' Point and Size match the native POINT and SIZE layouts; UpdateLayeredWindow takes them
        ''' ByRef, so it receives pointers to them.
        ''' </summary>
        Public Structure Point
            Public Sub New(ByVal x As Integer, ByVal y As Integer)
                Me.x = x
                Me.y = y
            End Sub
            Public x As Integer
            Public y As Integer
        End Structure

        Public Structure Size
            Public Sub New(ByVal cx As Integer, ByVal cy As Integer)
                Me.cx = cx
                Me.cy = cy
            End Sub
            Public cx As Integer
            Public cy As Integer
        End Structure

        ''' <summary>
        ''' With Pack 1 the structure is exactly 4 bytes, in Blue, Green, Red, Alpha order, which
        ''' matches a 32-bit pixel as it sits in memory on little-endian Windows.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential, Pack:=1)>
        Public Structure ARGB
            Public Blue As Byte
            Public Green As Byte
            Public Red As Byte
            Public Alpha As Byte
        End Structure

        ''' <summary>
        ''' SourceConstantAlpha scales the whole window, from 255 (opaque) to 0 (invisible), and
        ''' multiplies any per-pixel alpha. With AlphaFormat set to AC_SRC_ALPHA, a pixel of alpha
        ''' 128 under a constant of 128 ends up at about 64.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential, Pack:=1)>
        Public Structure _
        BLENDFUNCTION
            Public BlendOp As Byte
            Public BlendFlags As Byte
            Public SourceConstantAlpha As Byte
            Public AlphaFormat As Byte
        End Structure
        ''' <summary>
        ''' Updates a layered window
        ''' Original code posted on http://www.pinvoke.net/default.aspx/user32/UpdateLayeredWindow.html
        ''' </summary>
        ''' <param name="hwnd"></param>
        ''' <param name="hdcDst"></param>
        ''' <param name="pptDst"></param>
        ''' <param name="psize"></param>
        ''' <param name="hdcSrc"></param>
        ''' <param name="pprSrc"></param>
        ''' <param name="crKey"></param>
        ''' <param name="pblend"></param>
        ''' <param name="dwFlags"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <DllImport("user32.dll", ExactSpelling:=True, SetLastError:=True)> _
        Public Shared Function _
        UpdateLayeredWindow(ByVal hwnd As IntPtr, ByVal hdcDst As IntPtr, ByRef pptDst As Point, ByRef psize As Size, ByVal hdcSrc As IntPtr, ByRef pprSrc As Point, ByVal crKey As Integer, ByRef pblend As BLENDFUNCTION, ByVal dwFlags As Integer) As Boolean
        End Function

        ''' <summary>
        ''' A layered window is painted in this order: GetDC for the screen, CreateCompatibleDC,
        ''' SelectObject with the bitmap, then UpdateLayeredWindow. Cleanup runs in reverse: restore
        ''' the old object, DeleteObject the bitmap, DeleteDC the memory DC, and ReleaseDC the
        ''' screen DC.
        ''' </summary>
        <DllImport("gdi32.dll", ExactSpelling:=True, SetLastError:=True)> _
        Public Shared Function _
        CreateCompatibleDC(ByVal hDC As IntPtr) As IntPtr
        End Function
        ''' <summary>
        ''' Get device context from handle
        ''' Original code posted on http://www.pinvoke.net/default.aspx/user32/GetDC.html
        ''' </summary>
        ''' <param name="hWnd"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <DllImport("user32.dll", ExactSpelling:=True, SetLastError:=True)> _
        Public Shared Function _
        GetDC(ByVal hWnd As IntPtr) As IntPtr
        End Function

        ''' <summary>
        ''' ReleaseDC pairs with GetDC, and DeleteDC pairs with CreateCompatibleDC; mixing the pairs
        ''' or skipping one leaks a device context.
        ''' </summary>
        <DllImport("user32.dll", ExactSpelling:=True)> _
        Public Shared Function _
        ReleaseDC(ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer
        End Function
        ''' <summary>
        ''' Delete device context
        ''' Original code posted on http://www.pinvoke.net/default.aspx/gdi32.DeleteDC.html
        ''' </summary>
        ''' <param name="hDC"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <DllImport("gdi32.dll", ExactSpelling:=True, SetLastError:=True)>
        Public Shared Function DeleteDC(ByVal hDC As IntPtr) As Boolean
        End Function

        ''' <summary>
        ''' SelectObject returns the previously selected handle; that handle must be selected back
        ''' in before the bitmap is deleted, because an object still selected into a DC is not
        ''' freed.
        ''' </summary>
        <DllImport("gdi32.dll", ExactSpelling:=True)> _
        Public Shared Function _
        SelectObject(ByVal hDC As IntPtr, ByVal hObject As IntPtr) As IntPtr
        End Function
        ''' <summary>
        ''' Delete GDI object
        ''' Original code posted on http://www.pinvoke.net/default.aspx/gdi32.DeleteObject.html
        ''' </summary>
        ''' <param name="hObject"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <DllImport("gdi32.dll", ExactSpelling:=True, SetLastError:=True)>
        Public Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
        End Function
    End Class

End Module

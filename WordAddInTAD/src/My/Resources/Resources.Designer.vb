'Strongly typed access to Resources.resx (global My.Resources, since RootNamespace is empty).
Option Strict On
Option Explicit On

Namespace My.Resources
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property AppIcon() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("AppIcon", resourceCulture), System.Drawing.Icon)
            End Get
        End Property
        Friend ReadOnly Property BM_Add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BM_Add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property BM_Management() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BM_Management", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property BM_ShowList() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BM_ShowList", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ContentsInsertTOC() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ContentsInsertTOC", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ContentsLockRange() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ContentsLockRange", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ContentsShowRange() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ContentsShowRange", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ContentsUnlockRange() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ContentsUnlockRange", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ContinueToNumber() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ContinueToNumber", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property CopyChapSecDownward() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CopyChapSecDownward", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property CopyChapSecUpward() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CopyChapSecUpward", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Create() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Create", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property EditRefs_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditRefs_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property EditRefsCancel_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditRefsCancel_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property EditRefsEndNote_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditRefsEndNote_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property EditRefsNoNew_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditRefsNoNew_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property EquCap() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EquCap", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Exit_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Exit_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fields_Action() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fields_Action", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fields_Convert2Text() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fields_Convert2Text", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fields_Insert() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fields_Insert", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fields_Lock() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fields_Lock", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fields_ShowCode() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fields_ShowCode", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fields_Unlock() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fields_Unlock", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fields_Update() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fields_Update", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fig_AdjustHeight() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fig_AdjustHeight", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fig_AdjustSize() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fig_AdjustSize", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fig_AdjustWidth() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fig_AdjustWidth", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fig_ImportSize() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fig_ImportSize", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fig_PasteAndAdjust() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fig_PasteAndAdjust", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fig_SameHeight() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fig_SameHeight", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fig_SameScale() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fig_SameScale", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fig_SameSize() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fig_SameSize", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fig_SameWidth() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fig_SameWidth", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fig_SelectAllFig() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fig_SelectAllFig", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fig_ShowFigBorder() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fig_ShowFigBorder", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fig_UnlockAspect() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fig_UnlockAspect", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FigCap() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FigCap", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Footer_PageNum() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Footer_PageNum", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Footer_PageTotal() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Footer_PageTotal", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Format() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Format", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Format_CapUpdate() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Format_CapUpdate", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Format_Regulate() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Format_Regulate", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Format_TocUpdate() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Format_TocUpdate", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Format_Update() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Format_Update", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Format_UpdReg() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Format_UpdReg", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Header_AppendixHead1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Header_AppendixHead1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Header_AppendixHeadSwitch() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Header_AppendixHeadSwitch", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Header_Heading1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Header_Heading1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Header_HeadingSwitch() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Header_HeadingSwitch", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property HeadingNumLvl1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeadingNumLvl1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property HeadingNumLvl2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeadingNumLvl2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property HeadingNumLvl3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeadingNumLvl3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property HeadingNumLvl4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeadingNumLvl4", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property HeadingNumLvl5() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeadingNumLvl5", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property HeadingNumLvl6() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeadingNumLvl6", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property HeadingNumLvl7() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeadingNumLvl7", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property HeadingNumLvl8() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeadingNumLvl8", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property HeadingNumLvl9() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeadingNumLvl9", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property HeadingNumLvlN() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeadingNumLvlN", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property HeadingNumStyleArabic() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeadingNumStyleArabic", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property HeadingNumStyleChinese() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeadingNumStyleChinese", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property InsertFootNote_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("InsertFootNote_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property NavSelectOff() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NavSelectOff", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Notes_NoteJump() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Notes_NoteJump", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property PageLandscape() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PageLandscape", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property PageOrientation() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PageOrientation", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property PagePortrait() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PagePortrait", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_BottomLine() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_BottomLine", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_CircledNum() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_CircledNum", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_ClearNum() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_ClearNum", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_ClearPara() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_ClearPara", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_Convert2Normal() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_Convert2Normal", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_CopyPara() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_CopyPara", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_CopyParaAndSign() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_CopyParaAndSign", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_DelConsecEmptyParas() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_DelConsecEmptyParas", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_DelConsecSpaces() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_DelConsecSpaces", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_DelEmptyParas() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_DelEmptyParas", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_DelSpaces() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_DelSpaces", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_Indent() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_Indent", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_InsertParaSign4Replace() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_InsertParaSign4Replace", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_PasteAndClear() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_PasteAndClear", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_SelectNum() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_SelectNum", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_SelectNumPara() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_SelectNumPara", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_SelectPara() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_SelectPara", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_SelectParaAndSign() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_SelectParaAndSign", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_SelectParaSimilarStyle() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_SelectParaSimilarStyle", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_TopBotLines() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_TopBotLines", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_TopLine() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_TopLine", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property QuickCap_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("QuickCap_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property RecordLoc() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RecordLoc", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_Consec() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_Consec", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_ConsecBookmark() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_ConsecBookmark", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_ConsecMerge() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_ConsecMerge", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_ConsecUpdate() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_ConsecUpdate", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_DelRefs() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_DelRefs", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_MediaTypeLbl() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_MediaTypeLbl", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_RefFormatComplex() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_RefFormatComplex", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_RefFormatSimple() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_RefFormatSimple", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_RefTypeLbl() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_RefTypeLbl", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_ReturnRefCRLoc() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_ReturnRefCRLoc", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_SameRefAddSuffix() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_SameRefAddSuffix", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_SameRefDelSuffix() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_SameRefDelSuffix", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_SameRefMerge() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_SameRefMerge", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_SelectAll() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_SelectAll", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_SortRefs() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_SortRefs", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property RestartAtOne() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RestartAtOne", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ReturnLoc() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ReturnLoc", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ReturnRef() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ReturnRef", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property SelectChapSec() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectChapSec", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Selected() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Selected", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Selected_ChatAI() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Selected_ChatAI", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Selected_XiaoWeiAI() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Selected_XiaoWeiAI", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Style() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Style", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Style_Add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Style_Add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Style_Clear() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Style_Clear", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Style_Delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Style_Delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Tab_Convert2ThreeLine() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tab_Convert2ThreeLine", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Tab_PasteData() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tab_PasteData", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Tab_SelectAllTabs() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tab_SelectAllTabs", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Tab_TabCapConti() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tab_TabCapConti", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Tab_ThreeLineTable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tab_ThreeLineTable", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TabCap() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TabCap", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TAD() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TAD", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TAD_copper() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TAD_copper", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TAD_gold() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TAD_gold", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TAD_paint() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TAD_paint", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TAD_silver() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TAD_silver", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TAD_wood() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TAD_wood", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property tujiastudio() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("tujiastudio", resourceCulture), System.Drawing.Icon)
            End Get
        End Property
        Friend ReadOnly Property tujiastudio_shwx() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tujiastudio_shwx", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property WildcardSearch() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WildcardSearch", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_ccgc() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_ccgc", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_cha_chong() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_cha_chong", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_CheckBox_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_CheckBox_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_gai_chong() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_gai_chong", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_InsRef_word16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_InsRef_word16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_main_func() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_main_func", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_multi_fig_layout() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_multi_fig_layout", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_multi_fig_layout_separate_cap() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_multi_fig_layout_separate_cap", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_multi_fig_layout_share_cap() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_multi_fig_layout_share_cap", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_open_folder() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_open_folder", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_RecInsRef_word32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_RecInsRef_word32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_RecRef_word16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_RecRef_word16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_save", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_SelInsRng_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_SelInsRng_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_set_up() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_set_up", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_switch_cells() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_switch_cells", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_switch_columns() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_switch_columns", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_switch_rows() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_switch_rows", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property z_templates() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_templates", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property NavSelect() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NavSelect", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fig_LockAspect() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fig_LockAspect", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fig_ShowFig() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fig_ShowFig", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fields_ShowResult() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fields_ShowResult", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_TopLineDel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_TopLineDel", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Para_BottomLineDel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Para_BottomLineDel", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refs_ConsecUnMerge() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refs_ConsecUnMerge", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property EditRefsNoNewCancel_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditRefsNoNewCancel_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

// Strongly typed access to Resource1.resx.
namespace WordAddIn_TAD {
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Resource1 {
        private static global::System.Resources.ResourceManager resourceMan;
        private static global::System.Globalization.CultureInfo resourceCulture;

        internal Resource1() { }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    resourceMan = new global::System.Resources.ResourceManager("WordAddIn_TAD.Resource1", typeof(Resource1).Assembly);
                }
                return resourceMan;
            }
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get { return resourceCulture; }
            set { resourceCulture = value; }
        }

        internal static string RibbonTAD => ResourceManager.GetString("RibbonTAD", resourceCulture);

        internal static System.Drawing.Bitmap BM_Add => (System.Drawing.Bitmap)ResourceManager.GetObject("BM_Add", resourceCulture);
        internal static System.Drawing.Bitmap BM_Management => (System.Drawing.Bitmap)ResourceManager.GetObject("BM_Management", resourceCulture);
        internal static System.Drawing.Bitmap BM_ShowList => (System.Drawing.Bitmap)ResourceManager.GetObject("BM_ShowList", resourceCulture);
        internal static System.Drawing.Bitmap ContentsInsertTOC => (System.Drawing.Bitmap)ResourceManager.GetObject("ContentsInsertTOC", resourceCulture);
        internal static System.Drawing.Bitmap ContentsLockRange => (System.Drawing.Bitmap)ResourceManager.GetObject("ContentsLockRange", resourceCulture);
        internal static System.Drawing.Bitmap ContentsShowRange => (System.Drawing.Bitmap)ResourceManager.GetObject("ContentsShowRange", resourceCulture);
        internal static System.Drawing.Bitmap ContentsUnlockRange => (System.Drawing.Bitmap)ResourceManager.GetObject("ContentsUnlockRange", resourceCulture);
        internal static System.Drawing.Bitmap ContinueToNumber => (System.Drawing.Bitmap)ResourceManager.GetObject("ContinueToNumber", resourceCulture);
        internal static System.Drawing.Bitmap CopyChapSecDownward => (System.Drawing.Bitmap)ResourceManager.GetObject("CopyChapSecDownward", resourceCulture);
        internal static System.Drawing.Bitmap CopyChapSecUpward => (System.Drawing.Bitmap)ResourceManager.GetObject("CopyChapSecUpward", resourceCulture);
        internal static System.Drawing.Bitmap Create => (System.Drawing.Bitmap)ResourceManager.GetObject("Create", resourceCulture);
        internal static System.Drawing.Bitmap DelFootNote_16 => (System.Drawing.Bitmap)ResourceManager.GetObject("DelFootNote_16", resourceCulture);
        internal static System.Drawing.Bitmap EditRefs_16 => (System.Drawing.Bitmap)ResourceManager.GetObject("EditRefs_16", resourceCulture);
        internal static System.Drawing.Bitmap EditRefsCancel_16 => (System.Drawing.Bitmap)ResourceManager.GetObject("EditRefsCancel_16", resourceCulture);
        internal static System.Drawing.Bitmap EditRefsEndNote_16 => (System.Drawing.Bitmap)ResourceManager.GetObject("EditRefsEndNote_16", resourceCulture);
        internal static System.Drawing.Bitmap EditRefsNoNew_16 => (System.Drawing.Bitmap)ResourceManager.GetObject("EditRefsNoNew_16", resourceCulture);
        internal static System.Drawing.Bitmap EditRefsNoNewCancel_16 => (System.Drawing.Bitmap)ResourceManager.GetObject("EditRefsNoNewCancel_16", resourceCulture);
        internal static System.Drawing.Bitmap EquCap => (System.Drawing.Bitmap)ResourceManager.GetObject("EquCap", resourceCulture);
        internal static System.Drawing.Bitmap Exit_32 => (System.Drawing.Bitmap)ResourceManager.GetObject("Exit_32", resourceCulture);
        internal static System.Drawing.Bitmap Fields_Action => (System.Drawing.Bitmap)ResourceManager.GetObject("Fields_Action", resourceCulture);
        internal static System.Drawing.Bitmap Fields_Convert2Text => (System.Drawing.Bitmap)ResourceManager.GetObject("Fields_Convert2Text", resourceCulture);
        internal static System.Drawing.Bitmap Fields_Insert => (System.Drawing.Bitmap)ResourceManager.GetObject("Fields_Insert", resourceCulture);
        internal static System.Drawing.Bitmap Fields_Lock => (System.Drawing.Bitmap)ResourceManager.GetObject("Fields_Lock", resourceCulture);
        internal static System.Drawing.Bitmap Fields_ShowCode => (System.Drawing.Bitmap)ResourceManager.GetObject("Fields_ShowCode", resourceCulture);
        internal static System.Drawing.Bitmap Fields_ShowResult => (System.Drawing.Bitmap)ResourceManager.GetObject("Fields_ShowResult", resourceCulture);
        internal static System.Drawing.Bitmap Fields_Unlock => (System.Drawing.Bitmap)ResourceManager.GetObject("Fields_Unlock", resourceCulture);
        internal static System.Drawing.Bitmap Fields_Update => (System.Drawing.Bitmap)ResourceManager.GetObject("Fields_Update", resourceCulture);
        internal static System.Drawing.Bitmap Fig_AdjustHeight => (System.Drawing.Bitmap)ResourceManager.GetObject("Fig_AdjustHeight", resourceCulture);
        internal static System.Drawing.Bitmap Fig_AdjustSize => (System.Drawing.Bitmap)ResourceManager.GetObject("Fig_AdjustSize", resourceCulture);
        internal static System.Drawing.Bitmap Fig_AdjustWidth => (System.Drawing.Bitmap)ResourceManager.GetObject("Fig_AdjustWidth", resourceCulture);
        internal static System.Drawing.Bitmap Fig_ImportSize => (System.Drawing.Bitmap)ResourceManager.GetObject("Fig_ImportSize", resourceCulture);
        internal static System.Drawing.Bitmap Fig_LockAspect => (System.Drawing.Bitmap)ResourceManager.GetObject("Fig_LockAspect", resourceCulture);
        internal static System.Drawing.Bitmap Fig_PasteAndAdjust => (System.Drawing.Bitmap)ResourceManager.GetObject("Fig_PasteAndAdjust", resourceCulture);
        internal static System.Drawing.Bitmap Fig_SameHeight => (System.Drawing.Bitmap)ResourceManager.GetObject("Fig_SameHeight", resourceCulture);
        internal static System.Drawing.Bitmap Fig_SameScale => (System.Drawing.Bitmap)ResourceManager.GetObject("Fig_SameScale", resourceCulture);
        internal static System.Drawing.Bitmap Fig_SameSize => (System.Drawing.Bitmap)ResourceManager.GetObject("Fig_SameSize", resourceCulture);
        internal static System.Drawing.Bitmap Fig_SameWidth => (System.Drawing.Bitmap)ResourceManager.GetObject("Fig_SameWidth", resourceCulture);
        internal static System.Drawing.Bitmap Fig_SelectAllFig => (System.Drawing.Bitmap)ResourceManager.GetObject("Fig_SelectAllFig", resourceCulture);
        internal static System.Drawing.Bitmap Fig_ShowFig => (System.Drawing.Bitmap)ResourceManager.GetObject("Fig_ShowFig", resourceCulture);
        internal static System.Drawing.Bitmap Fig_ShowFigBorder => (System.Drawing.Bitmap)ResourceManager.GetObject("Fig_ShowFigBorder", resourceCulture);
        internal static System.Drawing.Bitmap Fig_UnlockAspect => (System.Drawing.Bitmap)ResourceManager.GetObject("Fig_UnlockAspect", resourceCulture);
        internal static System.Drawing.Bitmap FigCap => (System.Drawing.Bitmap)ResourceManager.GetObject("FigCap", resourceCulture);
        internal static System.Drawing.Bitmap Footer_PageNum => (System.Drawing.Bitmap)ResourceManager.GetObject("Footer_PageNum", resourceCulture);
        internal static System.Drawing.Bitmap Footer_PageTotal => (System.Drawing.Bitmap)ResourceManager.GetObject("Footer_PageTotal", resourceCulture);
        internal static System.Drawing.Bitmap Format => (System.Drawing.Bitmap)ResourceManager.GetObject("Format", resourceCulture);
        internal static System.Drawing.Bitmap Format_CapUpdate => (System.Drawing.Bitmap)ResourceManager.GetObject("Format_CapUpdate", resourceCulture);
        internal static System.Drawing.Bitmap Format_Regulate => (System.Drawing.Bitmap)ResourceManager.GetObject("Format_Regulate", resourceCulture);
        internal static System.Drawing.Bitmap Format_TocUpdate => (System.Drawing.Bitmap)ResourceManager.GetObject("Format_TocUpdate", resourceCulture);
        internal static System.Drawing.Bitmap Format_Update => (System.Drawing.Bitmap)ResourceManager.GetObject("Format_Update", resourceCulture);
        internal static System.Drawing.Bitmap Format_UpdReg => (System.Drawing.Bitmap)ResourceManager.GetObject("Format_UpdReg", resourceCulture);
        internal static System.Drawing.Bitmap Header_AppendixHead1 => (System.Drawing.Bitmap)ResourceManager.GetObject("Header_AppendixHead1", resourceCulture);
        internal static System.Drawing.Bitmap Header_AppendixHeadSwitch => (System.Drawing.Bitmap)ResourceManager.GetObject("Header_AppendixHeadSwitch", resourceCulture);
        internal static System.Drawing.Bitmap Header_Heading1 => (System.Drawing.Bitmap)ResourceManager.GetObject("Header_Heading1", resourceCulture);
        internal static System.Drawing.Bitmap Header_HeadingSwitch => (System.Drawing.Bitmap)ResourceManager.GetObject("Header_HeadingSwitch", resourceCulture);
        internal static System.Drawing.Bitmap HeadingNumLvl1 => (System.Drawing.Bitmap)ResourceManager.GetObject("HeadingNumLvl1", resourceCulture);
        internal static System.Drawing.Bitmap HeadingNumLvl2 => (System.Drawing.Bitmap)ResourceManager.GetObject("HeadingNumLvl2", resourceCulture);
        internal static System.Drawing.Bitmap HeadingNumLvl3 => (System.Drawing.Bitmap)ResourceManager.GetObject("HeadingNumLvl3", resourceCulture);
        internal static System.Drawing.Bitmap HeadingNumLvl4 => (System.Drawing.Bitmap)ResourceManager.GetObject("HeadingNumLvl4", resourceCulture);
        internal static System.Drawing.Bitmap HeadingNumLvl5 => (System.Drawing.Bitmap)ResourceManager.GetObject("HeadingNumLvl5", resourceCulture);
        internal static System.Drawing.Bitmap HeadingNumLvl6 => (System.Drawing.Bitmap)ResourceManager.GetObject("HeadingNumLvl6", resourceCulture);
        internal static System.Drawing.Bitmap HeadingNumLvl7 => (System.Drawing.Bitmap)ResourceManager.GetObject("HeadingNumLvl7", resourceCulture);
        internal static System.Drawing.Bitmap HeadingNumLvl8 => (System.Drawing.Bitmap)ResourceManager.GetObject("HeadingNumLvl8", resourceCulture);
        internal static System.Drawing.Bitmap HeadingNumLvl9 => (System.Drawing.Bitmap)ResourceManager.GetObject("HeadingNumLvl9", resourceCulture);
        internal static System.Drawing.Bitmap HeadingNumLvlN => (System.Drawing.Bitmap)ResourceManager.GetObject("HeadingNumLvlN", resourceCulture);
        internal static System.Drawing.Bitmap HeadingNumStyleArabic => (System.Drawing.Bitmap)ResourceManager.GetObject("HeadingNumStyleArabic", resourceCulture);
        internal static System.Drawing.Bitmap HeadingNumStyleChinese => (System.Drawing.Bitmap)ResourceManager.GetObject("HeadingNumStyleChinese", resourceCulture);
        internal static System.Drawing.Bitmap InsertFootNote_16 => (System.Drawing.Bitmap)ResourceManager.GetObject("InsertFootNote_16", resourceCulture);
        internal static System.Drawing.Bitmap NavSelect => (System.Drawing.Bitmap)ResourceManager.GetObject("NavSelect", resourceCulture);
        internal static System.Drawing.Bitmap NavSelectOff => (System.Drawing.Bitmap)ResourceManager.GetObject("NavSelectOff", resourceCulture);
        internal static System.Drawing.Bitmap Notes_NoteJump => (System.Drawing.Bitmap)ResourceManager.GetObject("Notes_NoteJump", resourceCulture);
        internal static System.Drawing.Bitmap PageLandscape => (System.Drawing.Bitmap)ResourceManager.GetObject("PageLandscape", resourceCulture);
        internal static System.Drawing.Bitmap PageOrientation => (System.Drawing.Bitmap)ResourceManager.GetObject("PageOrientation", resourceCulture);
        internal static System.Drawing.Bitmap PagePortrait => (System.Drawing.Bitmap)ResourceManager.GetObject("PagePortrait", resourceCulture);
        internal static System.Drawing.Bitmap Para_BottomLine => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_BottomLine", resourceCulture);
        internal static System.Drawing.Bitmap Para_BottomLineDel => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_BottomLineDel", resourceCulture);
        internal static System.Drawing.Bitmap Para_CircledNum => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_CircledNum", resourceCulture);
        internal static System.Drawing.Bitmap Para_ClearNum => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_ClearNum", resourceCulture);
        internal static System.Drawing.Bitmap Para_ClearPara => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_ClearPara", resourceCulture);
        internal static System.Drawing.Bitmap Para_Convert2Normal => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_Convert2Normal", resourceCulture);
        internal static System.Drawing.Bitmap Para_CopyPara => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_CopyPara", resourceCulture);
        internal static System.Drawing.Bitmap Para_CopyParaAndSign => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_CopyParaAndSign", resourceCulture);
        internal static System.Drawing.Bitmap Para_DelConsecEmptyParas => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_DelConsecEmptyParas", resourceCulture);
        internal static System.Drawing.Bitmap Para_DelConsecSpaces => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_DelConsecSpaces", resourceCulture);
        internal static System.Drawing.Bitmap Para_DelEmptyParas => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_DelEmptyParas", resourceCulture);
        internal static System.Drawing.Bitmap Para_DelSpaces => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_DelSpaces", resourceCulture);
        internal static System.Drawing.Bitmap Para_Indent => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_Indent", resourceCulture);
        internal static System.Drawing.Bitmap Para_InsertParaSign4Replace => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_InsertParaSign4Replace", resourceCulture);
        internal static System.Drawing.Bitmap Para_PasteAndClear => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_PasteAndClear", resourceCulture);
        internal static System.Drawing.Bitmap Para_SelectNum => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_SelectNum", resourceCulture);
        internal static System.Drawing.Bitmap Para_SelectNumPara => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_SelectNumPara", resourceCulture);
        internal static System.Drawing.Bitmap Para_SelectPara => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_SelectPara", resourceCulture);
        internal static System.Drawing.Bitmap Para_SelectParaAndSign => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_SelectParaAndSign", resourceCulture);
        internal static System.Drawing.Bitmap Para_SelectParaSimilarStyle => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_SelectParaSimilarStyle", resourceCulture);
        internal static System.Drawing.Bitmap Para_TopBotLines => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_TopBotLines", resourceCulture);
        internal static System.Drawing.Bitmap Para_TopLine => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_TopLine", resourceCulture);
        internal static System.Drawing.Bitmap Para_TopLineDel => (System.Drawing.Bitmap)ResourceManager.GetObject("Para_TopLineDel", resourceCulture);
        internal static System.Drawing.Bitmap pws_icon_32 => (System.Drawing.Bitmap)ResourceManager.GetObject("pws_icon_32", resourceCulture);
        internal static System.Drawing.Bitmap RecordLoc => (System.Drawing.Bitmap)ResourceManager.GetObject("RecordLoc", resourceCulture);
        internal static System.Drawing.Bitmap Refs_Consec => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_Consec", resourceCulture);
        internal static System.Drawing.Bitmap Refs_ConsecBookmark => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_ConsecBookmark", resourceCulture);
        internal static System.Drawing.Bitmap Refs_ConsecMerge => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_ConsecMerge", resourceCulture);
        internal static System.Drawing.Bitmap Refs_ConsecUnMerge => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_ConsecUnMerge", resourceCulture);
        internal static System.Drawing.Bitmap Refs_ConsecUpdate => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_ConsecUpdate", resourceCulture);
        internal static System.Drawing.Bitmap Refs_DelRefs => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_DelRefs", resourceCulture);
        internal static System.Drawing.Bitmap Refs_MediaTypeLbl => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_MediaTypeLbl", resourceCulture);
        internal static System.Drawing.Bitmap Refs_RefFormatComplex => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_RefFormatComplex", resourceCulture);
        internal static System.Drawing.Bitmap Refs_RefFormatSimple => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_RefFormatSimple", resourceCulture);
        internal static System.Drawing.Bitmap Refs_RefTypeLbl => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_RefTypeLbl", resourceCulture);
        internal static System.Drawing.Bitmap Refs_ReturnRefCRLoc => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_ReturnRefCRLoc", resourceCulture);
        internal static System.Drawing.Bitmap Refs_SameRefAddSuffix => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_SameRefAddSuffix", resourceCulture);
        internal static System.Drawing.Bitmap Refs_SameRefDelSuffix => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_SameRefDelSuffix", resourceCulture);
        internal static System.Drawing.Bitmap Refs_SameRefMerge => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_SameRefMerge", resourceCulture);
        internal static System.Drawing.Bitmap Refs_SameRefMergeNoDel => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_SameRefMergeNoDel", resourceCulture);
        internal static System.Drawing.Bitmap Refs_SelectAll => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_SelectAll", resourceCulture);
        internal static System.Drawing.Bitmap Refs_SortRefs => (System.Drawing.Bitmap)ResourceManager.GetObject("Refs_SortRefs", resourceCulture);
        internal static System.Drawing.Bitmap RestartAtOne => (System.Drawing.Bitmap)ResourceManager.GetObject("RestartAtOne", resourceCulture);
        internal static System.Drawing.Bitmap ReturnLoc => (System.Drawing.Bitmap)ResourceManager.GetObject("ReturnLoc", resourceCulture);
        internal static System.Drawing.Bitmap ReturnRef => (System.Drawing.Bitmap)ResourceManager.GetObject("ReturnRef", resourceCulture);
        internal static System.Drawing.Bitmap SelectChapSec => (System.Drawing.Bitmap)ResourceManager.GetObject("SelectChapSec", resourceCulture);
        internal static System.Drawing.Bitmap Selected => (System.Drawing.Bitmap)ResourceManager.GetObject("Selected", resourceCulture);
        internal static System.Drawing.Bitmap Selected_ChatAI => (System.Drawing.Bitmap)ResourceManager.GetObject("Selected_ChatAI", resourceCulture);
        internal static System.Drawing.Bitmap Selected_XiaoWeiAI => (System.Drawing.Bitmap)ResourceManager.GetObject("Selected_XiaoWeiAI", resourceCulture);
        internal static System.Drawing.Bitmap Style => (System.Drawing.Bitmap)ResourceManager.GetObject("Style", resourceCulture);
        internal static System.Drawing.Bitmap Style_Add => (System.Drawing.Bitmap)ResourceManager.GetObject("Style_Add", resourceCulture);
        internal static System.Drawing.Bitmap Style_Clear => (System.Drawing.Bitmap)ResourceManager.GetObject("Style_Clear", resourceCulture);
        internal static System.Drawing.Bitmap Style_Delete => (System.Drawing.Bitmap)ResourceManager.GetObject("Style_Delete", resourceCulture);
        internal static System.Drawing.Bitmap Tab_Convert2ThreeLine => (System.Drawing.Bitmap)ResourceManager.GetObject("Tab_Convert2ThreeLine", resourceCulture);
        internal static System.Drawing.Bitmap Tab_PasteData => (System.Drawing.Bitmap)ResourceManager.GetObject("Tab_PasteData", resourceCulture);
        internal static System.Drawing.Bitmap Tab_SelectAllTabs => (System.Drawing.Bitmap)ResourceManager.GetObject("Tab_SelectAllTabs", resourceCulture);
        internal static System.Drawing.Bitmap Tab_TabCapConti => (System.Drawing.Bitmap)ResourceManager.GetObject("Tab_TabCapConti", resourceCulture);
        internal static System.Drawing.Bitmap Tab_ThreeLineTable => (System.Drawing.Bitmap)ResourceManager.GetObject("Tab_ThreeLineTable", resourceCulture);
        internal static System.Drawing.Bitmap TabCap => (System.Drawing.Bitmap)ResourceManager.GetObject("TabCap", resourceCulture);
        internal static System.Drawing.Bitmap TAD => (System.Drawing.Bitmap)ResourceManager.GetObject("TAD", resourceCulture);
        internal static System.Drawing.Bitmap TAD_copper => (System.Drawing.Bitmap)ResourceManager.GetObject("TAD_copper", resourceCulture);
        internal static System.Drawing.Bitmap TAD_gold => (System.Drawing.Bitmap)ResourceManager.GetObject("TAD_gold", resourceCulture);
        internal static System.Drawing.Bitmap TAD_paint => (System.Drawing.Bitmap)ResourceManager.GetObject("TAD_paint", resourceCulture);
        internal static System.Drawing.Bitmap TAD_silver => (System.Drawing.Bitmap)ResourceManager.GetObject("TAD_silver", resourceCulture);
        internal static System.Drawing.Bitmap TAD_wood => (System.Drawing.Bitmap)ResourceManager.GetObject("TAD_wood", resourceCulture);
        internal static System.Drawing.Bitmap tmk_32 => (System.Drawing.Bitmap)ResourceManager.GetObject("tmk_32", resourceCulture);
        internal static System.Drawing.Bitmap WildcardSearch => (System.Drawing.Bitmap)ResourceManager.GetObject("WildcardSearch", resourceCulture);
        internal static System.Drawing.Bitmap z_ccgc => (System.Drawing.Bitmap)ResourceManager.GetObject("z_ccgc", resourceCulture);
        internal static System.Drawing.Bitmap z_cha_chong => (System.Drawing.Bitmap)ResourceManager.GetObject("z_cha_chong", resourceCulture);
        internal static System.Drawing.Bitmap z_CheckBox_16 => (System.Drawing.Bitmap)ResourceManager.GetObject("z_CheckBox_16", resourceCulture);
        internal static System.Drawing.Bitmap z_gai_chong => (System.Drawing.Bitmap)ResourceManager.GetObject("z_gai_chong", resourceCulture);
        internal static System.Drawing.Bitmap z_InsRef_word16 => (System.Drawing.Bitmap)ResourceManager.GetObject("z_InsRef_word16", resourceCulture);
        internal static System.Drawing.Bitmap z_main_func => (System.Drawing.Bitmap)ResourceManager.GetObject("z_main_func", resourceCulture);
        internal static System.Drawing.Bitmap z_multi_fig_layout => (System.Drawing.Bitmap)ResourceManager.GetObject("z_multi_fig_layout", resourceCulture);
        internal static System.Drawing.Bitmap z_multi_fig_layout_separate_cap => (System.Drawing.Bitmap)ResourceManager.GetObject("z_multi_fig_layout_separate_cap", resourceCulture);
        internal static System.Drawing.Bitmap z_multi_fig_layout_share_cap => (System.Drawing.Bitmap)ResourceManager.GetObject("z_multi_fig_layout_share_cap", resourceCulture);
        internal static System.Drawing.Bitmap z_open_folder => (System.Drawing.Bitmap)ResourceManager.GetObject("z_open_folder", resourceCulture);
        internal static System.Drawing.Bitmap z_quick_cap_32 => (System.Drawing.Bitmap)ResourceManager.GetObject("z_quick_cap_32", resourceCulture);
        internal static System.Drawing.Bitmap z_RecInsRef_word32 => (System.Drawing.Bitmap)ResourceManager.GetObject("z_RecInsRef_word32", resourceCulture);
        internal static System.Drawing.Bitmap z_RecRef_word16 => (System.Drawing.Bitmap)ResourceManager.GetObject("z_RecRef_word16", resourceCulture);
        internal static System.Drawing.Bitmap z_save => (System.Drawing.Bitmap)ResourceManager.GetObject("z_save", resourceCulture);
        internal static System.Drawing.Bitmap z_SelInsRng_16 => (System.Drawing.Bitmap)ResourceManager.GetObject("z_SelInsRng_16", resourceCulture);
        internal static System.Drawing.Bitmap z_set_up => (System.Drawing.Bitmap)ResourceManager.GetObject("z_set_up", resourceCulture);
        internal static System.Drawing.Bitmap z_switch_cells => (System.Drawing.Bitmap)ResourceManager.GetObject("z_switch_cells", resourceCulture);
        internal static System.Drawing.Bitmap z_switch_columns => (System.Drawing.Bitmap)ResourceManager.GetObject("z_switch_columns", resourceCulture);
        internal static System.Drawing.Bitmap z_switch_rows => (System.Drawing.Bitmap)ResourceManager.GetObject("z_switch_rows", resourceCulture);
        internal static System.Drawing.Bitmap z_templates => (System.Drawing.Bitmap)ResourceManager.GetObject("z_templates", resourceCulture);
    }
}

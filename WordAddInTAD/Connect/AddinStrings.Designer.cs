// Strongly typed access to AddinStrings.resx.
namespace WordAddIn_TAD {
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class AddinStrings {
        private static global::System.Resources.ResourceManager resourceMan;
        private static global::System.Globalization.CultureInfo resourceCulture;

        internal AddinStrings() { }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    resourceMan = new global::System.Resources.ResourceManager("WordAddIn_TAD.AddinStrings", typeof(AddinStrings).Assembly);
                }
                return resourceMan;
            }
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get { return resourceCulture; }
            set { resourceCulture = value; }
        }

        internal static string lblSwitchCellA => ResourceManager.GetString("lblSwitchCellA", resourceCulture);
        internal static string lblSwitchCellS => ResourceManager.GetString("lblSwitchCellS", resourceCulture);
        internal static string lblSwitchColumnA => ResourceManager.GetString("lblSwitchColumnA", resourceCulture);
        internal static string lblSwitchColumnS => ResourceManager.GetString("lblSwitchColumnS", resourceCulture);
        internal static string lblSwitchRowA => ResourceManager.GetString("lblSwitchRowA", resourceCulture);
        internal static string lblSwitchRowS => ResourceManager.GetString("lblSwitchRowS", resourceCulture);
        internal static string msgAddinAlreadyStarted => ResourceManager.GetString("msgAddinAlreadyStarted", resourceCulture);
        internal static string msgExcept => ResourceManager.GetString("msgExcept", resourceCulture);
        internal static string msgHelpDocNotFound => ResourceManager.GetString("msgHelpDocNotFound", resourceCulture);
        internal static string msgTadAlreadyUnhooked => ResourceManager.GetString("msgTadAlreadyUnhooked", resourceCulture);
        internal static string msgTadFailed2Start => ResourceManager.GetString("msgTadFailed2Start", resourceCulture);
        internal static string msgTadFailed2StartCause => ResourceManager.GetString("msgTadFailed2StartCause", resourceCulture);
        internal static string rbTextAppendixHead1 => ResourceManager.GetString("rbTextAppendixHead1", resourceCulture);
        internal static string rbTextBmAdd => ResourceManager.GetString("rbTextBmAdd", resourceCulture);
        internal static string rbTextBmInsert => ResourceManager.GetString("rbTextBmInsert", resourceCulture);
        internal static string rbTextBmInsertBatch => ResourceManager.GetString("rbTextBmInsertBatch", resourceCulture);
        internal static string rbTextBmInsertBatchOtherRow => ResourceManager.GetString("rbTextBmInsertBatchOtherRow", resourceCulture);
        internal static string rbTextBmShowList => ResourceManager.GetString("rbTextBmShowList", resourceCulture);
        internal static string rbTextChapNumStyleArabic => ResourceManager.GetString("rbTextChapNumStyleArabic", resourceCulture);
        internal static string rbTextChapNumStyleChinese => ResourceManager.GetString("rbTextChapNumStyleChinese", resourceCulture);
        internal static string rbTextCircledNum => ResourceManager.GetString("rbTextCircledNum", resourceCulture);
        internal static string rbTextClearTextNum => ResourceManager.GetString("rbTextClearTextNum", resourceCulture);
        internal static string rbTextConsecBookmark => ResourceManager.GetString("rbTextConsecBookmark", resourceCulture);
        internal static string rbTextConsecMerge => ResourceManager.GetString("rbTextConsecMerge", resourceCulture);
        internal static string rbTextConsecUnmerge => ResourceManager.GetString("rbTextConsecUnmerge", resourceCulture);
        internal static string rbTextConsecUpdate => ResourceManager.GetString("rbTextConsecUpdate", resourceCulture);
        internal static string rbTextConvertAutoNum2Text => ResourceManager.GetString("rbTextConvertAutoNum2Text", resourceCulture);
        internal static string rbTextFooterPageNum => ResourceManager.GetString("rbTextFooterPageNum", resourceCulture);
        internal static string rbTextFooterPageTotal => ResourceManager.GetString("rbTextFooterPageTotal", resourceCulture);
        internal static string rbTextHeaderHeading1 => ResourceManager.GetString("rbTextHeaderHeading1", resourceCulture);
        internal static string rbTextHeading1Num => ResourceManager.GetString("rbTextHeading1Num", resourceCulture);
        internal static string rbTextHeading1Para => ResourceManager.GetString("rbTextHeading1Para", resourceCulture);
        internal static string rbTextHeading2Num => ResourceManager.GetString("rbTextHeading2Num", resourceCulture);
        internal static string rbTextHeading2Para => ResourceManager.GetString("rbTextHeading2Para", resourceCulture);
        internal static string rbTextHeading3Num => ResourceManager.GetString("rbTextHeading3Num", resourceCulture);
        internal static string rbTextHeading3Para => ResourceManager.GetString("rbTextHeading3Para", resourceCulture);
        internal static string rbTextHeading4Num => ResourceManager.GetString("rbTextHeading4Num", resourceCulture);
        internal static string rbTextHeading4Para => ResourceManager.GetString("rbTextHeading4Para", resourceCulture);
        internal static string rbTextHeading5Num => ResourceManager.GetString("rbTextHeading5Num", resourceCulture);
        internal static string rbTextHeading5Para => ResourceManager.GetString("rbTextHeading5Para", resourceCulture);
        internal static string rbTextHeading6Num => ResourceManager.GetString("rbTextHeading6Num", resourceCulture);
        internal static string rbTextHeading6Para => ResourceManager.GetString("rbTextHeading6Para", resourceCulture);
        internal static string rbTextHeading7Num => ResourceManager.GetString("rbTextHeading7Num", resourceCulture);
        internal static string rbTextHeading7Para => ResourceManager.GetString("rbTextHeading7Para", resourceCulture);
        internal static string rbTextHeading8Num => ResourceManager.GetString("rbTextHeading8Num", resourceCulture);
        internal static string rbTextHeading8Para => ResourceManager.GetString("rbTextHeading8Para", resourceCulture);
        internal static string rbTextHeading9Num => ResourceManager.GetString("rbTextHeading9Num", resourceCulture);
        internal static string rbTextHeading9Para => ResourceManager.GetString("rbTextHeading9Para", resourceCulture);
        internal static string rbTextInsertCircledNum => ResourceManager.GetString("rbTextInsertCircledNum", resourceCulture);
        internal static string rbTextInsertEndnote2 => ResourceManager.GetString("rbTextInsertEndnote2", resourceCulture);
        internal static string rbTextInsertFootnote2 => ResourceManager.GetString("rbTextInsertFootnote2", resourceCulture);
        internal static string rbTextRegulateLayouts => ResourceManager.GetString("rbTextRegulateLayouts", resourceCulture);
        internal static string rbTextRegUpdLayouts => ResourceManager.GetString("rbTextRegUpdLayouts", resourceCulture);
        internal static string rbTextSameHeight => ResourceManager.GetString("rbTextSameHeight", resourceCulture);
        internal static string rbTextSameScale => ResourceManager.GetString("rbTextSameScale", resourceCulture);
        internal static string rbTextSameSize => ResourceManager.GetString("rbTextSameSize", resourceCulture);
        internal static string rbTextSameWidth => ResourceManager.GetString("rbTextSameWidth", resourceCulture);
        internal static string rbTextSelectAllFigs => ResourceManager.GetString("rbTextSelectAllFigs", resourceCulture);
        internal static string rbTextSelectTextNum => ResourceManager.GetString("rbTextSelectTextNum", resourceCulture);
        internal static string rbTextSelectTextNumPara => ResourceManager.GetString("rbTextSelectTextNumPara", resourceCulture);
        internal static string rbTextSeparateFigCap => ResourceManager.GetString("rbTextSeparateFigCap", resourceCulture);
        internal static string rbTextShareFigCap => ResourceManager.GetString("rbTextShareFigCap", resourceCulture);
        internal static string rbTextUpdateCaptionFormat => ResourceManager.GetString("rbTextUpdateCaptionFormat", resourceCulture);
        internal static string rbTextUpdateLayouts => ResourceManager.GetString("rbTextUpdateLayouts", resourceCulture);
        internal static string rbTextUpdateTocFormat => ResourceManager.GetString("rbTextUpdateTocFormat", resourceCulture);
        internal static string sbTextHeadingNum => ResourceManager.GetString("sbTextHeadingNum", resourceCulture);
        internal static string sbTextHeadingPara => ResourceManager.GetString("sbTextHeadingPara", resourceCulture);
        internal static string sttRecInsRef => ResourceManager.GetString("sttRecInsRef", resourceCulture);
        internal static string sttRecInsRng => ResourceManager.GetString("sttRecInsRng", resourceCulture);
        internal static string sttSwitchCell => ResourceManager.GetString("sttSwitchCell", resourceCulture);
        internal static string sttSwitchColumn => ResourceManager.GetString("sttSwitchColumn", resourceCulture);
        internal static string sttSwitchRow => ResourceManager.GetString("sttSwitchRow", resourceCulture);
        internal static string sttTurnOffHeadingNumbers => ResourceManager.GetString("sttTurnOffHeadingNumbers", resourceCulture);
        internal static string sttTurnOnHeadingNumbers => ResourceManager.GetString("sttTurnOnHeadingNumbers", resourceCulture);
        internal static string tttEditRefsRestore => ResourceManager.GetString("tttEditRefsRestore", resourceCulture);
        internal static string tttInsertCheckBox => ResourceManager.GetString("tttInsertCheckBox", resourceCulture);
        internal static string txtSwitchCell => ResourceManager.GetString("txtSwitchCell", resourceCulture);
        internal static string txtSwitchColumn => ResourceManager.GetString("txtSwitchColumn", resourceCulture);
        internal static string txtSwitchRow => ResourceManager.GetString("txtSwitchRow", resourceCulture);
        internal static string txtTurnOff => ResourceManager.GetString("txtTurnOff", resourceCulture);
        internal static string txtTurnOn => ResourceManager.GetString("txtTurnOn", resourceCulture);
    }
}

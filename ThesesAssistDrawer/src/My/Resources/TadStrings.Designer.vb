Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Public Module TadStrings

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ThesesAssistDrawer.TadStrings", GetType(TadStrings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Public ReadOnly Property btnTextEditRefs() As String
            Get
                Return ResourceManager.GetString("btnTextEditRefs", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextEndNote() As String
            Get
                Return ResourceManager.GetString("btnTextEndNote", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextInsertEndnote() As String
            Get
                Return ResourceManager.GetString("btnTextInsertEndnote", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextInsertEndnote2() As String
            Get
                Return ResourceManager.GetString("btnTextInsertEndnote2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextInsertFootnote() As String
            Get
                Return ResourceManager.GetString("btnTextInsertFootnote", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextInsertFootnote2() As String
            Get
                Return ResourceManager.GetString("btnTextInsertFootnote2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextLockAspectOff() As String
            Get
                Return ResourceManager.GetString("btnTextLockAspectOff", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextLockAspectOn() As String
            Get
                Return ResourceManager.GetString("btnTextLockAspectOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextNavSelectOff() As String
            Get
                Return ResourceManager.GetString("btnTextNavSelectOff", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextNavSelectOn() As String
            Get
                Return ResourceManager.GetString("btnTextNavSelectOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextRecordCR() As String
            Get
                Return ResourceManager.GetString("btnTextRecordCR", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextRecordCR2() As String
            Get
                Return ResourceManager.GetString("btnTextRecordCR2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextRecordLoc() As String
            Get
                Return ResourceManager.GetString("btnTextRecordLoc", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextRecordLoc2() As String
            Get
                Return ResourceManager.GetString("btnTextRecordLoc2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextRestore() As String
            Get
                Return ResourceManager.GetString("btnTextRestore", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextReturnLoc() As String
            Get
                Return ResourceManager.GetString("btnTextReturnLoc", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextReturnLoc2() As String
            Get
                Return ResourceManager.GetString("btnTextReturnLoc2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextSelInsCR() As String
            Get
                Return ResourceManager.GetString("btnTextSelInsCR", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property btnTextSelInsCR2() As String
            Get
                Return ResourceManager.GetString("btnTextSelInsCR2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property cboTextCol() As String
            Get
                Return ResourceManager.GetString("cboTextCol", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property cboTextRow() As String
            Get
                Return ResourceManager.GetString("cboTextRow", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property cboTextSpace() As String
            Get
                Return ResourceManager.GetString("cboTextSpace", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property cboTextTab() As String
            Get
                Return ResourceManager.GetString("cboTextTab", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property lblBmName() As String
            Get
                Return ResourceManager.GetString("lblBmName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property lblBmNamePrefix() As String
            Get
                Return ResourceManager.GetString("lblBmNamePrefix", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property lblTextInlineFigures() As String
            Get
                Return ResourceManager.GetString("lblTextInlineFigures", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property lblTextYouAlreadySelected() As String
            Get
                Return ResourceManager.GetString("lblTextYouAlreadySelected", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruAcademicPaperCaption() As String
            Get
                Return ResourceManager.GetString("mruAcademicPaperCaption", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruAppendixHeading1() As String
            Get
                Return ResourceManager.GetString("mruAppendixHeading1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruAppendixHeading1LeftModi() As String
            Get
                Return ResourceManager.GetString("mruAppendixHeading1LeftModi", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruCaption() As String
            Get
                Return ResourceManager.GetString("mruCaption", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruCommand1() As String
            Get
                Return ResourceManager.GetString("mruCommand1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruCommand2() As String
            Get
                Return ResourceManager.GetString("mruCommand2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruCommand3() As String
            Get
                Return ResourceManager.GetString("mruCommand3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruCommand4() As String
            Get
                Return ResourceManager.GetString("mruCommand4", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruCommand5() As String
            Get
                Return ResourceManager.GetString("mruCommand5", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruCommand6() As String
            Get
                Return ResourceManager.GetString("mruCommand6", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruCommandCopy() As String
            Get
                Return ResourceManager.GetString("mruCommandCopy", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruCommandPaste() As String
            Get
                Return ResourceManager.GetString("mruCommandPaste", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruFontNameEquCap() As String
            Get
                Return ResourceManager.GetString("mruFontNameEquCap", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruFontNameFigCap0() As String
            Get
                Return ResourceManager.GetString("mruFontNameFigCap0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruFontNameFigCap1() As String
            Get
                Return ResourceManager.GetString("mruFontNameFigCap1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruFontNameTabCap0() As String
            Get
                Return ResourceManager.GetString("mruFontNameTabCap0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruFontNameTabCap1() As String
            Get
                Return ResourceManager.GetString("mruFontNameTabCap1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruFooter() As String
            Get
                Return ResourceManager.GetString("mruFooter", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruFooterFont() As String
            Get
                Return ResourceManager.GetString("mruFooterFont", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruFooterFontSize() As String
            Get
                Return ResourceManager.GetString("mruFooterFontSize", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeader() As String
            Get
                Return ResourceManager.GetString("mruHeader", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeaderFont() As String
            Get
                Return ResourceManager.GetString("mruHeaderFont", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeaderFontSize() As String
            Get
                Return ResourceManager.GetString("mruHeaderFontSize", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeading1() As String
            Get
                Return ResourceManager.GetString("mruHeading1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeading1FontSize() As String
            Get
                Return ResourceManager.GetString("mruHeading1FontSize", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeading1LeftModi() As String
            Get
                Return ResourceManager.GetString("mruHeading1LeftModi", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeading1RightModi() As String
            Get
                Return ResourceManager.GetString("mruHeading1RightModi", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeading2() As String
            Get
                Return ResourceManager.GetString("mruHeading2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeading2FontSize() As String
            Get
                Return ResourceManager.GetString("mruHeading2FontSize", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeading3() As String
            Get
                Return ResourceManager.GetString("mruHeading3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeading3FontSize() As String
            Get
                Return ResourceManager.GetString("mruHeading3FontSize", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeading4() As String
            Get
                Return ResourceManager.GetString("mruHeading4", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeading4to9FontSize() As String
            Get
                Return ResourceManager.GetString("mruHeading4to9FontSize", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeading5() As String
            Get
                Return ResourceManager.GetString("mruHeading5", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeading6() As String
            Get
                Return ResourceManager.GetString("mruHeading6", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeading7() As String
            Get
                Return ResourceManager.GetString("mruHeading7", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeading8() As String
            Get
                Return ResourceManager.GetString("mruHeading8", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeading9() As String
            Get
                Return ResourceManager.GetString("mruHeading9", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruHeadingFont() As String
            Get
                Return ResourceManager.GetString("mruHeadingFont", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruLblEqu1() As String
            Get
                Return ResourceManager.GetString("mruLblEqu1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruLblFig1() As String
            Get
                Return ResourceManager.GetString("mruLblFig1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruLblFig2() As String
            Get
                Return ResourceManager.GetString("mruLblFig2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruLblTab1() As String
            Get
                Return ResourceManager.GetString("mruLblTab1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruLblTab2() As String
            Get
                Return ResourceManager.GetString("mruLblTab2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruNormal() As String
            Get
                Return ResourceManager.GetString("mruNormal", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruNormalFont() As String
            Get
                Return ResourceManager.GetString("mruNormalFont", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruNormalFontSize() As String
            Get
                Return ResourceManager.GetString("mruNormalFontSize", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruNumberStyle() As String
            Get
                Return ResourceManager.GetString("mruNumberStyle", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruPW2() As String
            Get
                Return ResourceManager.GetString("mruPW2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruPW3() As String
            Get
                Return ResourceManager.GetString("mruPW3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruPW4() As String
            Get
                Return ResourceManager.GetString("mruPW4", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruPW5() As String
            Get
                Return ResourceManager.GetString("mruPW5", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruPW6() As String
            Get
                Return ResourceManager.GetString("mruPW6", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruThesisCaption() As String
            Get
                Return ResourceManager.GetString("mruThesisCaption", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruTocFont() As String
            Get
                Return ResourceManager.GetString("mruTocFont", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruTocFontSize() As String
            Get
                Return ResourceManager.GetString("mruTocFontSize", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property mruTrailingChar() As String
            Get
                Return ResourceManager.GetString("mruTrailingChar", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msg4ChkChargedException() As String
            Get
                Return ResourceManager.GetString("msg4ChkChargedException", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msg4ChkCouponException() As String
            Get
                Return ResourceManager.GetString("msg4ChkCouponException", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msg4ChkData4PurchException() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4PurchException", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msg4ChkData4PurchFailEndTime() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4PurchFailEndTime", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msg4ChkData4PurchFailEndTime2() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4PurchFailEndTime2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msg4ChkData4PurchFailNormal() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4PurchFailNormal", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msg4ChkData4PurchFailOnlineCnt() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4PurchFailOnlineCnt", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msg4ChkData4PurchFailWordTWpsF() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4PurchFailWordTWpsF", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msg4ChkData4TrialException() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4TrialException", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msg4ChkData4TrialFailEndTime() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4TrialFailEndTime", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msg4ChkData4TrialFailOnlineCnt() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4TrialFailOnlineCnt", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msg4ChkData4TrialFailSN() As String
            Get
                Return ResourceManager.GetString("msg4ChkData4TrialFailSN", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msg4ChkSnAlreadyActivated() As String
            Get
                Return ResourceManager.GetString("msg4ChkSnAlreadyActivated", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msg4ChkSnException() As String
            Get
                Return ResourceManager.GetString("msg4ChkSnException", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msg4PieryDectected() As String
            Get
                Return ResourceManager.GetString("msg4PieryDectected", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgAboutFormAlreadyOpened() As String
            Get
                Return ResourceManager.GetString("msgAboutFormAlreadyOpened", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgAddEndNoteInWrongPlace() As String
            Get
                Return ResourceManager.GetString("msgAddEndNoteInWrongPlace", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgAddFootNoteInWrongPlace() As String
            Get
                Return ResourceManager.GetString("msgAddFootNoteInWrongPlace", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgAddStyleDone() As String
            Get
                Return ResourceManager.GetString("msgAddStyleDone", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgAlreadyReged() As String
            Get
                Return ResourceManager.GetString("msgAlreadyReged", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgBatInsCircledNumbersComplete() As String
            Get
                Return ResourceManager.GetString("msgBatInsCircledNumbersComplete", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgBatInsCircledNumbersOn() As String
            Get
                Return ResourceManager.GetString("msgBatInsCircledNumbersOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgBmInsertComplete() As String
            Get
                Return ResourceManager.GetString("msgBmInsertComplete", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgBmNameEmpty() As String
            Get
                Return ResourceManager.GetString("msgBmNameEmpty", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgBmNamePreEmpty() As String
            Get
                Return ResourceManager.GetString("msgBmNamePreEmpty", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgBookmarkAddFormAlreadyOpened() As String
            Get
                Return ResourceManager.GetString("msgBookmarkAddFormAlreadyOpened", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgBookmarkFormAlreadyOpened() As String
            Get
                Return ResourceManager.GetString("msgBookmarkFormAlreadyOpened", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgBookmarkNotExistWord() As String
            Get
                Return ResourceManager.GetString("msgBookmarkNotExistWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgBookmarkNotExistWPS() As String
            Get
                Return ResourceManager.GetString("msgBookmarkNotExistWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgBrowsePhotoFile() As String
            Get
                Return ResourceManager.GetString("msgBrowsePhotoFile", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCannotSelectAllFigs() As String
            Get
                Return ResourceManager.GetString("msgCannotSelectAllFigs", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCannotSelectAllTabs() As String
            Get
                Return ResourceManager.GetString("msgCannotSelectAllTabs", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCaptionObjNotSelectedWord() As String
            Get
                Return ResourceManager.GetString("msgCaptionObjNotSelectedWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCaptionObjNotSelectedWPS() As String
            Get
                Return ResourceManager.GetString("msgCaptionObjNotSelectedWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgChkCouponNotExisted() As String
            Get
                Return ResourceManager.GetString("msgChkCouponNotExisted", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCircledNumInsFormAlreadyOpened() As String
            Get
                Return ResourceManager.GetString("msgCircledNumInsFormAlreadyOpened", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCircleEndnotesCompleted() As String
            Get
                Return ResourceManager.GetString("msgCircleEndnotesCompleted", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCircleEndnotesNoEndnote() As String
            Get
                Return ResourceManager.GetString("msgCircleEndnotesNoEndnote", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCircleFootnotesCompleted() As String
            Get
                Return ResourceManager.GetString("msgCircleFootnotesCompleted", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCircleFootnotesNoFootnote() As String
            Get
                Return ResourceManager.GetString("msgCircleFootnotesNoFootnote", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgClearStylesComplete() As String
            Get
                Return ResourceManager.GetString("msgClearStylesComplete", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgClearStylesOn() As String
            Get
                Return ResourceManager.GetString("msgClearStylesOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgColCntExceed() As String
            Get
                Return ResourceManager.GetString("msgColCntExceed", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgColumnCountNotEqual() As String
            Get
                Return ResourceManager.GetString("msgColumnCountNotEqual", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgConfirm() As String
            Get
                Return ResourceManager.GetString("msgConfirm", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgConfirmInsertPageLandscape() As String
            Get
                Return ResourceManager.GetString("msgConfirmInsertPageLandscape", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgConfirmInsertPagePortrait() As String
            Get
                Return ResourceManager.GetString("msgConfirmInsertPagePortrait", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCopyBMs() As String
            Get
                Return ResourceManager.GetString("msgCopyBMs", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property msgCopyBMs2() As String
            Get
                Return ResourceManager.GetString("msgCopyBMs2", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property msgCopyBMs4() As String
            Get
                Return ResourceManager.GetString("msgCopyBMs4", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property msgCopyBMsAll() As String
            Get
                Return ResourceManager.GetString("msgCopyBMsAll", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property msgCopyBMsAll2() As String
            Get
                Return ResourceManager.GetString("msgCopyBMsAll2", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property msgCopyBMsAll4() As String
            Get
                Return ResourceManager.GetString("msgCopyBMsAll4", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property msgCopyBMs3() As String
            Get
                Return ResourceManager.GetString("msgCopyBMs3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCopyBMsAll3() As String
            Get
                Return ResourceManager.GetString("msgCopyBMsAll3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCopyChapSecDownwardOn() As String
            Get
                Return ResourceManager.GetString("msgCopyChapSecDownwardOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCopyChapSecUpwardOn() As String
            Get
                Return ResourceManager.GetString("msgCopyChapSecUpwardOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCopyRC() As String
            Get
                Return ResourceManager.GetString("msgCopyRC", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCopyRefs() As String
            Get
                Return ResourceManager.GetString("msgCopyRefs", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCopyTblDataB4Paste() As String
            Get
                Return ResourceManager.GetString("msgCopyTblDataB4Paste", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCreateTemplateOn() As String
            Get
                Return ResourceManager.GetString("msgCreateTemplateOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCreateThesisTemplateCompleted() As String
            Get
                Return ResourceManager.GetString("msgCreateThesisTemplateCompleted", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgCurBmNotRefed() As String
            Get
                Return ResourceManager.GetString("msgCurBmNotRefed", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgDeletingRefCRinConsec() As String
            Get
                Return ResourceManager.GetString("msgDeletingRefCRinConsec", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgDelStyleDone() As String
            Get
                Return ResourceManager.GetString("msgDelStyleDone", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgDllAddinUninstallFailWord() As String
            Get
                Return ResourceManager.GetString("msgDllAddinUninstallFailWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgDllAddinUninstallFailWPS() As String
            Get
                Return ResourceManager.GetString("msgDllAddinUninstallFailWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgDocNotEditableWord() As String
            Get
                Return ResourceManager.GetString("msgDocNotEditableWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgDrawerNotWorkProperlyWord() As String
            Get
                Return ResourceManager.GetString("msgDrawerNotWorkProperlyWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgDrawerNotWorkProperlyWPS() As String
            Get
                Return ResourceManager.GetString("msgDrawerNotWorkProperlyWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgError() As String
            Get
                Return ResourceManager.GetString("msgError", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgException() As String
            Get
                Return ResourceManager.GetString("msgException", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgExceptionWord() As String
            Get
                Return ResourceManager.GetString("msgExceptionWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgExceptionWPS() As String
            Get
                Return ResourceManager.GetString("msgExceptionWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgExportLayoutSuccess() As String
            Get
                Return ResourceManager.GetString("msgExportLayoutSuccess", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgFailed2FineHelpDoc() As String
            Get
                Return ResourceManager.GetString("msgFailed2FineHelpDoc", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgFavoritesPhotoFile() As String
            Get
                Return ResourceManager.GetString("msgFavoritesPhotoFile", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgFieldsConvert2Text() As String
            Get
                Return ResourceManager.GetString("msgFieldsConvert2Text", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgFieldsLock() As String
            Get
                Return ResourceManager.GetString("msgFieldsLock", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgFieldsUnlock() As String
            Get
                Return ResourceManager.GetString("msgFieldsUnlock", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgFontNameNotExistWord() As String
            Get
                Return ResourceManager.GetString("msgFontNameNotExistWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgFontNameNotExistWPS() As String
            Get
                Return ResourceManager.GetString("msgFontNameNotExistWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgFontSizeRange() As String
            Get
                Return ResourceManager.GetString("msgFontSizeRange", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgFontSizeWrongInput() As String
            Get
                Return ResourceManager.GetString("msgFontSizeWrongInput", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgFunctionActive4Word() As String
            Get
                Return ResourceManager.GetString("msgFunctionActive4Word", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgFunctionActiveAfterBmExist() As String
            Get
                Return ResourceManager.GetString("msgFunctionActiveAfterBmExist", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgFunctionActiveAfterCopyText() As String
            Get
                Return ResourceManager.GetString("msgFunctionActiveAfterCopyText", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgFunctionActiveAfterRegistered() As String
            Get
                Return ResourceManager.GetString("msgFunctionActiveAfterRegistered", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgImportedSettingPathEmpty() As String
            Get
                Return ResourceManager.GetString("msgImportedSettingPathEmpty", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgImportedSettingPathEmpty2() As String
            Get
                Return ResourceManager.GetString("msgImportedSettingPathEmpty2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgImportLayoutSuccess() As String
            Get
                Return ResourceManager.GetString("msgImportLayoutSuccess", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgInfo() As String
            Get
                Return ResourceManager.GetString("msgInfo", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgInfoWord() As String
            Get
                Return ResourceManager.GetString("msgInfoWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgInfoWPS() As String
            Get
                Return ResourceManager.GetString("msgInfoWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgInsertCRInvalid() As String
            Get
                Return ResourceManager.GetString("msgInsertCRInvalid", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgInsertEquCapInTable() As String
            Get
                Return ResourceManager.GetString("msgInsertEquCapInTable", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgInsertEquCapOutlineLvlLt10() As String
            Get
                Return ResourceManager.GetString("msgInsertEquCapOutlineLvlLt10", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgInsertPageLandscapeInvalid() As String
            Get
                Return ResourceManager.GetString("msgInsertPageLandscapeInvalid", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgInsertPagePortraitInvalid() As String
            Get
                Return ResourceManager.GetString("msgInsertPagePortraitInvalid", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgInterfaceCaseException() As String
            Get
                Return ResourceManager.GetString("msgInterfaceCaseException", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgInvalidFontName() As String
            Get
                Return ResourceManager.GetString("msgInvalidFontName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgLargerThenTenActiveAfterRegistered() As String
            Get
                Return ResourceManager.GetString("msgLargerThenTenActiveAfterRegistered", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgLargerThenTenEntActiveAfterRegistered() As String
            Get
                Return ResourceManager.GetString("msgLargerThenTenEntActiveAfterRegistered", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgLargerThenTenFntActiveAfterRegistered() As String
            Get
                Return ResourceManager.GetString("msgLargerThenTenFntActiveAfterRegistered", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgLayoutFileInvalid() As String
            Get
                Return ResourceManager.GetString("msgLayoutFileInvalid", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgLblNameEmpty() As String
            Get
                Return ResourceManager.GetString("msgLblNameEmpty", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgLockRangeFailed() As String
            Get
                Return ResourceManager.GetString("msgLockRangeFailed", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgMergeSameRefsCompleted() As String
            Get
                Return ResourceManager.GetString("msgMergeSameRefsCompleted", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgNoCRjumpOperation() As String
            Get
                Return ResourceManager.GetString("msgNoCRjumpOperation", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgNoEndnoteFoundWord() As String
            Get
                Return ResourceManager.GetString("msgNoEndnoteFoundWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgNoFieldsInSel4Convert() As String
            Get
                Return ResourceManager.GetString("msgNoFieldsInSel4Convert", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgNoFieldsInSel4Lock() As String
            Get
                Return ResourceManager.GetString("msgNoFieldsInSel4Lock", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgNoFieldsInSel4Unlock() As String
            Get
                Return ResourceManager.GetString("msgNoFieldsInSel4Unlock", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgNoFootnoteFoundWord() As String
            Get
                Return ResourceManager.GetString("msgNoFootnoteFoundWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgNonImgFormatOpened() As String
            Get
                Return ResourceManager.GetString("msgNonImgFormatOpened", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgNoParaSign4Replace() As String
            Get
                Return ResourceManager.GetString("msgNoParaSign4Replace", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgNoteWord() As String
            Get
                Return ResourceManager.GetString("msgNoteWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgNoteWPS() As String
            Get
                Return ResourceManager.GetString("msgNoteWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgNotSupport4Endnote() As String
            Get
                Return ResourceManager.GetString("msgNotSupport4Endnote", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgOptionInactiveAfterRegistered() As String
            Get
                Return ResourceManager.GetString("msgOptionInactiveAfterRegistered", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgPhotoFileAlreadyInFavorites() As String
            Get
                Return ResourceManager.GetString("msgPhotoFileAlreadyInFavorites", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgPicFileNotFound() As String
            Get
                Return ResourceManager.GetString("msgPicFileNotFound", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgPrep4GetRngOfConsecRefsEndNote() As String
            Get
                Return ResourceManager.GetString("msgPrep4GetRngOfConsecRefsEndNote", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgPrep4GetRngOfConsecRefsListPara() As String
            Get
                Return ResourceManager.GetString("msgPrep4GetRngOfConsecRefsListPara", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgPrompt() As String
            Get
                Return ResourceManager.GetString("msgPrompt", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgPromptWord() As String
            Get
                Return ResourceManager.GetString("msgPromptWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgPromptWPS() As String
            Get
                Return ResourceManager.GetString("msgPromptWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgRecCRb4Insert() As String
            Get
                Return ResourceManager.GetString("msgRecCRb4Insert", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgRefListInvalidInCB() As String
            Get
                Return ResourceManager.GetString("msgRefListInvalidInCB", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgRegistrationTrialFormAlreadyOpened() As String
            Get
                Return ResourceManager.GetString("msgRegistrationTrialFormAlreadyOpened", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgRegulateDocLayoutsComplete() As String
            Get
                Return ResourceManager.GetString("msgRegulateDocLayoutsComplete", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgRegulateDocLayoutsOn() As String
            Get
                Return ResourceManager.GetString("msgRegulateDocLayoutsOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgRegUpdDocLayoutsOn() As String
            Get
                Return ResourceManager.GetString("msgRegUpdDocLayoutsOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgRegUpdLayoutsComplete() As String
            Get
                Return ResourceManager.GetString("msgRegUpdLayoutsComplete", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgRetrieveRefsListOn() As String
            Get
                Return ResourceManager.GetString("msgRetrieveRefsListOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgRmbOnNavPane() As String
            Get
                Return ResourceManager.GetString("msgRmbOnNavPane", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgRowCntExceed() As String
            Get
                Return ResourceManager.GetString("msgRowCntExceed", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgRowCountNotEqual() As String
            Get
                Return ResourceManager.GetString("msgRowCountNotEqual", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgRunMacroSelectSimilarFormattingFailed() As String
            Get
                Return ResourceManager.GetString("msgRunMacroSelectSimilarFormattingFailed", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSameCapLblName() As String
            Get
                Return ResourceManager.GetString("msgSameCapLblName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSameRefNotEnoughRefs() As String
            Get
                Return ResourceManager.GetString("msgSameRefNotEnoughRefs", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSameRefNotEnoughRefs2() As String
            Get
                Return ResourceManager.GetString("msgSameRefNotEnoughRefs2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSameRefNotFound() As String
            Get
                Return ResourceManager.GetString("msgSameRefNotFound", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSearchTextEmpty() As String
            Get
                Return ResourceManager.GetString("msgSearchTextEmpty", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSearchTextNotFound() As String
            Get
                Return ResourceManager.GetString("msgSearchTextNotFound", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSelectMoreThanOneInlinePic() As String
            Get
                Return ResourceManager.GetString("msgSelectMoreThanOneInlinePic", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSelectMoreThanOnePic() As String
            Get
                Return ResourceManager.GetString("msgSelectMoreThanOnePic", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSelNotInTabCells() As String
            Get
                Return ResourceManager.GetString("msgSelNotInTabCells", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSeparateFigCapComplete() As String
            Get
                Return ResourceManager.GetString("msgSeparateFigCapComplete", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSeparateFigCapOn() As String
            Get
                Return ResourceManager.GetString("msgSeparateFigCapOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSettingsFormAlreadyOpened() As String
            Get
                Return ResourceManager.GetString("msgSettingsFormAlreadyOpened", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgShareFigCapComplete() As String
            Get
                Return ResourceManager.GetString("msgShareFigCapComplete", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgShareFigCapOn() As String
            Get
                Return ResourceManager.GetString("msgShareFigCapOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSortRefsAbnormalBookmark() As String
            Get
                Return ResourceManager.GetString("msgSortRefsAbnormalBookmark", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSortRefsBmListCntZero() As String
            Get
                Return ResourceManager.GetString("msgSortRefsBmListCntZero", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSortRefsFormAlreadyOpened() As String
            Get
                Return ResourceManager.GetString("msgSortRefsFormAlreadyOpened", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSortRefsSameName4Refs() As String
            Get
                Return ResourceManager.GetString("msgSortRefsSameName4Refs", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSortRefsSameOrder2Ori() As String
            Get
                Return ResourceManager.GetString("msgSortRefsSameOrder2Ori", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSortSeqCircledNumbersCompleted1() As String
            Get
                Return ResourceManager.GetString("msgSortSeqCircledNumbersCompleted1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSwitchCellsSameCellSelected() As String
            Get
                Return ResourceManager.GetString("msgSwitchCellsSameCellSelected", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSwitchColsSameColSelected() As String
            Get
                Return ResourceManager.GetString("msgSwitchColsSameColSelected", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSwitchRowsSameRowSelected() As String
            Get
                Return ResourceManager.GetString("msgSwitchRowsSameRowSelected", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSwitchTblCellsOn() As String
            Get
                Return ResourceManager.GetString("msgSwitchTblCellsOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSwitchTblColsOn() As String
            Get
                Return ResourceManager.GetString("msgSwitchTblColsOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgSwitchTblRowsOn() As String
            Get
                Return ResourceManager.GetString("msgSwitchTblRowsOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgTemplateNameAlreadyExist() As String
            Get
                Return ResourceManager.GetString("msgTemplateNameAlreadyExist", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgTemplateNameAlreadyExist1() As String
            Get
                Return ResourceManager.GetString("msgTemplateNameAlreadyExist1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgTemplateNameAlreadyExist2() As String
            Get
                Return ResourceManager.GetString("msgTemplateNameAlreadyExist2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgTemplateNameEmpty() As String
            Get
                Return ResourceManager.GetString("msgTemplateNameEmpty", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgUncitedRefsExist() As String
            Get
                Return ResourceManager.GetString("msgUncitedRefsExist", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgUpdateCapFormatComplete() As String
            Get
                Return ResourceManager.GetString("msgUpdateCapFormatComplete", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgUpdateCapFormatOn() As String
            Get
                Return ResourceManager.GetString("msgUpdateCapFormatOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgUpdateDocLayoutsComplete() As String
            Get
                Return ResourceManager.GetString("msgUpdateDocLayoutsComplete", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgUpdateDocLayoutsOn() As String
            Get
                Return ResourceManager.GetString("msgUpdateDocLayoutsOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgUpdateTocFormatComplete() As String
            Get
                Return ResourceManager.GetString("msgUpdateTocFormatComplete", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgUpdateTocFormatOn() As String
            Get
                Return ResourceManager.GetString("msgUpdateTocFormatOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVersionAlreadyNewest() As String
            Get
                Return ResourceManager.GetString("msgVersionAlreadyNewest", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVersionCurrent() As String
            Get
                Return ResourceManager.GetString("msgVersionCurrent", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVersionDownloadInvalidOperExcept() As String
            Get
                Return ResourceManager.GetString("msgVersionDownloadInvalidOperExcept", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVersionDownloadWebExcept() As String
            Get
                Return ResourceManager.GetString("msgVersionDownloadWebExcept", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVersionIfUpdateOrNot() As String
            Get
                Return ResourceManager.GetString("msgVersionIfUpdateOrNot", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVersionNewest() As String
            Get
                Return ResourceManager.GetString("msgVersionNewest", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVersionNotSupport4InsertCheckBoxWord() As String
            Get
                Return ResourceManager.GetString("msgVersionNotSupport4InsertCheckBoxWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVersionNotSupport4InsertCheckBoxWPS() As String
            Get
                Return ResourceManager.GetString("msgVersionNotSupport4InsertCheckBoxWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVstoAddinInstallFail() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinInstallFail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVstoAddinInstallFailInstallerPathNotExisted() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinInstallFailInstallerPathNotExisted", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVstoAddinInstallFailVstoPathNotExistedWPS() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinInstallFailVstoPathNotExistedWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVstoAddinInstallSuccessWord() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinInstallSuccessWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVstoAddinInstallSuccessWPS() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinInstallSuccessWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVstoAddinUninstallConfirmWord() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinUninstallConfirmWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVstoAddinUninstallConfirmWPS() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinUninstallConfirmWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVstoAddinUninstallFailInstallerPathNotExisted() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinUninstallFailInstallerPathNotExisted", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVstoAddinUninstallFailVstoPathNotExistedWPS() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinUninstallFailVstoPathNotExistedWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVstoAddinUninstallFailWord() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinUninstallFailWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVstoAddinUninstallSuccessWord() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinUninstallSuccessWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVstoAddinUninstallSuccessWPS() As String
            Get
                Return ResourceManager.GetString("msgVstoAddinUninstallSuccessWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgVstorDownloadWebExcept() As String
            Get
                Return ResourceManager.GetString("msgVstorDownloadWebExcept", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgWildcardSearchFormAlreadyOpened() As String
            Get
                Return ResourceManager.GetString("msgWildcardSearchFormAlreadyOpened", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgWrongPlaceRefsEndLoc() As String
            Get
                Return ResourceManager.GetString("msgWrongPlaceRefsEndLoc", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property msgWrongStyle4RefsEndLoc() As String
            Get
                Return ResourceManager.GetString("msgWrongStyle4RefsEndLoc", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property notiTextWord() As String
            Get
                Return ResourceManager.GetString("notiTextWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property notiTextWPS() As String
            Get
                Return ResourceManager.GetString("notiTextWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ofdFilterOpenPhotoFile() As String
            Get
                Return ResourceManager.GetString("ofdFilterOpenPhotoFile", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ofdTitleOpenPhotoFile() As String
            Get
                Return ResourceManager.GetString("ofdTitleOpenPhotoFile", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ofdTitleOpenPhotoFileInFavorites() As String
            Get
                Return ResourceManager.GetString("ofdTitleOpenPhotoFileInFavorites", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property rbTextBotLineAdd() As String
            Get
                Return ResourceManager.GetString("rbTextBotLineAdd", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property rbTextBotLineDel() As String
            Get
                Return ResourceManager.GetString("rbTextBotLineDel", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property rbTextTopLineAdd() As String
            Get
                Return ResourceManager.GetString("rbTextTopLineAdd", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property rbTextTopLineDel() As String
            Get
                Return ResourceManager.GetString("rbTextTopLineDel", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sbarMergingSameRefs() As String
            Get
                Return ResourceManager.GetString("sbarMergingSameRefs", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sbarNotesItemDeleting() As String
            Get
                Return ResourceManager.GetString("sbarNotesItemDeleting", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sbarRefInserting() As String
            Get
                Return ResourceManager.GetString("sbarRefInserting", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sbarRefsItemDeleting() As String
            Get
                Return ResourceManager.GetString("sbarRefsItemDeleting", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sbarRngInserting() As String
            Get
                Return ResourceManager.GetString("sbarRngInserting", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property strStatusReged() As String
            Get
                Return ResourceManager.GetString("strStatusReged", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property strStatusUnreged() As String
            Get
                Return ResourceManager.GetString("strStatusUnreged", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sttLockAspectOff() As String
            Get
                Return ResourceManager.GetString("sttLockAspectOff", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sttLockAspectOn() As String
            Get
                Return ResourceManager.GetString("sttLockAspectOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sttNavSelectOff() As String
            Get
                Return ResourceManager.GetString("sttNavSelectOff", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sttNavSelectOn() As String
            Get
                Return ResourceManager.GetString("sttNavSelectOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sttRecInsCROff() As String
            Get
                Return ResourceManager.GetString("sttRecInsCROff", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sttRecInsCROn() As String
            Get
                Return ResourceManager.GetString("sttRecInsCROn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sttRecInsRngOff() As String
            Get
                Return ResourceManager.GetString("sttRecInsRngOff", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sttRecInsRngOn() As String
            Get
                Return ResourceManager.GetString("sttRecInsRngOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sttShowFieldCode() As String
            Get
                Return ResourceManager.GetString("sttShowFieldCode", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sttShowFieldResult() As String
            Get
                Return ResourceManager.GetString("sttShowFieldResult", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sttShowFig() As String
            Get
                Return ResourceManager.GetString("sttShowFig", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property sttShowFigBorder() As String
            Get
                Return ResourceManager.GetString("sttShowFigBorder", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property textSpace() As String
            Get
                Return ResourceManager.GetString("textSpace", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property textTab() As String
            Get
                Return ResourceManager.GetString("textTab", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextAdd2RibbonWord() As String
            Get
                Return ResourceManager.GetString("tsmiTextAdd2RibbonWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextAdd2RibbonWPS() As String
            Get
                Return ResourceManager.GetString("tsmiTextAdd2RibbonWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextBotLineAdd() As String
            Get
                Return ResourceManager.GetString("tsmiTextBotLineAdd", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextBotLineDel() As String
            Get
                Return ResourceManager.GetString("tsmiTextBotLineDel", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextConsecMerge() As String
            Get
                Return ResourceManager.GetString("tsmiTextConsecMerge", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextConsecUnmerge() As String
            Get
                Return ResourceManager.GetString("tsmiTextConsecUnmerge", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingLvlNNumber() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingLvlNNumber", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingLvlNPara() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingLvlNPara", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingNumLvl1() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingNumLvl1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingNumLvl2() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingNumLvl2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingNumLvl3() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingNumLvl3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingNumLvl4() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingNumLvl4", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingNumLvl5() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingNumLvl5", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingNumLvl6() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingNumLvl6", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingNumLvl7() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingNumLvl7", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingNumLvl8() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingNumLvl8", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingNumLvl9() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingNumLvl9", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingTitleLvl1() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingTitleLvl1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingTitleLvl2() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingTitleLvl2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingTitleLvl3() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingTitleLvl3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingTitleLvl4() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingTitleLvl4", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingTitleLvl5() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingTitleLvl5", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingTitleLvl6() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingTitleLvl6", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingTitleLvl7() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingTitleLvl7", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingTitleLvl8() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingTitleLvl8", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHeadingTitleLvl9() As String
            Get
                Return ResourceManager.GetString("tsmiTextHeadingTitleLvl9", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextHide2Tray() As String
            Get
                Return ResourceManager.GetString("tsmiTextHide2Tray", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextLockAspectOff() As String
            Get
                Return ResourceManager.GetString("tsmiTextLockAspectOff", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextLockAspectOn() As String
            Get
                Return ResourceManager.GetString("tsmiTextLockAspectOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextNavSelectOff() As String
            Get
                Return ResourceManager.GetString("tsmiTextNavSelectOff", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextNavSelectOn() As String
            Get
                Return ResourceManager.GetString("tsmiTextNavSelectOn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextRemove4mRibbonWord() As String
            Get
                Return ResourceManager.GetString("tsmiTextRemove4mRibbonWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextRemove4mRibbonWPS() As String
            Get
                Return ResourceManager.GetString("tsmiTextRemove4mRibbonWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextShow4mTray() As String
            Get
                Return ResourceManager.GetString("tsmiTextShow4mTray", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextShowFieldCode() As String
            Get
                Return ResourceManager.GetString("tsmiTextShowFieldCode", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextShowFieldResult() As String
            Get
                Return ResourceManager.GetString("tsmiTextShowFieldResult", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextShowFig() As String
            Get
                Return ResourceManager.GetString("tsmiTextShowFig", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextShowFigBorder() As String
            Get
                Return ResourceManager.GetString("tsmiTextShowFigBorder", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextSwitch2Word() As String
            Get
                Return ResourceManager.GetString("tsmiTextSwitch2Word", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextSwitch2Wps() As String
            Get
                Return ResourceManager.GetString("tsmiTextSwitch2Wps", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextTopLineAdd() As String
            Get
                Return ResourceManager.GetString("tsmiTextTopLineAdd", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tsmiTextTopLineDel() As String
            Get
                Return ResourceManager.GetString("tsmiTextTopLineDel", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4AddStyle() As String
            Get
                Return ResourceManager.GetString("ttt4AddStyle", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4BmInsert() As String
            Get
                Return ResourceManager.GetString("ttt4BmInsert", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4BmInsertBatch() As String
            Get
                Return ResourceManager.GetString("ttt4BmInsertBatch", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4BmInsertBatchOtherRow() As String
            Get
                Return ResourceManager.GetString("ttt4BmInsertBatchOtherRow", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4BmName() As String
            Get
                Return ResourceManager.GetString("ttt4BmName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4ClearStyles() As String
            Get
                Return ResourceManager.GetString("ttt4ClearStyles", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4ConsecBookmark() As String
            Get
                Return ResourceManager.GetString("ttt4ConsecBookmark", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4ConsecMerge() As String
            Get
                Return ResourceManager.GetString("ttt4ConsecMerge", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4ConsecUnmerge() As String
            Get
                Return ResourceManager.GetString("ttt4ConsecUnmerge", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4ConsecUpdate() As String
            Get
                Return ResourceManager.GetString("ttt4ConsecUpdate", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4CopyChapSecDownward() As String
            Get
                Return ResourceManager.GetString("ttt4CopyChapSecDownward", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4CopyChapSecUpward() As String
            Get
                Return ResourceManager.GetString("ttt4CopyChapSecUpward", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4CopyPara() As String
            Get
                Return ResourceManager.GetString("ttt4CopyPara", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4CopyParaAndSign() As String
            Get
                Return ResourceManager.GetString("ttt4CopyParaAndSign", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4CreateTemplateWord() As String
            Get
                Return ResourceManager.GetString("ttt4CreateTemplateWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4CreateTemplateWPS() As String
            Get
                Return ResourceManager.GetString("ttt4CreateTemplateWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4DeleteStyle() As String
            Get
                Return ResourceManager.GetString("ttt4DeleteStyle", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4EditRefs_Endnote() As String
            Get
                Return ResourceManager.GetString("ttt4EditRefs_Endnote", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4EditRefs_ListParaWord() As String
            Get
                Return ResourceManager.GetString("ttt4EditRefs_ListParaWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4EditRefs_ListParaWord3() As String
            Get
                Return ResourceManager.GetString("ttt4EditRefs_ListParaWord3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4EditRefs_ListParaWPS() As String
            Get
                Return ResourceManager.GetString("ttt4EditRefs_ListParaWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4EditRefsNoNew_ListParaWord() As String
            Get
                Return ResourceManager.GetString("ttt4EditRefsNoNew_ListParaWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4EditRefsNoNew_ListParaWord3() As String
            Get
                Return ResourceManager.GetString("ttt4EditRefsNoNew_ListParaWord3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4EditRefsNoNew_ListParaWPS() As String
            Get
                Return ResourceManager.GetString("ttt4EditRefsNoNew_ListParaWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4EquCaption() As String
            Get
                Return ResourceManager.GetString("ttt4EquCaption", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4FigAdjust() As String
            Get
                Return ResourceManager.GetString("ttt4FigAdjust", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4FigCaption() As String
            Get
                Return ResourceManager.GetString("ttt4FigCaption", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4InsertEndNote() As String
            Get
                Return ResourceManager.GetString("ttt4InsertEndNote", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4InsertFootNote() As String
            Get
                Return ResourceManager.GetString("ttt4InsertFootNote", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4InsertLOF() As String
            Get
                Return ResourceManager.GetString("ttt4InsertLOF", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4InsertLOT() As String
            Get
                Return ResourceManager.GetString("ttt4InsertLOT", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4InsertRef() As String
            Get
                Return ResourceManager.GetString("ttt4InsertRef", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4InsertTOC() As String
            Get
                Return ResourceManager.GetString("ttt4InsertTOC", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4LockAspect3() As String
            Get
                Return ResourceManager.GetString("ttt4LockAspect3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4LockRange() As String
            Get
                Return ResourceManager.GetString("ttt4LockRange", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4MakeSameDimension() As String
            Get
                Return ResourceManager.GetString("ttt4MakeSameDimension", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4MultiFigCap() As String
            Get
                Return ResourceManager.GetString("ttt4MultiFigCap", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4NavSelect3() As String
            Get
                Return ResourceManager.GetString("ttt4NavSelect3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4QuickCaptionWord() As String
            Get
                Return ResourceManager.GetString("ttt4QuickCaptionWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4QuickCaptionWPS() As String
            Get
                Return ResourceManager.GetString("ttt4QuickCaptionWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4rbAbout() As String
            Get
                Return ResourceManager.GetString("ttt4rbAbout", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4rbReg() As String
            Get
                Return ResourceManager.GetString("ttt4rbReg", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4rbSetup() As String
            Get
                Return ResourceManager.GetString("ttt4rbSetup", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4RecInsRng() As String
            Get
                Return ResourceManager.GetString("ttt4RecInsRng", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4RecordLoc() As String
            Get
                Return ResourceManager.GetString("ttt4RecordLoc", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4RecordLoc2() As String
            Get
                Return ResourceManager.GetString("ttt4RecordLoc2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4RecordRef_Rec() As String
            Get
                Return ResourceManager.GetString("ttt4RecordRef_Rec", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4RecordRef_Sel_Ins() As String
            Get
                Return ResourceManager.GetString("ttt4RecordRef_Sel_Ins", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4RegulateLayoutsWord() As String
            Get
                Return ResourceManager.GetString("ttt4RegulateLayoutsWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4RegulateLayoutsWPS() As String
            Get
                Return ResourceManager.GetString("ttt4RegulateLayoutsWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4RegulateRefCR() As String
            Get
                Return ResourceManager.GetString("ttt4RegulateRefCR", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4RegUpdLayoutsWord() As String
            Get
                Return ResourceManager.GetString("ttt4RegUpdLayoutsWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4RegUpdLayoutsWPS() As String
            Get
                Return ResourceManager.GetString("ttt4RegUpdLayoutsWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4ReturnLoc() As String
            Get
                Return ResourceManager.GetString("ttt4ReturnLoc", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4SameRefAddSuffix() As String
            Get
                Return ResourceManager.GetString("ttt4SameRefAddSuffix", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4SameRefDelSuffix() As String
            Get
                Return ResourceManager.GetString("ttt4SameRefDelSuffix", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4SameRefsMerge() As String
            Get
                Return ResourceManager.GetString("ttt4SameRefsMerge", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4SameRefsMergeNoDel() As String
            Get
                Return ResourceManager.GetString("ttt4SameRefsMergeNoDel", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4SelectPara() As String
            Get
                Return ResourceManager.GetString("ttt4SelectPara", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4SelectParaAndSign() As String
            Get
                Return ResourceManager.GetString("ttt4SelectParaAndSign", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4SelectParaSimilarStyle() As String
            Get
                Return ResourceManager.GetString("ttt4SelectParaSimilarStyle", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4ShowRange() As String
            Get
                Return ResourceManager.GetString("ttt4ShowRange", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4SortRefs() As String
            Get
                Return ResourceManager.GetString("ttt4SortRefs", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4TabCapConti() As String
            Get
                Return ResourceManager.GetString("ttt4TabCapConti", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4TabCaption() As String
            Get
                Return ResourceManager.GetString("ttt4TabCaption", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4Templates() As String
            Get
                Return ResourceManager.GetString("ttt4Templates", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4UnlockRange() As String
            Get
                Return ResourceManager.GetString("ttt4UnlockRange", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4UpdateCaptionFormatWord() As String
            Get
                Return ResourceManager.GetString("ttt4UpdateCaptionFormatWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4UpdateCaptionFormatWPS() As String
            Get
                Return ResourceManager.GetString("ttt4UpdateCaptionFormatWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4UpdateLayoutsWord() As String
            Get
                Return ResourceManager.GetString("ttt4UpdateLayoutsWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4UpdateLayoutsWPS() As String
            Get
                Return ResourceManager.GetString("ttt4UpdateLayoutsWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4UpdateTocFormatWord() As String
            Get
                Return ResourceManager.GetString("ttt4UpdateTocFormatWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ttt4UpdateTocFormatWPS() As String
            Get
                Return ResourceManager.GetString("ttt4UpdateTocFormatWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttAddInWordRibbon() As String
            Get
                Return ResourceManager.GetString("tttAddInWordRibbon", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttAddinWpsRibbon() As String
            Get
                Return ResourceManager.GetString("tttAddinWpsRibbon", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttAddTemplate() As String
            Get
                Return ResourceManager.GetString("tttAddTemplate", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttAdjustHeightWord() As String
            Get
                Return ResourceManager.GetString("tttAdjustHeightWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttAdjustHeightWPS() As String
            Get
                Return ResourceManager.GetString("tttAdjustHeightWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttAdjustSizeWord() As String
            Get
                Return ResourceManager.GetString("tttAdjustSizeWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttAdjustSizeWPS() As String
            Get
                Return ResourceManager.GetString("tttAdjustSizeWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttAdjustWidthWord() As String
            Get
                Return ResourceManager.GetString("tttAdjustWidthWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttAdjustWidthWPS() As String
            Get
                Return ResourceManager.GetString("tttAdjustWidthWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttAIChat() As String
            Get
                Return ResourceManager.GetString("tttAIChat", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttAIGenerate() As String
            Get
                Return ResourceManager.GetString("tttAIGenerate", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttApplyTemplate() As String
            Get
                Return ResourceManager.GetString("tttApplyTemplate", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttAutoCapLvl() As String
            Get
                Return ResourceManager.GetString("tttAutoCapLvl", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttAutoCaption() As String
            Get
                Return ResourceManager.GetString("tttAutoCaption", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttAutoCapUpdate() As String
            Get
                Return ResourceManager.GetString("tttAutoCapUpdate", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttAutoChangePicSize() As String
            Get
                Return ResourceManager.GetString("tttAutoChangePicSize", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBmAdd() As String
            Get
                Return ResourceManager.GetString("tttBmAdd", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBmFormBtnDelete() As String
            Get
                Return ResourceManager.GetString("tttBmFormBtnDelete", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBmFormBtnGoto() As String
            Get
                Return ResourceManager.GetString("tttBmFormBtnGoto", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBmFormBtnRefresh() As String
            Get
                Return ResourceManager.GetString("tttBmFormBtnRefresh", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBmFormBtnUpdate() As String
            Get
                Return ResourceManager.GetString("tttBmFormBtnUpdate", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBmFormCboSearch() As String
            Get
                Return ResourceManager.GetString("tttBmFormCboSearch", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBmShowList() As String
            Get
                Return ResourceManager.GetString("tttBmShowList", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBottomLine() As String
            Get
                Return ResourceManager.GetString("tttBottomLine", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBtnDelNote() As String
            Get
                Return ResourceManager.GetString("tttBtnDelNote", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBtnInsertCircledNum() As String
            Get
                Return ResourceManager.GetString("tttBtnInsertCircledNum", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBtnInsertEndnote() As String
            Get
                Return ResourceManager.GetString("tttBtnInsertEndnote", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBtnInsertFootnote() As String
            Get
                Return ResourceManager.GetString("tttBtnInsertFootnote", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBtnNoteJump() As String
            Get
                Return ResourceManager.GetString("tttBtnNoteJump", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBtnSortEntCircledNum() As String
            Get
                Return ResourceManager.GetString("tttBtnSortEntCircledNum", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBtnSortFntCircledNum() As String
            Get
                Return ResourceManager.GetString("tttBtnSortFntCircledNum", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBtnSortSeqCircledNum() As String
            Get
                Return ResourceManager.GetString("tttBtnSortSeqCircledNum", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttBtnToggleFieldCodes() As String
            Get
                Return ResourceManager.GetString("tttBtnToggleFieldCodes", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttChapNumContiPrev() As String
            Get
                Return ResourceManager.GetString("tttChapNumContiPrev", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttChapNumLegal() As String
            Get
                Return ResourceManager.GetString("tttChapNumLegal", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttChapNumStartAtOne() As String
            Get
                Return ResourceManager.GetString("tttChapNumStartAtOne", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttChapNumStyleArabic() As String
            Get
                Return ResourceManager.GetString("tttChapNumStyleArabic", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttChapNumStyleChinese() As String
            Get
                Return ResourceManager.GetString("tttChapNumStyleChinese", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttChkAutoIncre() As String
            Get
                Return ResourceManager.GetString("tttChkAutoIncre", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttChkNoNum() As String
            Get
                Return ResourceManager.GetString("tttChkNoNum", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttChkSeqField() As String
            Get
                Return ResourceManager.GetString("tttChkSeqField", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttChkSuperScript() As String
            Get
                Return ResourceManager.GetString("tttChkSuperScript", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttCircledNum() As String
            Get
                Return ResourceManager.GetString("tttCircledNum", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttClearTextNum() As String
            Get
                Return ResourceManager.GetString("tttClearTextNum", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttColorButtonBG() As String
            Get
                Return ResourceManager.GetString("tttColorButtonBG", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttConvert2Normal() As String
            Get
                Return ResourceManager.GetString("tttConvert2Normal", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttConvert2ThreeLine() As String
            Get
                Return ResourceManager.GetString("tttConvert2ThreeLine", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttConvertAutoNum2Text() As String
            Get
                Return ResourceManager.GetString("tttConvertAutoNum2Text", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttDelConsecEmptyParas() As String
            Get
                Return ResourceManager.GetString("tttDelConsecEmptyParas", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttDelConsecSpaces() As String
            Get
                Return ResourceManager.GetString("tttDelConsecSpaces", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttDelEmptyParas() As String
            Get
                Return ResourceManager.GetString("tttDelEmptyParas", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttDelRef() As String
            Get
                Return ResourceManager.GetString("tttDelRef", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttDelSpaces() As String
            Get
                Return ResourceManager.GetString("tttDelSpaces", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttDelTemplate() As String
            Get
                Return ResourceManager.GetString("tttDelTemplate", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttDissertation() As String
            Get
                Return ResourceManager.GetString("tttDissertation", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttDissertationDetail() As String
            Get
                Return ResourceManager.GetString("tttDissertationDetail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttElectronicResource() As String
            Get
                Return ResourceManager.GetString("tttElectronicResource", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttElectronicResourceDetail() As String
            Get
                Return ResourceManager.GetString("tttElectronicResourceDetail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttEnabledAfterAddinStarted() As String
            Get
                Return ResourceManager.GetString("tttEnabledAfterAddinStarted", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttEqCapLblTrailing() As String
            Get
                Return ResourceManager.GetString("tttEqCapLblTrailing", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttExpandForm() As String
            Get
                Return ResourceManager.GetString("tttExpandForm", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttExpandGroup() As String
            Get
                Return ResourceManager.GetString("tttExpandGroup", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttExpandItem() As String
            Get
                Return ResourceManager.GetString("tttExpandItem", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttExpandLblExpAppendixHeadFail() As String
            Get
                Return ResourceManager.GetString("tttExpandLblExpAppendixHeadFail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttExpandLblExpChapSecFail() As String
            Get
                Return ResourceManager.GetString("tttExpandLblExpChapSecFail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttExpandLblExpRefsListFail() As String
            Get
                Return ResourceManager.GetString("tttExpandLblExpRefsListFail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttExpandLblExpTocFail() As String
            Get
                Return ResourceManager.GetString("tttExpandLblExpTocFail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttExportLayout() As String
            Get
                Return ResourceManager.GetString("tttExportLayout", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttFieldsAppendixHead() As String
            Get
                Return ResourceManager.GetString("tttFieldsAppendixHead", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttFieldsConvert2Text() As String
            Get
                Return ResourceManager.GetString("tttFieldsConvert2Text", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttFieldsHeading() As String
            Get
                Return ResourceManager.GetString("tttFieldsHeading", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttFieldsLock() As String
            Get
                Return ResourceManager.GetString("tttFieldsLock", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttFieldsShowCode() As String
            Get
                Return ResourceManager.GetString("tttFieldsShowCode", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttFieldsShowResult() As String
            Get
                Return ResourceManager.GetString("tttFieldsShowResult", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttFieldsUnlock() As String
            Get
                Return ResourceManager.GetString("tttFieldsUnlock", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttFieldsUpdate() As String
            Get
                Return ResourceManager.GetString("tttFieldsUpdate", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttFigCapLblTrailing() As String
            Get
                Return ResourceManager.GetString("tttFigCapLblTrailing", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttFigCapNumTrailing() As String
            Get
                Return ResourceManager.GetString("tttFigCapNumTrailing", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttFillOtherHeadings() As String
            Get
                Return ResourceManager.GetString("tttFillOtherHeadings", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttFilterUnrefed() As String
            Get
                Return ResourceManager.GetString("tttFilterUnrefed", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttFormatSettings() As String
            Get
                Return ResourceManager.GetString("tttFormatSettings", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttHeaderAppendixHead1() As String
            Get
                Return ResourceManager.GetString("tttHeaderAppendixHead1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttHeaderAppendixHeadSwitch() As String
            Get
                Return ResourceManager.GetString("tttHeaderAppendixHeadSwitch", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttHeaderAppendixHeadSwitchPrompt() As String
            Get
                Return ResourceManager.GetString("tttHeaderAppendixHeadSwitchPrompt", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttHeaderAppendixHeadSwitchPromptA() As String
            Get
                Return ResourceManager.GetString("tttHeaderAppendixHeadSwitchPromptA", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttHeaderHeading1() As String
            Get
                Return ResourceManager.GetString("tttHeaderHeading1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttHeaderHeadingSwitch() As String
            Get
                Return ResourceManager.GetString("tttHeaderHeadingSwitch", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttHeaderHeadingSwitchPrompt() As String
            Get
                Return ResourceManager.GetString("tttHeaderHeadingSwitchPrompt", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttHeaderHeadingSwitchPromptA() As String
            Get
                Return ResourceManager.GetString("tttHeaderHeadingSwitchPromptA", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttHeadingLvlNBatSelNum() As String
            Get
                Return ResourceManager.GetString("tttHeadingLvlNBatSelNum", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttHeadingLvlNBatSelPara() As String
            Get
                Return ResourceManager.GetString("tttHeadingLvlNBatSelPara", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttImportLayout() As String
            Get
                Return ResourceManager.GetString("tttImportLayout", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttImportPicSizeWord() As String
            Get
                Return ResourceManager.GetString("tttImportPicSizeWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttImportPicSizeWPS() As String
            Get
                Return ResourceManager.GetString("tttImportPicSizeWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttIntroPWS() As String
            Get
                Return ResourceManager.GetString("tttIntroPWS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttIntroTMK() As String
            Get
                Return ResourceManager.GetString("tttIntroTMK", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttJournalSub() As String
            Get
                Return ResourceManager.GetString("tttJournalSub", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttJournalSubDetail() As String
            Get
                Return ResourceManager.GetString("tttJournalSubDetail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttLargeCircle() As String
            Get
                Return ResourceManager.GetString("tttLargeCircle", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttLoadStyles() As String
            Get
                Return ResourceManager.GetString("tttLoadStyles", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttLongCircle() As String
            Get
                Return ResourceManager.GetString("tttLongCircle", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttLstSettings1() As String
            Get
                Return ResourceManager.GetString("tttLstSettings1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttLstSettings2() As String
            Get
                Return ResourceManager.GetString("tttLstSettings2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttMakeSameHeight() As String
            Get
                Return ResourceManager.GetString("tttMakeSameHeight", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttMakeSameScale() As String
            Get
                Return ResourceManager.GetString("tttMakeSameScale", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttMakeSameSize() As String
            Get
                Return ResourceManager.GetString("tttMakeSameSize", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttMakeSameWidth() As String
            Get
                Return ResourceManager.GetString("tttMakeSameWidth", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttMirrorPage() As String
            Get
                Return ResourceManager.GetString("tttMirrorPage", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttMonograph() As String
            Get
                Return ResourceManager.GetString("tttMonograph", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttMonographDetail() As String
            Get
                Return ResourceManager.GetString("tttMonographDetail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttMultiFigSeparateCap() As String
            Get
                Return ResourceManager.GetString("tttMultiFigSeparateCap", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttMultiFigShareCap() As String
            Get
                Return ResourceManager.GetString("tttMultiFigShareCap", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttNewspaperSub() As String
            Get
                Return ResourceManager.GetString("tttNewspaperSub", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttNewspaperSubDetail() As String
            Get
                Return ResourceManager.GetString("tttNewspaperSubDetail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttNumberStyle() As String
            Get
                Return ResourceManager.GetString("tttNumberStyle", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttOtherRef() As String
            Get
                Return ResourceManager.GetString("tttOtherRef", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttOtherRefDetail() As String
            Get
                Return ResourceManager.GetString("tttOtherRefDetail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttPaperCollection() As String
            Get
                Return ResourceManager.GetString("tttPaperCollection", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttPaperCollectionDetail() As String
            Get
                Return ResourceManager.GetString("tttPaperCollectionDetail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttParaClear() As String
            Get
                Return ResourceManager.GetString("tttParaClear", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttParaInsertParaSign4Replace() As String
            Get
                Return ResourceManager.GetString("tttParaInsertParaSign4Replace", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttParaPasteAndClear() As String
            Get
                Return ResourceManager.GetString("tttParaPasteAndClear", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttParaSign4Replace() As String
            Get
                Return ResourceManager.GetString("tttParaSign4Replace", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttPasteData() As String
            Get
                Return ResourceManager.GetString("tttPasteData", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttPatent() As String
            Get
                Return ResourceManager.GetString("tttPatent", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttPatentDetail() As String
            Get
                Return ResourceManager.GetString("tttPatentDetail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttPnlScreen() As String
            Get
                Return ResourceManager.GetString("tttPnlScreen", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttReport() As String
            Get
                Return ResourceManager.GetString("tttReport", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttReportDetail() As String
            Get
                Return ResourceManager.GetString("tttReportDetail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttReturnRefCRLoc() As String
            Get
                Return ResourceManager.GetString("tttReturnRefCRLoc", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSelectAllFigs() As String
            Get
                Return ResourceManager.GetString("tttSelectAllFigs", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSelectAllRefs() As String
            Get
                Return ResourceManager.GetString("tttSelectAllRefs", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSelectAllTabs() As String
            Get
                Return ResourceManager.GetString("tttSelectAllTabs", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSelectChapSec() As String
            Get
                Return ResourceManager.GetString("tttSelectChapSec", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSelectLayout() As String
            Get
                Return ResourceManager.GetString("tttSelectLayout", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSelectTextNum() As String
            Get
                Return ResourceManager.GetString("tttSelectTextNum", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSelectTextNumPara() As String
            Get
                Return ResourceManager.GetString("tttSelectTextNumPara", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSetupFormGrpsDisable() As String
            Get
                Return ResourceManager.GetString("tttSetupFormGrpsDisable", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttShowFig() As String
            Get
                Return ResourceManager.GetString("tttShowFig", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttShowFigBorder() As String
            Get
                Return ResourceManager.GetString("tttShowFigBorder", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttShowHidden() As String
            Get
                Return ResourceManager.GetString("tttShowHidden", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttShrinkGroup() As String
            Get
                Return ResourceManager.GetString("tttShrinkGroup", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttShrinkItem() As String
            Get
                Return ResourceManager.GetString("tttShrinkItem", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSrFormBtnCopy() As String
            Get
                Return ResourceManager.GetString("tttSrFormBtnCopy", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSrFormBtnImport() As String
            Get
                Return ResourceManager.GetString("tttSrFormBtnImport", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSrFormBtnRefresh() As String
            Get
                Return ResourceManager.GetString("tttSrFormBtnRefresh", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttStandard() As String
            Get
                Return ResourceManager.GetString("tttStandard", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttStandardDetail() As String
            Get
                Return ResourceManager.GetString("tttStandardDetail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSuportEmail() As String
            Get
                Return ResourceManager.GetString("tttSuportEmail", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSwitchCell() As String
            Get
                Return ResourceManager.GetString("tttSwitchCell", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSwitchColumn() As String
            Get
                Return ResourceManager.GetString("tttSwitchColumn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSwitchInsertFntEntBtn() As String
            Get
                Return ResourceManager.GetString("tttSwitchInsertFntEntBtn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSwitchRecordReturnLocBtn() As String
            Get
                Return ResourceManager.GetString("tttSwitchRecordReturnLocBtn", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttSwitchRow() As String
            Get
                Return ResourceManager.GetString("tttSwitchRow", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttTabCapLblTrailing() As String
            Get
                Return ResourceManager.GetString("tttTabCapLblTrailing", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttTabCapNumTrailing() As String
            Get
                Return ResourceManager.GetString("tttTabCapNumTrailing", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttThesesCheck() As String
            Get
                Return ResourceManager.GetString("tttThesesCheck", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttThesesModify() As String
            Get
                Return ResourceManager.GetString("tttThesesModify", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttThreeLineTab() As String
            Get
                Return ResourceManager.GetString("tttThreeLineTab", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttTocLvl() As String
            Get
                Return ResourceManager.GetString("tttTocLvl", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttToggleIndent() As String
            Get
                Return ResourceManager.GetString("tttToggleIndent", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttTopBotLines() As String
            Get
                Return ResourceManager.GetString("tttTopBotLines", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttTopLine() As String
            Get
                Return ResourceManager.GetString("tttTopLine", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttTxtSeqName() As String
            Get
                Return ResourceManager.GetString("tttTxtSeqName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttWildcardSearchWord() As String
            Get
                Return ResourceManager.GetString("tttWildcardSearchWord", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property tttWildcardSearchWPS() As String
            Get
                Return ResourceManager.GetString("tttWildcardSearchWPS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property txtCapPlaceHolder() As String
            Get
                Return ResourceManager.GetString("txtCapPlaceHolder", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property txtDocument() As String
            Get
                Return ResourceManager.GetString("txtDocument", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property txtEndNote() As String
            Get
                Return ResourceManager.GetString("txtEndNote", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property txtFootNote() As String
            Get
                Return ResourceManager.GetString("txtFootNote", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property txtNone() As String
            Get
                Return ResourceManager.GetString("txtNone", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property txtSection() As String
            Get
                Return ResourceManager.GetString("txtSection", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property txtSelected() As String
            Get
                Return ResourceManager.GetString("txtSelected", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property txtTextCopyPrefix() As String
            Get
                Return ResourceManager.GetString("txtTextCopyPrefix", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property typeTextLastPageBMprompt() As String
            Get
                Return ResourceManager.GetString("typeTextLastPageBMprompt", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property typeTextLastPageBMprompt2() As String
            Get
                Return ResourceManager.GetString("typeTextLastPageBMprompt2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property typeTextParaContent4Paper() As String
            Get
                Return ResourceManager.GetString("typeTextParaContent4Paper", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property typeTextParaContent4Thesis() As String
            Get
                Return ResourceManager.GetString("typeTextParaContent4Thesis", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Ver4Word() As String
            Get
                Return ResourceManager.GetString("Ver4Word", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Ver4WPS() As String
            Get
                Return ResourceManager.GetString("Ver4WPS", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

' Ties the form to the Word or WPS automation object `wdObj`. It records hidden bookmarks for
' cross-reference targets, finds the hidden bookmark that marks the selected paragraph, reads
' APA-style years and author text, and wraps circled-number insertion with pre/post hooks and
' error messages. Results are passed through form fields rather than return values: `curBmName`,
' `curBmName2`, `refType`, `curApaYear` and `acPrepStat` are written here and read by other
' members of the form. `wpsVersion` chooses between the WPS and Word paths, and WPS skips the
' Word-only undo-record calls. Smaller helpers cover autostart in the registry, folder write
' checks, UI culture, template lookup and the click-through window style.
Imports System.Deployment.Application
Imports System.Runtime.InteropServices
Imports System.IO
Imports Microsoft.Office.Interop

Imports DrawArea
Imports System.Threading
Imports System.Globalization
Imports System.Windows.Automation
Imports System.Security.Principal
Imports System.Security.AccessControl

Imports TextControlBoxNS
Imports leetgithub.ModShellSort

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set once the form has loaded; until then `UpdateRegistry4AutoStart` writes nothing, so
    ''' settings applied during start-up leave the registry alone.
    ''' </summary>
    Private isMeLoaded As Boolean

    ''' <summary>
    ''' Name of the open custom undo record, saved by `CustomRecordPause` so that
    ''' `CustomRecordResume` can reopen a record under the same name.
    ''' </summary>
    Private curRecordName As String
    ''' <summary>
    ''' Four-digit text from the last year match in a reference paragraph, or an empty string when
    ''' the paragraph has none.
    ''' </summary>
    Private curApaYear As String
    ''' <summary>
    ''' Name of the bookmark most recently added by the recording methods; the two-paragraph case
    ''' also fills `curBmName2`.
    ''' </summary>
    Private curBmName As String
    Private curBmName2 As String
    Private refType As CrossRefType
    Private acPrepStat As AutoCapPrepStat



    ''' <summary>
    ''' Dispatches to the WPS or Word recording routine, since the two hosts need different
    ''' handling.
    ''' </summary>
    Private Sub RecordRef()
        If wpsVersion Then
            RecordRefWPS()
        Else
            RecordRefWord()
        End If
    End Sub

    ''' <summary>
    ''' Copies the selection to the clipboard before `RenewBmInRng` updates the bookmarks inside
    ''' that same range.
    ''' </summary>
    Private Sub RecordRng()
        With wdObj.Selection
            '08052014
            .Range.Copy()
            RenewBmInRng(.Range)
        End With
    End Sub
    ''' <summary>
    ''' Looks only at the first field in the range. That field's result is widened by one character,
    ''' so an inline shape directly after the field also counts; if either holds an inline shape,
    ''' the number is drawn as a circled glyph and the function returns True. With no fields it
    ''' returns False.
    ''' </summary>
    Private Function IsEndnoteCircledNum(rng As Microsoft.Office.Interop.Word.Range) As Boolean
        With rng
            Dim flds As Word.Fields
            flds = .Fields
            If flds.Count <> 0 Then
                Dim fldRng = flds.Item(1).Result.Duplicate
                fldRng.MoveEnd(Microsoft.Office.Interop.Word.WdUnits.wdCharacter, 1)
                If fldRng.InlineShapes.Count = 0 Then  ' this is NOT a Circled number
                Else
                    Return True ' this IS a Circled number
                End If
            End If
        End With
        Return False
    End Function
    ''' <summary>
    ''' Formats the text box of a continued table caption: centred single-spaced text with no
    ''' indents or spacing, no border, no text wrapping, bottom anchoring, no bottom margin and a
    ''' white fill. Any COM error is swallowed, so formatting that ran before the failing step stays
    ''' applied.
    ''' </summary>
    Private Sub SetShapeFormat4TabCapConti(sha As Microsoft.Office.Interop.Word.Shape)
        Try
            With sha
                With .TextFrame.TextRange.ParagraphFormat
                    .FirstLineIndent = 0
                    .SpaceBefore = 0
                    .SpaceAfter = 0
                    .LineSpacingRule = Microsoft.Office.Interop.Word.WdLineSpacing.wdLineSpaceSingle
                    .Alignment = Microsoft.Office.Interop.Word.WdParagraphAlignment.wdAlignParagraphCenter
                    ' Office tri-state True is -1, so this turns off snapping to the document
                    ' grid.
                    .DisableLineHeightGrid = -1
                End With
                .Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
                .WrapFormat.Type = Microsoft.Office.Interop.Word.WdWrapType.wdWrapNone
                .TextFrame.VerticalAnchor = Microsoft.Office.Core.MsoVerticalAnchor.msoAnchorBottom
                .TextFrame.MarginBottom = 0
                .Fill.ForeColor.RGB = ColorTranslator.ToOle(Color.White)
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Bookmarks caption text for a continued table. One paragraph gets one `_TadTxt` bookmark;
    ''' otherwise only the first two paragraphs are bookmarked, using consecutive serial numbers.
    ''' For example, serial 41 gives `_TadTxt41` in `curBmName` and `_TadTxt42` in `curBmName2`.
    ''' </summary>
    Private Sub RecordTadTxt4TabCapConti(ByVal rng As Microsoft.Office.Interop.Word.Range)
        '04262015
        Dim bm As Microsoft.Office.Interop.Word.Bookmark
        With rng.Paragraphs
            Dim pCnt As Integer = .Count
            If pCnt = 1 Then
                Dim TadTxtSerialtNum As UInt64 = GetBmSerialNum()
                Dim ParaRng As Microsoft.Office.Interop.Word.Range = .Item(1).Range
                ' Trims the paragraph mark so the bookmark covers only the visible text.
                ParaRng.MoveEnd(Microsoft.Office.Interop.Word.WdUnits.wdCharacter, -1)
                curBmName = "_TadTxt" & TadTxtSerialtNum.ToString
                bm = rng.Document.Bookmarks.Add(curBmName, ParaRng)
            Else
                Dim TadTxtSerialtNum As UInt64 = GetBmSerialNum()
                Dim ParaRng As Microsoft.Office.Interop.Word.Range = .Item(1).Range
                ParaRng.MoveEnd(Microsoft.Office.Interop.Word.WdUnits.wdCharacter, -1)
                curBmName = "_TadTxt" & TadTxtSerialtNum.ToString
                bm = rng.Document.Bookmarks.Add(curBmName, ParaRng)

                TadTxtSerialtNum += 1

                ParaRng = .Item(2).Range
                ParaRng.MoveEnd(Microsoft.Office.Interop.Word.WdUnits.wdCharacter, -1)
                curBmName2 = "_TadTxt" & TadTxtSerialtNum.ToString
                bm = rng.Document.Bookmarks.Add(curBmName2, ParaRng)
            End If
        End With

    End Sub
    ''' <summary>
    ''' Marks the whole current selection as a text cross-reference target and stores the bookmark
    ''' name for later reference insertion.
    ''' </summary>
    Private Sub RecordTadTxt(ByVal serialNum As String)
        Dim sel As Microsoft.Office.Interop.Word.Selection = wdObj.Selection

        refType = CrossRefType.Text
        curBmName = "_TadTxt" & serialNum
        sel.Application.ActiveDocument.Bookmarks.Add(curBmName, sel.Range)

        sel = Nothing
    End Sub
    ''' <summary>
    ''' A Range-based Find redefines the searched range to the match, so after a hit `paraRng` holds
    ''' just the four digits. Searching backward with `wdFindStop` finds the last four-digit run in
    ''' the paragraph, e.g. "2015" in "Li, X. (2015). Title".
    ''' </summary>
    Private Sub GetYearOfApa(ByVal rng As Microsoft.Office.Interop.Word.Range)
        Dim paraRng As Microsoft.Office.Interop.Word.Range = rng.Paragraphs(1).Range
        With paraRng
            Dim str As String
            str = "[0-9]{4,4}"
            With .Find
                .ClearFormatting()
                .Text = str
                .MatchWildcards = True

                .Forward = False
                .Wrap = Microsoft.Office.Interop.Word.WdFindWrap.wdFindStop
                If .Execute() Then
                    '08312015
                    curApaYear = paraRng.Text
                Else
                    curApaYear = ""
                End If
            End With
        End With
    End Sub
    ''' <summary>
    ''' Does two searches on separate duplicates of the first paragraph. The first sets `curApaYear`
    ''' exactly as `GetYearOfApa` does. The second searches forward for the first run of
    ''' non-punctuation followed by an ASCII or full-width `.,;:`, and returns that run without the
    ''' punctuation. For example, "Smith, J. (2010)." returns the range "Smith". If no such
    ''' punctuation exists, it returns Nothing.
    ''' </summary>
    Private Function GetRngAndYearOfApa(ByVal rng As Microsoft.Office.Interop.Word.Range) As Microsoft.Office.Interop.Word.Range
        Dim YearOfApaRng As Microsoft.Office.Interop.Word.Range
        With rng.Paragraphs(1).Range
            Dim str As String
            YearOfApaRng = .Duplicate
            str = "[0-9]{4,4}"
            With YearOfApaRng.Find
                .ClearFormatting()
                .Text = str
                .MatchWildcards = True

                .Forward = False
                .Wrap = Microsoft.Office.Interop.Word.WdFindWrap.wdFindStop
                If .Execute() Then
                    '08312015
                    curApaYear = YearOfApaRng.Text
                Else
                    curApaYear = ""
                End If
            End With

            ' cut and which occurs earlier, "." "," ";" ":" "．" "，" "；" "："
            YearOfApaRng = .Duplicate
            With YearOfApaRng.Find
                .ClearFormatting()
                .Text = "[!.,;:．，；：]{1,}[.,;:．，；：]"
                .MatchWildcards = True

                .Forward = True
                .Wrap = Microsoft.Office.Interop.Word.WdFindWrap.wdFindStop
                If .Execute() Then
                    YearOfApaRng.MoveEnd(Microsoft.Office.Interop.Word.WdUnits.wdCharacter, -1)
                    Return YearOfApaRng
                End If
            End With
        End With
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the first `_Tad` bookmark in the selected paragraph. If that first `_Tad` bookmark
    ''' is `_TadCon` or `_TadTxt`, the search ends with Nothing instead. A selection inside
    ''' footnotes or endnotes also yields Nothing.
    ''' </summary>
    Private Function GetSelectionParaTadBookmarkWPS() As Microsoft.Office.Interop.Word.Bookmark
        Dim sel As Microsoft.Office.Interop.Word.Selection = wdObj.Selection
        If sel.Endnotes.Count <> 0 OrElse sel.Footnotes.Count <> 0 Then
            Return Nothing
        End If
        sel = Nothing
        Dim sTad = "_Tad", sTadCon = "_TadCon", sTadTxt = "_TadTxt", BmName As String
        ' Bookmarks whose names start with an underscore are hidden and only enumerated while
        ' `ShowHidden` is True; every exit path switches it back off.
        wdObj.ActiveDocument.Bookmarks.ShowHidden = True
        For Each bm As Microsoft.Office.Interop.Word.Bookmark In wdObj.Selection.Paragraphs(1).Range.Bookmarks
            BmName = bm.Name
            If BmName.StartsWith(sTad) Then
                ' `_TadCon` and `_TadTxt` also start with `_Tad`, so they must be excluded after
                ' the prefix match.
                If BmName.StartsWith(sTadCon) OrElse BmName.StartsWith(sTadTxt) Then
                    wdObj.ActiveDocument.Bookmarks.ShowHidden = False
                    Return Nothing
                End If
                wdObj.ActiveDocument.Bookmarks.ShowHidden = False
                Return bm
            End If
        Next
        wdObj.ActiveDocument.Bookmarks.ShowHidden = False
        Return Nothing
    End Function
    ''' <summary>
    ''' The Word variant searches the paragraph without its final mark, and it also accepts `_Ref`
    ''' bookmarks. The first bookmark carrying either prefix decides the result. The note check is
    ''' retried in reverse order if the first attempt raises, and a second failure just carries on.
    ''' </summary>
    Private Function GetSelectionParaTadBookmarkWord() As Microsoft.Office.Interop.Word.Bookmark
        Dim sel As Microsoft.Office.Interop.Word.Selection = wdObj.Selection
        Try
            If sel.Endnotes.Count <> 0 OrElse sel.Footnotes.Count <> 0 Then
                Return Nothing
            End If
        Catch ex As Exception

            Try
                If sel.Footnotes.Count <> 0 OrElse sel.Endnotes.Count <> 0 Then
                    Return Nothing
                End If
            Catch ex2 As Exception

            End Try
        End Try
        sel = Nothing

        Dim startIdx As Integer
        Dim paraEndIdx As Integer
        Dim paraRng As Microsoft.Office.Interop.Word.Range = wdObj.Selection.Paragraphs(1).Range
        startIdx = paraRng.Start
        paraEndIdx = paraRng.End
        ' Ends one character early, so bookmarks that touch only the paragraph mark are ignored.
        Dim nonCrLfRng As Microsoft.Office.Interop.Word.Range = wdObj.ActiveDocument.Range(startIdx, paraEndIdx - 1)

        Dim sRef = "_Ref", sTad = "_Tad", sTadCon = "_TadCon", sTadTxt = "_TadTxt", BmName As String
        wdObj.ActiveDocument.Bookmarks.ShowHidden = True
        For Each bm As Microsoft.Office.Interop.Word.Bookmark In nonCrLfRng.Bookmarks
            BmName = bm.Name

            ' do not know why...but this statement resolved the flickering thing
            If BmName.StartsWith(sRef) Then
                wdObj.ActiveDocument.Bookmarks.ShowHidden = False
                Return bm
            End If

            If BmName.StartsWith(sTad) Then
                If BmName.StartsWith(sTadCon) OrElse BmName.StartsWith(sTadTxt) Then
                    wdObj.ActiveDocument.Bookmarks.ShowHidden = False
                    Return Nothing
                End If
                wdObj.ActiveDocument.Bookmarks.ShowHidden = False
                Return bm
            End If
        Next
        wdObj.ActiveDocument.Bookmarks.ShowHidden = False
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns a new paragraph range, not the selection, so trimming the paragraph mark does not
    ''' move the user's selection.
    ''' </summary>
    Private Function GetSelectionParaText() As String
        With wdObj.Selection.Paragraphs(1).Range
            .MoveEnd(Microsoft.Office.Interop.Word.WdUnits.wdCharacter, -1)
            Return .Text
        End With
    End Function
    Private Function GetSelectionParaListString() As String
        Return wdObj.Selection.Paragraphs(1).Range.ListFormat.ListString
    End Function
    ''' <summary>
    ''' Maps the reference type to a bookmark prefix; every type other than caption, heading or
    ''' numbered item falls to `_TadPag`. It returns the first bookmark in the selected paragraph
    ''' with that prefix, or Nothing.
    ''' </summary>
    Private Function GetSelectionParaTadBookmarkByRefType(ByVal refType As CrossRefType) As Microsoft.Office.Interop.Word.Bookmark
        Dim sTad As String
        Select Case refType
            Case CrossRefType.Caption
                sTad = "_TadCap"
            Case CrossRefType.Heading
                sTad = "_TadHea"
            Case CrossRefType.NumberedItem
                sTad = "_TadItm"
            Case Else
                sTad = "_TadPag"
        End Select
        wdObj.ActiveDocument.Bookmarks.ShowHidden = True
        For Each bm As Microsoft.Office.Interop.Word.Bookmark In wdObj.Selection.Paragraphs(1).Range.Bookmarks
            If bm.Name.StartsWith(sTad) Then
                wdObj.ActiveDocument.Bookmarks.ShowHidden = False
                Return bm
            End If
        Next
        wdObj.ActiveDocument.Bookmarks.ShowHidden = False
        Return Nothing
    End Function
    ''' <summary>
    ''' Same lookup as the overload above, but for a paragraph supplied by the caller instead of the
    ''' selection's first paragraph.
    ''' </summary>
    Private Function GetSelectionParaTadBookmarkByRefType(ByVal refType As CrossRefType, ByVal para As Microsoft.Office.Interop.Word.Paragraph) As Microsoft.Office.Interop.Word.Bookmark
        '08062015
        Dim sTad As String
        Select Case refType
            Case CrossRefType.Caption
                sTad = "_TadCap"
            Case CrossRefType.Heading
                sTad = "_TadHea"
            Case CrossRefType.NumberedItem
                sTad = "_TadItm"
            Case Else
                sTad = "_TadPag"
        End Select
        wdObj.ActiveDocument.Bookmarks.ShowHidden = True
        For Each bm As Microsoft.Office.Interop.Word.Bookmark In para.Range.Bookmarks
            If bm.Name.StartsWith(sTad) Then
                wdObj.ActiveDocument.Bookmarks.ShowHidden = False
                Return bm
            End If
        Next
        wdObj.ActiveDocument.Bookmarks.ShowHidden = False
        Return Nothing
    End Function
    ''' <summary>
    ''' Classifies the character at the start of `prevRng`, reached by stepping one character back
    ''' and then one forward. The first match wins, in this order: inline picture, table, then
    ''' equation. If `prevRng` has nothing before it, the status becomes NonPrepared; if the forward
    ''' step fails, the status is left unchanged.
    ''' </summary>
    Private Sub SetAutoCapPreparationStatus(ByVal sel As Microsoft.Office.Interop.Word.Selection)
        Dim charRng As Microsoft.Office.Interop.Word.Range = prevRng.Previous(Microsoft.Office.Interop.Word.WdUnits.wdCharacter)
        If IsNothing(charRng) Then
            acPrepStat = AutoCapPrepStat.AcNonPrepared
            Exit Sub
        Else
            charRng = charRng.Next(Microsoft.Office.Interop.Word.WdUnits.wdCharacter)
            If IsNothing(charRng) Then
                Exit Sub
            End If
            If charRng.InlineShapes.Count <> 0 Then
                acPrepStat = AutoCapPrepStat.AcFigPrepared
            ElseIf charRng.Tables.Count <> 0 Then
                acPrepStat = AutoCapPrepStat.AcTabPrepared
            ElseIf charRng.OMaths.Count <> 0 Then
                acPrepStat = AutoCapPrepStat.AcEquPrepared
            Else
                acPrepStat = AutoCapPrepStat.AcNonPrepared
            End If
            Return
        End If
    End Sub

    ''' <summary>
    ''' The four size menu items share `MakeSameDimension4` and differ only in the mode passed.
    ''' </summary>
    Private Sub tsmiMakeSameHeight_Click(sender As Object, e As EventArgs) Handles tsmiMakeSameHeight.Click
        MakeSameDimension4(sender, MakeSameDimension.MakeSameHeight)
    End Sub
    Private Sub tsmiMakeSameWidth_Click(sender As Object, e As EventArgs) Handles tsmiMakeSameWidth.Click
        MakeSameDimension4(sender, MakeSameDimension.MakeSameWidth)
    End Sub
    Private Sub tsmiMakeSameSize_Click(sender As Object, e As EventArgs) Handles tsmiMakeSameSize.Click
        MakeSameDimension4(sender, MakeSameDimension.MakeSameSize)
    End Sub
    Private Sub tsmiMakeSameScale_Click(sender As Object, e As EventArgs) Handles tsmiMakeSameScale.Click
        MakeSameDimension4(sender, MakeSameDimension.MakeSameScale)
    End Sub
    Private Sub tsmiShareFigCap_Click(sender As Object, e As EventArgs) Handles tsmiShareFigCap.Click
        '04202015
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        ' Registers the OLE message filter only for the duration of the Word/WPS automation call,
        ' and revokes it afterwards.
        OleMessageFilter.Register()
        MFLShareFigCap()
        OleMessageFilter.Revoke()
    End Sub
    Private Sub tsmiSeparateFigCap_Click(sender As Object, e As EventArgs) Handles tsmiSeparateFigCap.Click
        '04202015
        ClearAndCheckMenuItem(sender)
        UpdateDropDown4tsmiRecentlyUsed(sender)
        UpdateDropDown4tsmiFrequentlyUsed(sender)
        OleMessageFilter.Register()
        MFLSeparateFigCap()
        OleMessageFilter.Revoke()
    End Sub

    ''' <summary>
    ''' Changes only the `WS_EX_TRANSPARENT` bit and keeps every other extended style bit. When
    ''' enabled, mouse input passes through the window.
    ''' </summary>
    Public Sub SetClickThrough(enabled As Boolean)
        ' Get the current window style value
        Dim style As Integer = GetWindowLong(Me.Handle, GWL_EXSTYLE)

        If enabled Then
            ' Set the mouse-through style
            ModTypeDef.Win32.SetWindowLong(Me.Handle, GWL_EXSTYLE, style Or ModTypeDef.Win32.WS_EX_TRANSPARENT)
        Else
            ' Remove the mouse-through style
            ModTypeDef.Win32.SetWindowLong(Me.Handle, GWL_EXSTYLE, style And Not ModTypeDef.Win32.WS_EX_TRANSPARENT)
        End If

    End Sub

    ''' <summary>
    ''' Adds or removes a per-user Run entry named after the product, so the app starts at logon.
    ''' </summary>
    Private Sub UpdateRegistry4AutoStart(ByVal autoStart As Boolean)
        If isMeLoaded = False Then
            Exit Sub
        End If

        Dim AppNm As String = Application.ProductName
        Dim AppPath As String = Application.ExecutablePath
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)

        If autoStart Then
            ' Quotes the path so an executable path containing spaces is read as a single command.
            regKey.SetValue(AppNm, """" & AppPath & """")
        Else
            ' Passing False means a missing value raises no exception.
            regKey.DeleteValue(AppNm, False)
        End If
        regKey.Close()
    End Sub
    ''' <summary>
    ''' Administrators get True before any rule is read. For example, a user allowed Modify with no
    ''' Deny rule gets True, because Modify includes all Write bits.
    ''' </summary>
    Public Function HasWritePermission(ByVal folderPath As String) As Boolean
        Try
            Dim dSecurity As DirectorySecurity = Directory.GetAccessControl(folderPath)
            Dim wId As WindowsIdentity = WindowsIdentity.GetCurrent()
            Dim wp As New WindowsPrincipal(wId)

            ' Check if user is an administrator
            If wp.IsInRole(WindowsBuiltInRole.Administrator) Then
                Return True
            End If

            ' Check write permission for the current user
            Dim allowed As Boolean = False, denied As Boolean = False
            For Each rule As FileSystemAccessRule In dSecurity.GetAccessRules(True, True, GetType(SecurityIdentifier))
                ' Only rules for the user or the user's groups count: any Deny holding a Write bit
                ' gives False, else an Allow holding every Write bit gives True; any failure
                ' reading the folder's rules returns False.
                If rule.IdentityReference.Equals(wId.User) OrElse (wId.Groups IsNot Nothing AndAlso wId.Groups.Contains(rule.IdentityReference)) Then
                    If rule.AccessControlType = AccessControlType.Deny Then
                        If (rule.FileSystemRights And FileSystemRights.Write) <> 0 Then denied = True
                    ElseIf (rule.FileSystemRights And FileSystemRights.Write) = FileSystemRights.Write Then
                        allowed = True
                    End If
                End If
            Next
            Return allowed AndAlso Not denied
        Catch ex As UnauthorizedAccessException
            Return False
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Swaps the image extension for `.wav`, e.g. `fig1.png` becomes `fig1.wav` in the same folder;
    ''' returns an empty string if that file does not exist.
    ''' </summary>
    Private Function GetAudioPathInTheSameDir(ByVal imgPath As String) As String
        Dim audioPath = Path.ChangeExtension(imgPath, ".wav")
        If File.Exists(audioPath) Then
            Return audioPath
        End If
        Return ""
    End Function
    ''' <summary>
    ''' An existing file gives its folder. Any other path falls back to `Skins` under `curDir`. An
    ''' exception gives an empty string.
    ''' </summary>
    Private Function GetDirectory4mFilePath(ByVal filePath As String) As String
        Try
            If File.Exists(filePath) Then
                Dim m As New FileInfo(filePath)
                Return m.DirectoryName
            Else
                Return Path.Combine(curDir, "Skins")  ' If not provided, check .\Skins
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Footnote circled numbers above 10 need registration or a trial registration. For example, 11
    ''' shows a message and returns False for an unregistered user, while 10 always passes.
    ''' </summary>
    Friend Function CheckValid4FntCircledNumInsertion(ByVal num As Integer) As Boolean
        If num > 10 Then
            If Registered = False AndAlso RegWhileTryIt = False Then
                Dim appName = IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
                TadShowMsg(My.Resources.TadStrings.msgLargerThenTenFntActiveAfterRegistered, appName, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Same rule as the footnote check, with the endnote message: numbers above 10 are blocked
    ''' unless registered.
    ''' </summary>
    Friend Function CheckValid4EntCircledNumInsertion(ByVal num As Integer) As Boolean
        If num > 10 Then
            If Registered = False AndAlso RegWhileTryIt = False Then
                Dim appName = IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
                TadShowMsg(My.Resources.TadStrings.msgLargerThenTenEntActiveAfterRegistered, appName, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' General circled numbers allow up to 20 before registration is required; 20 passes and 21 is
    ''' blocked.
    ''' </summary>
    Friend Function CheckValid4CircledNumInsertion(ByVal num As Integer) As Boolean
        If num > 20 Then
            If Registered = False AndAlso RegWhileTryIt = False Then
                Dim appName = IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord)
                TadShowMsg(My.Resources.TadStrings.msgLargerThenTenActiveAfterRegistered, appName, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Closes the open Word undo record and keeps its name. Calling `CustomRecordResume` afterwards
    ''' starts a new record, so the steps in between land in a separate undo entry.
    ''' </summary>
    Private Sub CustomRecordPause()
        If wpsVersion Then Exit Sub
        curRecordName = wdObj.UndoRecord.CustomRecordName
        wdObj.UndoRecord.EndCustomRecord()
    End Sub
    Private Sub CustomRecordResume()
        If wpsVersion Then Exit Sub
        wdObj.UndoRecord.StartCustomRecord(curRecordName)
    End Sub
    ''' <summary>
    ''' Sets only the UI culture, which decides which `My.Resources` strings load: English when
    ''' `enVersion` is set, Simplified Chinese otherwise.
    ''' </summary>
    Private Sub SetCulture()
        Dim MyCultureInfo As Globalization.CultureInfo
        If enVersion Then
            MyCultureInfo = New Globalization.CultureInfo("en-US")
        Else
            MyCultureInfo = New Globalization.CultureInfo("zh-CN")
        End If
        System.Threading.Thread.CurrentThread.CurrentUICulture = MyCultureInfo
    End Sub
    ''' <summary>
    ''' Applies the same culture choice to the given thread instead of the current one.
    ''' </summary>
    Private Sub SetCulture(ByRef t As Thread)
        Dim MyCultureInfo As Globalization.CultureInfo
        If enVersion Then
            MyCultureInfo = New Globalization.CultureInfo("en-US")
        Else
            MyCultureInfo = New Globalization.CultureInfo("zh-CN")
        End If
        t.CurrentUICulture = MyCultureInfo
    End Sub
    ''' <summary>
    ''' Looks up the active template settings by `CurTemplateSetupID`.
    ''' </summary>
    Friend Function GetCurTS() As TemplateSetup
        Dim tempSetup As TemplateSetup = ThesisTemplateSetups(CurTemplateSetupID)
        Return tempSetup
    End Function
    ''' <summary>
    ''' All three wrappers share one pattern: the pre-hook is called with an operation name, the
    ''' insertion runs, and the post-hook gets True on success. On failure the post-hook gets False
    ''' after the error message is shown with a WPS or Word title.
    ''' </summary>
    Friend Sub BatchInsertCircledNumWrapper(ByVal num As Integer, ByVal ss2 As Boolean, ByVal noNum As Boolean)
        Dim errAppName = IIf(TAD.mf.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)

        preTadNoSetPopUpAllowed("TAD_BatInsCircledNum")

        Try
            BatchInsertCircledNum(num, ss2, noNum)
            postTadNoSetPopUpAllowed(True)
        Catch ex As Exception
            TadShowMsg(ex.Message, errAppName, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            postTadNoSetPopUpAllowed(False)
        End Try
    End Sub
    Friend Sub InsertCircledNumWrapper(ByVal num As Integer, ByVal ss2 As Boolean, ByVal noNum As Boolean, ByVal seqField As Boolean, ByVal seqName As String)
        Dim errAppName = IIf(TAD.mf.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)

        preTadNoSetPopUpAllowed("TAD_InsCircledNum")

        Try
            InsertCircledNum(num, ss2, noNum, seqField, seqName)
            postTadNoSetPopUpAllowed(True)
        Catch ex As Exception
            TadShowMsg(ex.Message, errAppName, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            postTadNoSetPopUpAllowed(False)
        End Try

    End Sub
    Friend Sub InsertCircleWithSelWrapper(ByVal num As Integer, ByVal ss2 As Boolean, ByVal noNum As Boolean)
        Dim errAppName = IIf(TAD.mf.wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord)

        preTadNoSetPopUpAllowed("TAD_InsCircledNumWithSel")
        Try
            InsertCircledWithSel(num, ss2, noNum)
            postTadNoSetPopUpAllowed(True)
        Catch ex As Exception
            TadShowMsg(ex.Message, errAppName, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
            postTadNoSetPopUpAllowed(False)
        End Try
    End Sub
    ''' <summary>
    ''' Only switches field-code view off, so fields display their results; it never switches it on.
    ''' </summary>
    Private Sub ToggleFields2Results()
        With wdObj.ActiveWindow.View
            If .ShowFieldCodes = True Then
                .ShowFieldCodes = False
            End If
        End With
    End Sub
    ''' <summary>
    ''' Start equal to End means the selection is a bare insertion point with no text selected.
    ''' </summary>
    Friend Function IsSelCollapsed() As Boolean
        ' to check if word selection is collapsed
        Dim sel As Microsoft.Office.Interop.Word.Selection = wdObj.Selection
        If sel.Start = sel.End Then
            Return True
        End If
        Return False
    End Function

End Class

' Handles document-level actions of the main form against the Word or WPS application object
' wdObj: inserting bookmarks from bmList at the insertion point (one at a time or all at once),
' saving the active document as a template, opening a template, building a formatted document from
' the current template setup while a progress form is shown, showing the about form with an expiry
' date worked out from the serial number, and deciding whether the popup drawer may appear. Single
' bookmark insertion uses bmListCurItm as a cursor into bmList, which InsertBookmarkPost advances
' and wraps after each insert. SaveTemplate, OpenTemplate and CreateTemplate register
' OleMessageFilter before their Word calls, and on their normal paths end by reactivating wdObj
' and revoking the filter. The Boolean flags declared here are read together by
' CheckConditions4PopupDrawer, so a True busy flag blocks the popup.
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Management
Imports System.Xml.Serialization
Imports ThesesAssistDrawer.ModTypeDef
Imports ThesesAssistDrawer.ModSecurity
Imports ThesesAssistDrawer.ModDebug
Imports ThesesAssistDrawer.ModTemplate
Imports ThesesAssistDrawer.ModRef
Imports ThesesAssistDrawer.ModPicCpt
Imports ThesesAssistDrawer.ModTbl
Imports ThesesAssistDrawer.ModWord
Imports Word = Microsoft.Office.Interop.Word


Partial Public Class MainForm
  Inherits Form

  Friend WithEvents cmsFunctions As ContextMenuStrip
  Friend WithEvents SaveFileDialog1 As SaveFileDialog

  '当前插入书签的位置
  Private bmListCurItm As Integer

  ''' <summary>
  ''' The three auto flags are not set in this part of the class; CheckConditions4PopupDrawer only
  ''' reads them, and any of them being True keeps the popup drawer from showing.
  ''' </summary>
  Public autoRngSwitching As Boolean
  Public autoRngInserting As Boolean
  Public autoRefInserting As Boolean

  '标记当前有否显示泡泡窗体
  Friend isDrawerPopUp As Boolean

  '标记泡泡窗体是否可以显示
  Private isDrawerPopUpAllowed As Boolean

  '标记密码窗体是否可见
  Friend isPWvisible As Boolean

  '显示各种长任务的进度条

  '关于窗体

  '是否英文版


  '在鼠标所指处插入批量书签
  Private Sub InsertBookmarkBatch()
    ' One Try covers the whole loop, so an exception stops the batch at that entry, keeps the
    ' bookmarks already added and shows the message.
    Try
      '添加所选文本到书签列表中
      Dim bmCap As String
      Dim bmItm As String
      ' Each bmList entry is read as a pair, with index 0 as the bookmark name and index 1 as the
      ' text to type; the count is taken once before the loop.
      Dim bmCount As Integer = bmList.Count
      Dim bmStart As Integer
      Dim bmEnd As Integer
      Dim myBm As Word.Range
      With wdObj.Selection
        For i As Integer = 0 To bmCount - 1
          bmCap = bmList(i)(0)
          bmItm = bmList(i)(1)
          ' An empty text gives a bookmark on the current selection range, and a paragraph is
          ' still typed so the next entry starts on a new line.
          If bmItm = "" Then
            '创建一个空书签，放在鼠标所指处
            wdObj.ActiveDocument.Bookmarks.Add(bmCap, .Range)
            '光标下移一行，接着插入下一个
            .TypeParagraph()
          Else '取当前文本的起点坐标（start&end均为坐标，不是字）
            ' Start is read before typing so that the range starts where the text starts; for
            ' example, with the insertion point at 100, typing "abc" leaves End at 103 and the
            ' bookmark spans 100 to 103.
            bmStart = .Start
            '完成文本输入后，start不变，end改为文本末的坐标
            .TypeText(bmItm)
            bmEnd = .End
            '通过文档对象的Range属性，使书签完全覆盖文本的长度
            With wdObj.ActiveDocument
              myBm = .Range(bmStart, bmEnd)
              '将写入的文本作为书签
              .Bookmarks.Add(bmCap, myBm)
            End With
            '鼠标（插入点）移动到下一行，接着插入下一个
            .TypeParagraph()
          End If
        Next
      End With
    Catch ex As Exception
      ' The message title is chosen by wpsVersion, so the same handler serves both the WPS and the
      ' Word builds.
      TadShowMsg(ex.Message, IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
    End Try
  End Sub


  '每次插入批量书签后的动作，主要是提示信息
  Private Sub InsertBookmarkPost()
    '如果刚完成一圈书签的插入，提示一下！
    Dim bmCount As Integer = bmList.Count
    ' The completion notice appears only when the entry just inserted was the last one and the
    ' list has more than one entry; with three entries and bmListCurItm at 2 it is shown, and then
    ' (2 + 1) Mod 3 brings the cursor back to 0.
    If bmListCurItm = bmCount - 1 AndAlso bmCount > 1 Then
      TadShowMsg(My.Resources.TadStrings.msgBmInsertComplete, IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord), MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
    End If
    '完成一轮后再回到第一个继续循环
    bmListCurItm = (bmListCurItm + 1) Mod bmList.Count
  End Sub


  '在鼠标所指处插入书签
  Private Sub InsertBookmark()
    ' Inserts only the entry at bmListCurItm and does not move the cursor; bmListCurItm must be a
    ' valid index into bmList. Unlike the batch version, no paragraph follows, so the insertion
    ' point stays just after the typed text.
    Try
      '取当前书签的书签名和文本
      Dim bmCap As String = bmList(bmListCurItm)(0)
      Dim bmItm As String = bmList(bmListCurItm)(1)

      Dim bmStart As Integer
      Dim bmEnd As Integer
      Dim myBm As Word.Range
      With wdObj.Selection
        If bmItm = "" Then
          '创建一个空书签，放在鼠标所指处
          wdObj.ActiveDocument.Bookmarks.Add(bmCap, .Range)
        Else '取当前文本的起点坐标（start&end均为坐标，不是字）
          bmStart = .Start
          '完成文本输入后，start不变，end改为文本末的坐标
          .TypeText(bmItm)
          bmEnd = .End
          '通过文档对象的Range属性，使书签完全覆盖文本的长度
          With wdObj.ActiveDocument
            myBm = .Range(bmStart, bmEnd)
            '将写入的文本作为书签
            .Bookmarks.Add(bmCap, myBm)
          End With
        End If
      End With
    Catch ex As Exception
      TadShowMsg(ex.Message, IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
    End Try
  End Sub


  '保存文档所使用的模板
  Private Sub SaveTemplate()
    ' The filter is registered before the dialog and the SaveAs2 calls; because the save error is
    ' caught inside, the reactivation and Revoke at the end still run after a failed save.
    OleMessageFilter.Register()

    '所选文件的扩展名
    Dim myFileExt As String
    '当前文档的文件名
    Dim myFile As String
    '默认的模板目录
    Dim myFilePath As String = curDir & "\Templates\"

    '取出当前文档的文件名
    myFile = wdObj.ActiveDocument.Name

    With SaveFileDialog1
      '默认直接显示出本文档的文件名（替换文件类型扩展名）
      .FileName = Path.GetFileNameWithoutExtension(myFile) & IIf(wpsVersion, ".wpt", ".dotx")
      '设置对话框的标题。
      .Title = IIf(enVersion, "Save Template", "保存模板")
      '对话框的初始目录。
      .InitialDirectory = myFilePath
      '是否自动在文件名中添加扩展名。
      .AddExtension = True
      '设置文件类型
      If enVersion Then
        .Filter = "Word Template(*.dotx)|*.dotx|Word 97-2003 Template(*.dot)|*.dot|Word Macro-Enabled Template(*.dotm)|*.dotm"
      ElseIf wpsVersion Then
        .Filter = "WPS文字 模板文件(*.wpt)|*.wpt|Word 模板(*.dotx)|*.dotx|Word 97-2003 模板(*.dot)|*.dot|启用宏的 Word 模板(*.dotm)|*.dotm"
      Else
        .Filter = "Word 模板(*.dotx)|*.dotx|Word 97-2003 模板(*.dot)|*.dot|启用宏的 Word 模板(*.dotm)|*.dotm"
      End If
      '设置默认文件类型显示顺序。
      .FilterIndex = 1
      '若文件已存在，是否显示覆盖警告。
      .OverwritePrompt = True
      '显示“另存为”对话框
      If TadShowDialog(SaveFileDialog1, Me) = DialogResult.OK Then
        '取得所选文件的扩展名
        myFileExt = System.IO.Path.GetExtension(.FileName)
        '另存为（ByVal FileName As String, Optional ByVal FileFormat As Object, ...）
        Try
          ' The match is on the exact extension text, so ".wpt" is saved in the same XML template
          ' format as ".dotx", and an extension that matches no case (including one in different
          ' letter case) saves nothing and shows no message.
          Select Case myFileExt
            Case ".dotx"
              wdObj.ActiveDocument.SaveAs2(.FileName, Word.WdSaveFormat.wdFormatXMLTemplate)
            Case ".dot"
              wdObj.ActiveDocument.SaveAs2(.FileName, Word.WdSaveFormat.wdFormatTemplate)
            Case ".dotm"
              wdObj.ActiveDocument.SaveAs2(.FileName, Word.WdSaveFormat.wdFormatXMLTemplateMacroEnabled)
            Case ".wpt"
              wdObj.ActiveDocument.SaveAs2(.FileName, Word.WdSaveFormat.wdFormatXMLTemplate)
          End Select
        Catch ex As Exception
          TadShowMsg(ex.Message, IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Stop, Nothing)
        End Try
      End If
    End With

    ' Word is brought back to the front after the modal dialog, and then the message filter is
    ' revoked.
    ActivateWdObj2(wdObj)
    OleMessageFilter.Revoke()
  End Sub


  '打开所选模板
  Private Sub OpenTemplate()
    OleMessageFilter.Register()

    Dim myFilePath As String = curDir & "\Templates\"
    Dim myFile As String = wdObj.ActiveDocument.Name

    With OpenFileDialog1
      ' The file name is cleared so the dialog does not offer a name left over from an earlier
      ' use.
      .FileName = ""
      .Title = IIf(enVersion, "Open Template", "打开模板")
      .InitialDirectory = myFilePath
      .Multiselect = False
      .AddExtension = True
      If enVersion Then
        .Filter = "Word Template(*.dotx)|*.dotx|Word 97-2003 Template(*.dot)|*.dot|Word Macro-Enabled Template(*.dotm)|*.dotm"
      ElseIf wpsVersion Then
        .Filter = "WPS文字 模板文件(*.wpt)|*.wpt|Word 模板(*.dotx)|*.dotx|Word 97-2003 模板(*.dot)|*.dot|启用宏的 Word 模板(*.dotm)|*.dotm"
      Else
        .Filter = "Word 模板(*.dotx)|*.dotx|Word 97-2003 模板(*.dot)|*.dot|启用宏的 Word 模板(*.dotm)|*.dotm"
      End If
      If TadShowDialog(OpenFileDialog1, Me) = DialogResult.OK Then
        Try
          ' The chosen template is opened as a document in the running application; open errors
          ' are reported and the method still reaches its cleanup lines.
          wdObj.Documents.Open(.FileName)
        Catch ex As Exception
          TadShowMsg(ex.Message, IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Stop, Nothing)
        End Try
      End If
    End With

    ActivateWdObj2(wdObj)
    OleMessageFilter.Revoke()
  End Sub


  '直接创建毕业论文排版样式（带状态条进度信息）
  Private Sub CreateTemplate2()

    Dim DocProjCreateMsg As String 'DocProjMsg: 直接创建时的状态条信息
    Dim DocProjCreatePrgsMax As Integer '进度条的最大长度
    Dim aDoc As Word.Document

    ' The progress maximum is shared by the status bar, the progress form and the builder called
    ' below, which also receives prgsValue (starting at 0) so it can report further steps.
    DocProjCreatePrgsMax = CT_GetPrgsMax()

    Dim prgsValue As Integer
    DocProjCreateMsg = My.Resources.TadStrings.msgCreateTemplateOn
    UpdateStatusBar(DocProjCreateMsg, DocProjCreatePrgsMax, prgsValue)
    ShowPrgsForm(DocProjCreateMsg, DocProjCreatePrgsMax, False, True)
    prgsForm.TopMost = True
    prgsForm.IncrePrgs()

    '当文档非空的，再新建。不管一个还是多个非空文档，我只取当前文档
    If wdObj.ActiveDocument.Range().Characters.Count > 1 Then
      ' An empty document holds one character, its final paragraph mark, so it is reused; any
      ' longer document makes a new one, and the new or reused active document is kept as aDoc.
      wdObj.Documents.Add()
    End If
    aDoc = wdObj.ActiveDocument

    '去除页眉下框线和页脚上框线
    Dim myActivePane As Word.Window
    Dim myFormat As Word.ParagraphFormat
    ' Errors while removing the header and footer borders are swallowed so that template creation
    ' still goes on. The last step returns to the main document so later formatting acts on the
    ' body, not on the footer.
    Try
      UpdateDocLayouts(aDoc)
      myActivePane = wdObj.ActiveWindow
      ActivateCurrentPageHeader(myActivePane)
      myFormat = wdObj.Selection.ParagraphFormat
      '调整后页眉区域的横线不再存在
      With myFormat
        .Borders(Word.WdBorderType.wdBorderBottom).LineStyle = Word.WdLineStyle.wdLineStyleNone
      End With

      myActivePane = wdObj.ActiveWindow
      ActivateCurrentPageFooter(myActivePane)
      myFormat = wdObj.Selection.ParagraphFormat
      With myFormat
        .Borders(Word.WdBorderType.wdBorderTop).LineStyle = Word.WdLineStyle.wdLineStyleNone
      End With

      myActivePane = wdObj.ActiveWindow
      ActivateMainDocument(myActivePane)
    Catch ex As Exception
    End Try

    UpdateStatusBar(DocProjCreateMsg, DocProjCreatePrgsMax, prgsValue)
    prgsForm.IncrePrgs()

    Try
      Select Case CurTemplateSetupID
        ' Setup ID 1 in the English build, or 2 otherwise, selects the academic-paper builder;
        ' every other ID gets the thesis builder. For example, with enVersion True an ID of 2
        ' builds a thesis.
        Case IIf(enVersion, 1, 2)
          CreateTemplate4AcademicPaper(DocProjCreateMsg, DocProjCreatePrgsMax, prgsValue)
        Case Else
          CreateTemplate4Thesis(DocProjCreateMsg, DocProjCreatePrgsMax, prgsValue)
      End Select
    Catch ex As Exception
      ' On a builder error the progress form is closed and disposed, aDoc is brought back, the
      ' error is shown and the status bar is cleared before leaving, so no completion message
      ' appears.
      prgsForm.Close()
      DisposeFormAndEmptySpace(prgsForm)
      aDoc.Activate()
      TadShowMsg(ex.Message, IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
      wdObj.StatusBar = ""
      Exit Sub
    End Try

    prgsForm.Close()
    DisposeFormAndEmptySpace(prgsForm)
    aDoc.Activate()
    wdObj.StatusBar = My.Resources.TadStrings.msgCreateThesisTemplateCompleted
    TadShowMsg(My.Resources.TadStrings.msgCreateThesisTemplateCompleted, IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord), MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
    wdObj.StatusBar = "" '不这样会始终显示最后一条报告信息
  End Sub


  '直接创建排版样式
  Private Sub CreateTemplate()

    Dim DocProjCreatePrgsMax As Integer '进度条的最大长度
    Dim DocProjCreateMsg As String 'DocProjMsg: 直接创建时的状态条信息
    Dim aDoc As Word.Document

    DocProjCreatePrgsMax = CT_GetPrgsMax()
    DocProjCreateMsg = My.Resources.TadStrings.msgCreateTemplateOn
    ShowPrgsForm(DocProjCreateMsg, DocProjCreatePrgsMax, False, False)
    '当文档非空的，再新建。不管一个还是多个非空文档，我只取当前文档
    If wdObj.ActiveDocument.Range().Characters.Count > 1 Then
      wdObj.Documents.Add()
    End If
    aDoc = wdObj.ActiveDocument

    '创建期间隐藏其他文档的窗口
    For Each aDoc2 As Word.Document In wdObj.Documents
      ' Other documents' windows are hidden during creation; both the error path and the success
      ' path below make them visible again.
      If aDoc2 IsNot aDoc Then aDoc2.ActiveWindow.Visible = False
    Next

    OleMessageFilter.Register()

    '去除页眉下框线和页脚上框线
    'A4: http://msdn.microsoft.com/en-us/library/microsoft.office.interop.word.pagesetup_properties(v=office.14).aspx
    Dim myActivePane As Word.Window
    Dim myFormat As Word.ParagraphFormat
    Try
      ' Screen updating is off only while the page layout and borders are changed, and the Finally
      ' block turns it back on even if those steps fail.
      wdObj.ScreenUpdating = False
      UpdateDocLayouts(aDoc)
      '创建期间先取消对称页边距
      aDoc.PageSetup.MirrorMargins = False
      myActivePane = wdObj.ActiveWindow
      ActivateCurrentPageHeader(myActivePane)
      myFormat = wdObj.Selection.ParagraphFormat
      '调整后页眉区域的横线不再存在
      With myFormat
        .Borders(Word.WdBorderType.wdBorderBottom).LineStyle = Word.WdLineStyle.wdLineStyleNone
      End With

      myActivePane = wdObj.ActiveWindow
      ActivateCurrentPageFooter(myActivePane)
      myFormat = wdObj.Selection.ParagraphFormat
      With myFormat
        .Borders(Word.WdBorderType.wdBorderTop).LineStyle = Word.WdLineStyle.wdLineStyleNone
      End With

      myActivePane = wdObj.ActiveWindow
      ActivateMainDocument(myActivePane)
    Catch ex As Exception
    Finally
      wdObj.ScreenUpdating = True
    End Try

    prgsForm.IncrePrgs()

    Try
      Select Case CurTemplateSetupID
        Case IIf(enVersion, 1, 2)
          ' The builders get an empty message and zero counts here instead of the status-bar
          ' values passed by CreateTemplate2.
          CreateTemplate4AcademicPaper("", 0, 0)
        Case Else
          CreateTemplate4Thesis("", 0, 0)
      End Select
    Catch ex As Exception
      prgsForm.Close()
      DisposeFormAndEmptySpace(prgsForm)
      For Each aDoc2 As Word.Document In wdObj.Documents
        If aDoc2 IsNot aDoc Then aDoc2.ActiveWindow.Visible = True
      Next
      aDoc.Activate()
      TadShowMsg(ex.Message, IIf(wpsVersion, My.Resources.TadStrings.msgExceptionWPS, My.Resources.TadStrings.msgExceptionWord), MessageBoxButtons.OK, MessageBoxIcon.Information, Me)
      ActivateWdObj2(wdObj)
      OleMessageFilter.Revoke()
      Exit Sub
    End Try

    prgsForm.Close()
    DisposeFormAndEmptySpace(prgsForm)
    For Each aDoc2 As Word.Document In wdObj.Documents
      If aDoc2 IsNot aDoc Then aDoc2.ActiveWindow.Visible = True
    Next
    ' Mirror margins were switched off before building; they are now set from the selected setup's
    ' mirrorPage value, after the build succeeded.
    aDoc.PageSetup.MirrorMargins = ThesisTemplateSetups(CurTemplateSetupID).pageLayout.mirrorPage
    aDoc.Activate()
    TadShowMsg(My.Resources.TadStrings.msgCreateThesisTemplateCompleted, IIf(wpsVersion, My.Resources.TadStrings.msgInfoWPS, My.Resources.TadStrings.msgInfoWord), MessageBoxButtons.OK, MessageBoxIcon.Information, Me)

    ActivateWdObj2(wdObj)
    OleMessageFilter.Revoke()
  End Sub


  Private Sub ShowAboutFormB4AddinStarted()
    Dim SnExpireDate, SerialNumber As String
    ' The serial number comes from the SerialNumber element of mruObj's XML; its pattern decides
    ' whether the trial or the purchase expiry calculation is used.
    SerialNumber = mruObj.mruXElem.Element("SerialNumber").Value
    If ChkPattern4TrialSN(SerialNumber) Then
      SnExpireDate = CalcExpireDate4Trial(SerialNumber)
    Else
      SnExpireDate = CalcExpireDate4Purch(SerialNumber)
    End If
    aboutForm = New AboutForm(SnExpireDate)
    TadShowDialog(aboutForm, Nothing, True)
    ' The about form is shown modally and then disposed, and aboutForm is cleared through
    ' DisposeFormAndEmptySpace.
    DisposeFormAndEmptySpace(aboutForm)
  End Sub

  Private Sub ShowAboutForm()
    Dim SnExpireDate, mySerailNumber As String
    ' Unlike ShowAboutFormB4AddinStarted, the TryIt flag chooses the calculation here, and the
    ' purchased case uses rc rather than the stored serial number.
    If TryIt Then
      mySerailNumber = mruObj.mruXElem.Element("SerialNumber").Value
      SnExpireDate = CalcExpireDate4Trial(mySerailNumber)
    Else
      SnExpireDate = CalcExpireDate4Purch(rc)
    End If
    aboutForm = New AboutForm(SnExpireDate)
    TadShowDialog(aboutForm, Nothing, True)
    DisposeFormAndEmptySpace(aboutForm)
  End Sub

  '判断当前是否可以弹出泡泡窗体
  Private Function CheckConditions4PopupDrawer() As Boolean
    ' Returns True only when all conditions hold at once: popups are enabled, the function menu is
    ' hidden, no drawer is already shown, popups are allowed, no automatic reference or range
    ' insertion or range switching is running, and the password form is not visible.
    If PopUpDrawer AndAlso Not cmsFunctions.Visible AndAlso Not isDrawerPopUp AndAlso _
    isDrawerPopUpAllowed AndAlso Not autoRefInserting AndAlso Not autoRngInserting AndAlso Not autoRngSwitching AndAlso Not isPWvisible Then
      Return True
    End If
    Return False
  End Function

End Class

' Holds part of the Word ribbon class: the control fields, a UI-culture switch for a given thread,
' icon selection for the main split button, and helpers for table range switching.
' UpdateActions4TblSwitch reads a split button's Checked state and its Tag to choose between a
' start-and-switch sequence and a stop call on mf. The two UpdateRbTblSwitch helpers map the same
' Tag values 1, 2 and 3 to rows, columns and cells when setting a button's text and image. The
' shared enVersion flag decides which culture SetCulture applies.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Ribbon
Imports Word = Microsoft.Office.Interop.Word

Imports WordAddIn_TAD
Imports ThesesAssistDrawer.TAD
Imports System.Threading

Namespace WordAddIn_TAD
Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Declared WithEvents so handler methods can bind to these controls' events through Handles
    ''' clauses; sbTAD's picture is replaced at run time by ChangeDrawerMat.
    ''' </summary>
    Friend WithEvents sbTAD As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents rbReturnLocB4Jump As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSelectPara As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbTabCapConti As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSameRefAddSuffix As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSameRefDelSuffix As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSameRefsMerge As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbUpdateTocFormat As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbTemplates As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbConvert2Normal As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbHeadingNumLvl7 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbHeadingNumLvl8 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbHeadingNumLvl9 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbConvertAutoNum2Text As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbClearTextNum As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSelectTextNum As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbInsertLOF As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbInsertLOT As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbSelectTextNumPara As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbAIChat As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbFieldsUnlink As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbAIGenerate As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbChatGPT As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbCircledNum As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents rbInsertCircledNum As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents sbNoteJump As Microsoft.Office.Tools.Ribbon.RibbonSplitButton


#Region "多语言与个性化"
    '是否采用英文版本
    Friend Shared enVersion As Boolean = False
    ''' <summary>
    ''' Sets only the UI culture, which governs resource lookups such as the My.Resources strings,
    ''' not number or date formatting, so it has to be applied before the thread reads any localized
    ''' text. With enVersion left False the thread gets zh-CN.
    ''' </summary>
    Private Sub SetCulture(ByRef t As Thread)
        If enVersion Then
            t.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
        Else
            t.CurrentUICulture = New System.Globalization.CultureInfo("zh-CN")
        End If
    End Sub

    ''' <summary>
    ''' Maps a material index to the split button image: 0 through 4 each have their own picture,
    ''' and every other value, including negatives or 7, falls through to the gold image.
    ''' </summary>
    Friend Sub ChangeDrawerMat(ByVal idMat As Integer)
        Select Case idMat
            Case 0 : sbTAD.Image = My.Resources.TAD
            Case 1 : sbTAD.Image = My.Resources.TAD_paint
            Case 2 : sbTAD.Image = My.Resources.TAD_wood
            Case 3 : sbTAD.Image = My.Resources.TAD_copper
            Case 4 : sbTAD.Image = My.Resources.TAD_silver
            Case Else : sbTAD.Image = My.Resources.TAD_gold
        End Select
    End Sub

#End Region

#Region "Actions"

    ''' <summary>
    ''' The cast requires sender to be a RibbonMenu; any other control raises an
    ''' InvalidCastException.
    ''' </summary>
    Private Sub TriggerItemsLoadingEvent4Mnu(ByVal sender As Object)
        'https://learn.microsoft.com/en-us/visualstudio/vsto/how-to-load-ribbon-contents-on-demand?view=vs-2022&viewFallbackFrom=vsvsto-140
        Dim menu As RibbonMenu = CType(sender, RibbonMenu)
        ' A throwaway button is added and removed right away, so the menu's item list ends with no
        ' net change but has been modified, which lets the menu load its items on demand; the
        ' button is disposed because nothing else holds it.
        Dim tmpBtn As RibbonButton = Factory.CreateRibbonButton
        menu.Items.Add(tmpBtn)
        menu.Items.Remove(tmpBtn)
        tmpBtn.Dispose()
    End Sub

    ''' <summary>
    ''' 切换当前的表格切换设定
    ''' </summary>
    ''' <param name="sb">需要修改的控件</param>
    Private Sub UpdateActions4TblSwitch(ByVal sb As RibbonSplitButton)

        ' When checked, the order is start, then set the switching type, then perform one switch
        ' immediately. A Tag outside 1 to 3 starts switching without choosing a type or switching.
        If sb.Checked Then
            mf.AddinStartAutoRngSwitching()
            Select Case sb.Tag
                Case 1
                    ' Example: a checked button with Tag 2 runs start, sets the columns type, then
                    ' performs one column switch.
                    mf.AddinUpdateAutoRngSwitchingType(AutoRngSwitchType.AutoRngSwitchRows)
                    mf.AddinSwitchRows()
                Case 2
                    mf.AddinUpdateAutoRngSwitchingType(AutoRngSwitchType.AutoRngSwitchColumns)
                    mf.AddinSwitchColumns()
                Case 3
                    mf.AddinUpdateAutoRngSwitchingType(AutoRngSwitchType.AutoRngSwitchCell)
                    mf.AddinSwitchCell()
            End Select
        Else
            ' Unchecking stops switching whatever the Tag holds.
            mf.AddinStopAutoRngSwitching()
        End If
    End Sub

    ''' <summary>
    ''' Tags 1, 2 and 3 select rows, columns and cells with the S-suffixed labels. Any other number,
    ''' including an empty Tag that CInt turns into 0, leaves the button unchanged, and a
    ''' non-numeric string Tag throws.
    ''' </summary>
    Private Sub UpdateRbTblSwitch3(ByVal rb As RibbonButton)
        Select Case CInt(rb.Tag)
            Case 1
                rb.Label = My.Resources.AddinStrings.lblSwitchRowS
                rb.ScreenTip = My.Resources.AddinStrings.txtSwitchRow
                rb.SuperTip = My.Resources.TadStrings.tttSwitchRow
                rb.Image = My.Resources.z_switch_rows
            Case 2
                rb.Label = My.Resources.AddinStrings.lblSwitchColumnS
                rb.ScreenTip = My.Resources.AddinStrings.txtSwitchColumn
                rb.SuperTip = My.Resources.TadStrings.tttSwitchColumn
                rb.Image = My.Resources.z_switch_columns
            Case 3
                rb.Label = My.Resources.AddinStrings.lblSwitchCellS
                rb.ScreenTip = My.Resources.AddinStrings.txtSwitchCell
                rb.SuperTip = My.Resources.TadStrings.tttSwitchCell
                rb.Image = My.Resources.z_switch_cells
        End Select
    End Sub

    ''' <summary>
    ''' Same mapping as UpdateRbTblSwitch3 except the labels come from the A-suffixed resources;
    ''' screen tips, super tips and images are identical between the two.
    ''' </summary>
    Private Sub UpdateRbTblSwitch2(ByVal rb As RibbonButton)
        Select Case CInt(rb.Tag)
            Case 1
                rb.Label = My.Resources.AddinStrings.lblSwitchRowA
                rb.ScreenTip = My.Resources.AddinStrings.txtSwitchRow
                rb.SuperTip = My.Resources.TadStrings.tttSwitchRow
                rb.Image = My.Resources.z_switch_rows
            Case 2
                rb.Label = My.Resources.AddinStrings.lblSwitchColumnA
                rb.ScreenTip = My.Resources.AddinStrings.txtSwitchColumn
                rb.SuperTip = My.Resources.TadStrings.tttSwitchColumn
                rb.Image = My.Resources.z_switch_columns
            Case 3
                rb.Label = My.Resources.AddinStrings.lblSwitchCellA
                rb.ScreenTip = My.Resources.AddinStrings.txtSwitchCell
                rb.SuperTip = My.Resources.TadStrings.tttSwitchCell
                rb.Image = My.Resources.z_switch_cells
        End Select
    End Sub

#End Region


End Class
End Namespace

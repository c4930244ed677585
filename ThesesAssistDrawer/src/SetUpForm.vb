' Declares the Windows Forms designer half of a form class: the control fields, the Boolean flags,
' the per-level style arrays, the grouped control arrays, the caption settings and the references
' to other forms that the rest of the class reads and writes. Every field starts at its language
' default. Booleans are False, Integers are 0, and each array, list, dictionary, string and object
' reference is Nothing until some code assigns it. Controls declared WithEvents can have handlers
' bound through Handles clauses, and assigning a different control to such a field moves those
' bindings to the new control.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SetUpForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These labels are WithEvents, so Handles clauses can bind their events. Each field stays
    ''' Nothing until a Label instance is assigned to it.
    ''' </summary>
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents lblLvl4 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents lblLvl5 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents lblLvl6 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents lblLvl7 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents lblLvl8 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents lblLvl9 As System.Windows.Forms.Label
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents lblNormal As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents lblRefsList As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents lblAppendixHead As System.Windows.Forms.Label
    Friend WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents chkAutoMergeConsecRefs As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' This ToolTip and the separate toolTip field declared further down are distinct objects
    ''' unless one is assigned to the other, so text set through one does not appear through the
    ''' other.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' CheckedChanged fires whenever Checked changes, including assignments made from code. A
    ''' handler therefore cannot tell a user click from a programmatic update unless some separate
    ''' state says which one it is.
    ''' </summary>
    Friend WithEvents chkLvl3SyncOthers As System.Windows.Forms.CheckBox
    Friend WithEvents chkLvl4SyncOthers As System.Windows.Forms.CheckBox
    Friend WithEvents chkLvl5SyncOthers As System.Windows.Forms.CheckBox
    Friend WithEvents chkLvl6SyncOthers As System.Windows.Forms.CheckBox
    Friend WithEvents chkLvl7SyncOthers As System.Windows.Forms.CheckBox
    Friend WithEvents chkLvl8SyncOthers As System.Windows.Forms.CheckBox
    Friend WithEvents chkChapNumLegal As System.Windows.Forms.CheckBox
    Friend WithEvents chkMirrorPage As System.Windows.Forms.CheckBox
    Friend WithEvents btnLoadStyles As System.Windows.Forms.Button
    Friend WithEvents btnExportLayout As System.Windows.Forms.Button
    Friend WithEvents btnImportLayout As System.Windows.Forms.Button
    Friend WithEvents txtRepeatCmd As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These fields use the project's TextBoxPrompt type rather than a plain TextBox. Only members
    ''' exposed by that type are reachable through them.
    ''' </summary>
    Friend WithEvents txtUserSkinPath As TextBoxPrompt
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents txtUserSkinAudioPath As TextBoxPrompt
    Friend WithEvents Label159 As System.Windows.Forms.Label

#Region "Step 1:  Code region for forms' basic appearance."

    '[Declarations]
    Private mouseOffset As Point
    ''' <summary>
    ''' These state flags all start False and are plain fields with no locking. Reads and writes are
    ''' only consistent when done on the UI thread, which matters because the Threading timer below
    ''' runs its callback elsewhere.
    ''' </summary>
    Private isMouseDown As Boolean
    Private isFormLoaded As Boolean
    Private isDefaultApplying As Boolean
    ''' <summary>
    ''' isLayoutImporting is Friend, unlike the flags around it, so other types in the same assembly
    ''' can read or set it directly.
    ''' </summary>
    Friend isLayoutImporting As Boolean
    Private isSetupChanging As Boolean
    Private isModifierDown As Boolean
    Private isExpandingOrShrinking As Boolean
    Private isCancelClicking As Boolean
    Private oriText As String
    Private formExpanded As Boolean
    '[End Declarations]

    Private oriText4FontSizeCombo As String

    ''' <summary>
    ''' fdDir is Friend and starts as Nothing, so string methods called on it before it is assigned
    ''' raise NullReferenceException.
    ''' </summary>
    Friend fdDir As String

#End Region

#Region "Step 3.1:  Code Region for TabPage1:  Key Tools Options Module"
    ''' <summary>
    ''' The keys are Strings and the values are Singles. Reading through the indexer with a missing
    ''' key throws KeyNotFoundException, and the default comparer is case-sensitive, so lookups that
    ''' may miss should go through TryGetValue or ContainsKey.
    ''' </summary>
    Friend dicFontSize As System.Collections.Generic.Dictionary(Of String, Single)

    ''' <summary>
    ''' There is one style-name array for each of lvl1 through lvl9 plus lvlBt. Each is Nothing
    ''' until assigned and fixed in length afterwards, so growing one needs ReDim Preserve or a new
    ''' array.
    ''' </summary>
    Private lvl1Styles As String()
    Private lvl2Styles As String()
    Private lvl3Styles As String()
    Private lvl4Styles As String()
    Private lvl5Styles As String()
    Private lvl6Styles As String()
    Private lvl7Styles As String()
    Private lvl8Styles As String()
    Private lvl9Styles As String()
    Private lvlBtStyles As String()
    ''' <summary>
    ''' fontSizes holds text while dicFontSize holds Single values. Moving a size between them
    ''' therefore needs a conversion such as Single.Parse, which throws FormatException on text that
    ''' is not a number.
    ''' </summary>
    Friend fontNames As String()
    Friend fontSizes As String()

    Private fnPrev As String
    Private headingNumChars As String()

#Region "ChapSec module."
    ''' <summary>
    ''' These control arrays are not WithEvents, so Handles clauses cannot reach the controls
    ''' through them and handlers must be attached with AddHandler. If several arrays are walked
    ''' with one shared index, they must be filled in the same order and to the same length.
    ''' Otherwise a shared index of 3 could pick unrelated controls, or run past the end of a
    ''' shorter array.
    ''' </summary>
    Private txtNumDisplayGrp As System.Windows.Forms.TextBox()
    Private chkDispOnlySelfGrp As System.Windows.Forms.CheckBox()
    Private chkModiOnlySelfGrp As System.Windows.Forms.CheckBox()
    Private cboNumStyleGrp As System.Windows.Forms.ComboBox()
    Private txtLeftModiGrp As System.Windows.Forms.TextBox()
    Private txtRightModiGrp As System.Windows.Forms.TextBox()
    Private grpHeadingGrp As System.Windows.Forms.GroupBox()
    Private chkSyncOthersGrp As System.Windows.Forms.CheckBox()

    Private cboFontNameGrp As System.Windows.Forms.ComboBox()
    Private cboFontSizeGrp As System.Windows.Forms.ComboBox()
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal. Assigning a value outside Minimum..Maximum throws
    ''' ArgumentOutOfRangeException, so values loaded from elsewhere need clamping before they are
    ''' assigned.
    ''' </summary>
    Private nudSpaceBeforeValueGrp As System.Windows.Forms.NumericUpDown()
    Private nudSpaceAfterValueGrp As System.Windows.Forms.NumericUpDown()
    Private nudLineSpacingValueGrp As System.Windows.Forms.NumericUpDown()
    Private cboSpaceBeforeUnitGrp As System.Windows.Forms.ComboBox()
    Private cboSpaceAfterUnitGrp As System.Windows.Forms.ComboBox()
    Private cboLineSpacingUnitGrp As System.Windows.Forms.ComboBox()
#End Region

    ''' <summary>
    ''' These two arrays are independent of the level arrays above. Each stays Nothing until it is
    ''' created, and once created it cannot be resized.
    ''' </summary>
    Private lblStyles As System.Windows.Forms.Label()
    Private cboStyles As System.Windows.Forms.ComboBox()

    ''' <summary>
    ''' mosIdx starts at 0, which is also the first valid position in thmoss. A value of 0 therefore
    ''' cannot by itself mark "no entry chosen".
    ''' </summary>
    Private thmoss() As ModTypeDef.ThesisHeadingMOS
    Private mosIdx As Integer
    Private mosLM As Boolean
    ''' <summary>
    ''' ComboBox.SelectedIndex is -1 when nothing is selected, but this field starts at 0. A stored
    ''' value of 0 is indistinguishable from a real first-item selection until the field is
    ''' explicitly assigned.
    ''' </summary>
    Private oriSelIdxOfCboLvlNumStyle As Integer
    Private oriValOfChkLvl1NumStyleLegalExceptMe As Boolean

    ''' <summary>
    ''' Both arrays are Nothing until assigned, so taking Length or indexing them before then raises
    ''' NullReferenceException.
    ''' </summary>
    Private _capParsForFig As ModTypeDef.CaptionParamsForFigAndTab() 'Store caption settings for Fig.
    Private _capParsForTab As ModTypeDef.CaptionParamsForFigAndTab() 'Store caption settings for Tab.

    Private _formColor As Integer

    ''' <summary>
    ''' Each List(Of LabelExpand) is Nothing until constructed with New. Calling Add on an
    ''' unconstructed list raises NullReferenceException, and indexing outside 0..Count-1 throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private lblExpRootGrp As System.Collections.Generic.List(Of LabelExpand)

    '[Code region for lblExp's]
    Private lblExpGrp1 As System.Collections.Generic.List(Of LabelExpand)
    Private lblExpGrp2 As System.Collections.Generic.List(Of LabelExpand)
    Private lblExpGrp3 As System.Collections.Generic.List(Of LabelExpand)
    Private lblExpGrp4 As System.Collections.Generic.List(Of LabelExpand)
    Private lblExpGrp5 As System.Collections.Generic.List(Of LabelExpand)
    '[End code region for lblExp's]

    Private toolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' pathImportLayout is Friend, so code elsewhere in the assembly can set it directly, and it is
    ''' Nothing until then.
    ''' </summary>
    Friend pathImportLayout As String

    ''' <summary>
    ''' A form reference stays set after the form closes. A form shown with Show is disposed by
    ''' Close, and calling Show on it again throws ObjectDisposedException. A form shown with
    ''' ShowDialog is not disposed on close and can be shown again.
    ''' </summary>
    Private importSettingsForm As ImportSettingsForm
    Private inputLblNameForm As InputLblNameForm
    Private addTemplateForm As AddTemplateForm

    Private moreLayoutForm As MoreLayoutForm
    Private circledNumberForm As CircledNumberForm

    Friend idxStyleSelect As Integer
    Private prgsLoadStyles As ProgressBarWithCaption
    ''' <summary>
    ''' A System.Threading.Timer runs its callback on a thread-pool thread. Any control touched from
    ''' that callback must be reached through Invoke or BeginInvoke, and the timer keeps firing
    ''' until Dispose is called or Change disables it.
    ''' </summary>
    Private timer As System.Threading.Timer

#End Region

#Region "Step 3.2:  Code Region for TabPage2:  All possible Heading Options Module."

    ''' <summary>
    ''' Both fields start at 0. If they are used as indexes into _capParsForFig and _capParsForTab,
    ''' 0 selects the first element, and those arrays must already exist when that happens.
    ''' </summary>
    Private _CapParsForFigCur As Integer
    Private _CapParsForTabCur As Integer
    ''' <summary>
    ''' This holds a single equation setting rather than an array like the figure and table caption
    ''' settings above.
    ''' </summary>
    Private _CapParsForEqu As ModTypeDef.CaptionParamsForEqu

#End Region

#Region "Step 3.3:  Code Region for TabPage3:  Thesis Layout Setup"
    ''' <summary>
    ''' The list is Nothing until constructed. Indexing outside 0..Count-1 throws
    ''' ArgumentOutOfRangeException, and changing the list while a For Each walks it throws
    ''' InvalidOperationException.
    ''' </summary>
    Private _ThesisTemplateSetups As System.Collections.Generic.List(Of ModTypeDef.TemplateSetup)
#End Region
End Class

''' <summary>
''' Label drawn as a +/- box that collapses its parent container to a short fixed height and later
''' restores it. The label text holds the state: "-" means expanded and "+" means collapsed, and
''' Expanded mirrors it. Shrink and Toggle remember the parent's height before shrinking, so Expand
''' and Toggle can put it back. InitializeComponent must run after the label has a Parent, because
''' it reads Parent.Height and also creates the tooltip that mouse-over uses.
''' </summary>
Public Class LabelExpand
    Inherits Label
    Private oriBkColor As Color     ' 控件原背景色
    Private oriParentHeight As Integer      ' 记忆父控件高度，用几个+-标签代表目录收起或全展开的状态
    Private toolTip As ToolTip

    Public Property ExpandAll As Boolean   ' 是否折叠所有+-标签
    Public Property Expanded As Boolean    ' 是否已经展开(+—)
    Public Property Expandable As Boolean = True    ' 是否允许展开(+—)
    Friend Property CtrledLblExpGrp As List(Of LabelExpand)   ' 本控件所属(controlled)的本类控件组，全部折叠与展开都要基于此数组

    ''' <summary>
    ''' The text guard makes a call on an already expanded label change nothing; Shrink is guarded
    ''' the same way.
    ''' </summary>
    Friend Sub Expand()       ' 展开
        If Me.Text = "+" Then
            Me.Parent.Height = oriParentHeight      ' 还原目录所在面板的原始高度
            Me.Text = "-"
            Me.Expanded = True
        End If
    End Sub
    Friend Sub Shrink()       ' 折叠
        If Me.Text = "-" Then
            oriParentHeight = Me.Parent.Height      ' 仅在未折叠时记忆当前高度
            ' The collapsed height scales with DPI; for example, a scaleDpi of 1.5 gives 30
            ' pixels.
            Me.Parent.Height = TAD.mf.scaleDpi * 20     ' 收缩目录所在面板的高度
            Me.Text = "+"
            Me.Expanded = False
        End If
    End Sub
    Private Sub Toggle()      ' 展开或折叠
        If Me.Text = "+" Then
            Me.Parent.Height = oriParentHeight      ' 还原目录所在面板的原始高度
            Me.Text = "-"
            Me.Expanded = True
        Else
            oriParentHeight = Me.Parent.Height      ' 仅在未折叠时记忆当前高度
            Me.Parent.Height = TAD.mf.scaleDpi * 20     ' 收缩目录所在面板的高度
            Me.Text = "+"
            Me.Expanded = False
        End If
    End Sub

    Friend Sub SetToolTip(ByVal tipStr As String)
        toolTip.SetToolTip(Me, tipStr)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)   ' 鼠标焦点进入时，要获取+-标签所属的目录标签，以检查是否允许展开(+-)
        Me.BackColor = Color.FromKnownColor(KnownColor.ControlDark)
        If Me.Expandable Then
            Dim tipStr As String
            If Me.Text = "+" Then
                tipStr = IIf(Me.ExpandAll, My.Resources.TadStrings.tttExpandGroup, My.Resources.TadStrings.tttExpandItem)
            Else
                tipStr = IIf(Me.ExpandAll, My.Resources.TadStrings.tttShrinkGroup, My.Resources.TadStrings.tttShrinkItem)
            End If
            Me.SetToolTip(tipStr)
        End If
        MyBase.OnMouseEnter(e)
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        Me.BackColor = Me.oriBkColor
        MyBase.OnMouseLeave(e)
    End Sub
    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        ' Labels with ExpandAll set never toggle on their own click; only single-item labels do.
        If Me.Expandable AndAlso Not ExpandAll Then
            Toggle()    ' 切换折叠状态(单个控件)
        End If
        MyBase.OnClick(e)
    End Sub
    Friend Sub InitializeComponent()
        Me.AutoSize = False
        Me.Text = "-"
        Me.TextAlign = ContentAlignment.TopCenter
        Me.BorderStyle = BorderStyle.FixedSingle
        Me.BackColor = Color.FromKnownColor(KnownColor.Control)
        Me.oriBkColor = Me.BackColor
        Me.oriParentHeight = Me.Parent.Height
        Me.toolTip = New ToolTip
    End Sub
End Class

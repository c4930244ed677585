' Lets the user choose where a field update applies and stores the choice as a FieldsUpdateLoc
' value in mf.fldsUpdateLoc. Cancel stores None and OK maps the checked radio button. The
' constructor fixes the UI culture before the controls are built. Any close may re-show the drawer
' and reactivate mf.wdObj, unless mf.created4mRibbon is set.
Imports System.Windows.Forms

Public Class FieldsUpdateForm

    Private Sub InitCtrls()
        ' CursorAfter starts checked, so pressing OK without changing anything stores CursorAfter.
        rdoCursorAfter.Checked = True
    End Sub

    Private Sub FieldsUpdateForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' IIf evaluates both resource lookups and then appends the chosen suffix to the existing
        ' caption.
        Me.Text &= IIf(mf.wpsVersion, My.Resources.TadStrings.Ver4WPS, My.Resources.TadStrings.Ver4Word)
        Me.Icon = My.Resources.Resources.AppIcon
        Me.BackColor = Drawing.Color.FromArgb(mf.formColor)
        Me.TopMost = True
        Me.CenterToScreen()
        InitCtrls()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing from the title bar skips this and leaves fldsUpdateLoc at its previous value.
        mf.fldsUpdateLoc = FieldsUpdateLoc.None
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        With mf
            If rdoAll.Checked Then
                .fldsUpdateLoc = FieldsUpdateLoc.All
            ElseIf rdoCursorAfter.Checked Then
                .fldsUpdateLoc = FieldsUpdateLoc.CursorAfter
            Else
                ' Any case other than rdoAll or rdoCursorAfter being checked falls through to
                ' CursorBefore.
                .fldsUpdateLoc = FieldsUpdateLoc.CursorBefore
            End If
        End With
        Me.Close()
    End Sub

    Private Sub FieldsUpdateForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        With mf
            If Not .created4mRibbon Then
                If .isDrawerHide4mOtherForm Then
                    ' The hidden flag is cleared only when the switch is allowed, so a refused
                    ' switch keeps the drawer marked as hidden.
                    If .IsDrawerShowHideSwitchAllowed(Me) Then
                        .isDrawerHide4mOtherForm = False
                        .DrawerShowHideSwitch(.isDrawerGuiVisible)
                    End If
                End If
                If Not IsNothing(.wdObj) Then .ActivateWdObj(.wdObj)
            End If
        End With
    End Sub

    Public Sub New()
        ' The culture must be set before InitializeComponent so the localized resources load in
        ' the chosen language.
        If mainform.enVersion Then '当英文界面时
            'change locale by code; otherwise, change windows locale to en-us 
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
        Else
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("zh-CN")
        End If
        InitializeComponent()
    End Sub

End Class

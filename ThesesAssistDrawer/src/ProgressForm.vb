''' <summary>
''' Progress window for long jobs. The job drives it with IncrePrgs; with useTimer the bar moves by
''' itself and starts again at the end, for jobs whose length is not known.
''' </summary>
Public Class ProgressForm
    Private ReadOnly useTimer As Boolean
    Private ReadOnly useWrapper As Boolean

    Public Sub New(ByVal caption As String, ByVal msg As String, ByVal max As Integer,
                   ByVal useTimer As Boolean, ByVal useWrapper As Boolean)
        InitializeComponent()
        Me.Text = caption
        lblMsg.Text = msg
        Me.useTimer = useTimer
        Me.useWrapper = useWrapper
        SetMax(max)
    End Sub

    Friend Sub SetMax(ByVal n As Integer)
        prgs.Maximum = Math.Max(n, 1)
        If prgs.Value > prgs.Maximum Then prgs.Value = prgs.Maximum
        ShowStep()
    End Sub

    Friend Sub IncrePrgs()
        If prgs.Value < prgs.Maximum Then
            prgs.Value += 1
        ElseIf useTimer Then
            prgs.Value = 0
        End If
        ShowStep()
    End Sub

    ''' <summary>
    ''' A job run through an add-in wrapper holds Word's thread, so no message loop paints the
    ''' form in between: it is painted here at once.
    ''' </summary>
    Private Sub ShowStep()
        prgs.CustomText = CInt(100 * prgs.Value / prgs.Maximum).ToString() & "%"
        If useWrapper Then Me.Refresh() Else prgs.Invalidate()
    End Sub

    Private Sub ProgressForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.AppIcon
        If Not IsNothing(TAD.mf) Then Me.BackColor = Color.FromArgb(TAD.mf.FormColor)
        Me.CenterToScreen()
        timerPrgs.Enabled = useTimer
    End Sub

    Private Sub timerPrgs_Tick(sender As Object, e As EventArgs) Handles timerPrgs.Tick
        IncrePrgs()
    End Sub

    Private Sub ProgressForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        timerPrgs.Stop()
    End Sub
End Class

''' <summary>
''' Progress bar that lets the base control paint first and then, on each WM_PAINT message, draws a
''' centred caption over it on the control's own window. DisplayStyle chooses between the CustomText
''' string and the current percentage. Both are sized by FontSize and always drawn in black.
''' </summary>
Public Class ProgressBarWithCaption
    Inherits ProgressBar

    Public Enum ProgressBarDisplayText
        CustomText
        Percentage
    End Enum

    Public Property DisplayStyle() As ProgressBarDisplayText

    Public Property CustomText As String = "Progress"
    Public Property FontSize As Single = 9

    Private Const WM_PAINT As Integer = &HF

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Base painting must run first, otherwise it would paint over the caption.
        MyBase.WndProc(m)
        Select Case m.Msg
            Case WM_PAINT
                ' Convert.ToInt32 rounds halves to even, so Value 1 of Maximum 3 shows 33 and
                ' Value 5 of Maximum 8 shows 62. A Maximum of 0 makes the quotient infinite or
                ' NaN, and the conversion then throws.
                Dim percent As Integer = Convert.ToInt32(Convert.ToDouble(Me.Value) / Convert.ToDouble(Maximum) * 100)
                Dim flags As Object = (TextFormatFlags.SingleLine Or TextFormatFlags.WordEllipsis Or TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter)
                Using gr As Graphics = Graphics.FromHwnd(Me.Handle)
                    Using brush As New SolidBrush(Me.ForeColor)
                        Select Case DisplayStyle
                            Case ProgressBarDisplayText.CustomText
                                ' The caption font follows the interface language: Segoe UI when
                                ' MainForm.enVersion is set and SimSun otherwise, while the
                                ' percentage always uses Arial.
                                If MainForm.enVersion Then
                                    Using captionFont As New Font("Segoe UI", FontSize, FontStyle.Regular)
                                        TextRenderer.DrawText(gr, CustomText, captionFont, New Rectangle(0, 0, Me.Width, Me.Height), Color.Black, flags)
                                    End Using
                                Else
                                    Using captionFont As New Font("SimSun", FontSize, FontStyle.Regular)
                                        TextRenderer.DrawText(gr, CustomText, captionFont, New Rectangle(0, 0, Me.Width, Me.Height), Color.Black, flags)
                                    End Using
                                End If
                                Exit Select
                            Case ProgressBarDisplayText.Percentage
                                Using captionFont As New Font("Arial", FontSize, FontStyle.Regular)
                                    TextRenderer.DrawText(gr, String.Format("{0}%", percent), captionFont, New Rectangle(0, 0, Me.Width, Me.Height), Color.Black, flags)
                                End Using
                                Exit Select
                        End Select
                    End Using
                End Using
                Exit Select
        End Select
    End Sub
End Class

''' <summary>
''' Draws a one-pixel border over a Label each time it paints. WndProc lets the base class paint
''' first and then draws on top. It draws a plain rectangle in CustomBorderColor, or the
''' visual-style border when the color still equals its initial value.
''' </summary>
Public Class LabelEx
    Inherits Label

    ''' <summary>
    ''' WM_PAINTメッセージ
    ''' </summary>
    Const WM_PAINT As Integer = &HF
    ''' <summary>
    ''' 独自の枠線の色
    ''' </summary>
    Private _CustomBorderColor As Color = Color.FromArgb(171, 173, 179)

    ''' <summary>
    ''' Labelの枠線の色を指定します。
    ''' </summary>
    <System.ComponentModel.Description("Labelの枠線の色を指定します。")>
    Public Property CustomBorderColor() As Color
        Get
            Return _CustomBorderColor
        End Get
        Set(ByVal value As Color)
            ' Refreshes only on an actual change, so setting the same color causes no repaint.
            If Me._CustomBorderColor <> value Then
                Me._CustomBorderColor = value
                Me.Refresh()
            End If
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        '再描画の場合
        If m.Msg = WM_PAINT Then
            Using g As Graphics = Me.CreateGraphics()

                ' Matching the field's initial ARGB value switches the border back to the
                ' visual-style one.
                If Me._CustomBorderColor <> Color.FromArgb(171, 173, 179) Then
                    Using new_pen As New Pen(Me._CustomBorderColor)
                        g.DrawRectangle(new_pen, 0, 0, Me.Width - 1, Me.Height - 1)
                    End Using
                Else
                    '枠線を描画
                    ControlPaint.DrawVisualStyleBorder(g, New Rectangle(0, 0, Me.Width - 1, Me.Height - 1))
                End If
            End Using
        End If
    End Sub


End Class

''' <summary>
''' Valueの割合(0～100)だけ幅を一色で塗るバー。残りはBackColorのまま。
''' </summary>
Public Class ColorProgressBar
    Inherits Control

    ''' <summary>
    ''' 塗る割合(パーセント)
    ''' </summary>
    Private _Value As Integer

    ''' <summary>
    ''' 塗る割合(パーセント)を指定します。変わると描き直します。
    ''' </summary>
    Public Property Value() As Integer
        Get
            Return _Value
        End Get
        Set(ByVal value As Integer)
            Me._Value = value
            ' Invalidate queues a repaint so that OnPaint draws the new width. Without it, the bar
            ' keeps its old width until something else redraws the control.
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The filled width is Width × Value \ 100 with integer division. For example, a width of 200
    ''' and a Value of 45 give 9000 \ 100 = 90 pixels. The base painting runs first.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        'バーを描画
        e.Graphics.FillRectangle(Brushes.LimeGreen, 0, 0, Me.Width * Me._Value \ 100, Me.Height)
    End Sub

End Class

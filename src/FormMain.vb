''' <summary>
''' メインウィンドウ。ステージを選んで練習し、成績を見る。
''' </summary>
Public Class FormMain

#Region "フィールド"
    Public NowStage As Integer '練習中のステージの番号(1～6)
#End Region

#Region "イベント"

    '成績を表示(FormRecordはOwnerの位置に合わせて開く)
    Private Sub BtnRecord_Click(sender As Object, e As EventArgs) Handles BtnRecord.Click
        Using Record As New FormRecord
            Record.ShowDialog(Me)
        End Using
    End Sub

#End Region

End Class

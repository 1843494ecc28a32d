Namespace My

    Partial Friend Class MyApplication

        'メインフォームは既定のインスタンス。HowToCalcが読むFormMainと画面のウィンドウを同じにする
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.小６分数のわり算.FormMain
        End Sub

    End Class

End Namespace

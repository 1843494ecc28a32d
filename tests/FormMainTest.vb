''' <summary>
''' The tests drive the default FormMain instance through its buttons and read its controls
''' directly. They check a full run of every stage, answers joined by Or, the record dialog, and the
''' coloured hint. Modal windows opened by a click are closed from a timer started before the click,
''' which can first pass each window to a check. Tests that read the result file write it first, so
''' the expected lines are known.
''' </summary>
Public Class FormMainTest

    Private ReadOnly ResultPath As String = Application.StartupPath & "\Parts\result.txt"

    '画面に出ている既定のインスタンス(HowToCalcが読むのと同じFormMain)
    Private Function ShowMain() As FormMain
        Dim Main As FormMain = Global.小６分数のわり算.My.MyProject.Forms.FormMain
        Main.Show()
        Return Main
    End Function

    'モーダルで開いたウィンドウを、Seeに渡してから閉じるタイマー
    Private Function CloseModalLater(See As Action(Of Form)) As Timer
        ' A Windows Forms timer ticks on the UI thread, so it still fires while a modal window
        ' runs its own message loop.
        Dim Closer As New Timer With {.Interval = 100}
        AddHandler Closer.Tick, Sub()
                                    ' ToList takes a snapshot, because closing a form changes
                                    ' Application.OpenForms during the loop.
                                    For Each Box As Form In Application.OpenForms.OfType(Of Form)().Where(Function(F) F.Modal).ToList()
                                        See(Box)
                                        Box.Close()
                                    Next
                                End Sub
        Closer.Start()
        Return Closer
    End Function

    '答えを入れて答え合わせ
    Private Sub Enter(Main As FormMain, Answer As String)
        Main.TxtAnswer.Text = Answer
        ' PerformClick runs the click handler before it returns.
        Main.BtnCheck.PerformClick()
    End Sub

    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    <InlineData(4)>
    <InlineData(5)>
    <InlineData(6)>
    Public Sub ステージの5問を解き終えると結果が1行追記される(Stage As Integer)
        ' The file starts with one line, so the final check proves the result was appended and not
        ' overwritten.
        IO.File.WriteAllText(ResultPath, "1,3,5" & vbLf)
        Dim Main As FormMain = ShowMain()
        Main.CmbStage.SelectedIndex = Stage - 1
        Main.BtnStart.PerformClick()
        Assert.Equal(Stage, Main.NowStage)

        '最後の答え合わせで出る結果のメッセージを閉じる
        Dim Closer As Timer = CloseModalLater(Sub(Box)
                                              End Sub)

        For No As Integer = 1 To 5
            ' The expected steps are computed again from the question text that follows the
            ' full-width space in the label.
            Dim Answers As List(Of String) = New HowToCalc(Main.LblQuestion.Text.Split("　"c)(1)).ResultRightAnswer()
            For StepNo As Integer = 0 To Answers.Count - 1
                If StepNo = 0 Then
                    ' Only question 1 gets a wrong try, so four of five count as right and the
                    ' appended line is stage,4,5. The blank entry in question 2 and the hint in
                    ' question 3 leave Mistake unset.
                    Select Case No
                        Case 1 '間違えると×が出て、同じ段をもう一度
                            Enter(Main, "0/0")
                            Assert.Equal("×", Main.LblMark.Text)
                        Case 2 '空欄は判定しない
                            Enter(Main, "")
                            Assert.Equal("", Main.LblMark.Text)
                        Case 3 'ヒントを見ても正解のまま
                            Main.BtnHint.PerformClick()
                    End Select
                End If
                '"Or"でつないだ答えは最後の形で答える
                Enter(Main, " " & Split(Answers(StepNo), "Or").Last() & " ")
            Next
        Next
        ' The timer stops once the message after the last question has been closed.
        Closer.Stop()

        Assert.Equal({"1,3,5", Stage & ",4,5"}, IO.File.ReadAllLines(ResultPath))
        Main.Close()
    End Sub

    <Fact>
    Public Sub Orでつないだ答えはどの形でも正解になる()
        Dim Main As FormMain = ShowMain()
        Main.CmbStage.SelectedIndex = 5 '３つの数の計算
        Dim Answers As List(Of String)
        Dim Tries As Integer = 0
        '1問目の約分の答えが複数の形になるまでスタートし直す
        Do
            ' Questions are random, so Start is pressed until one question has a step with several
            ' forms, at most 1000 times.
            Main.BtnStart.PerformClick()
            Answers = New HowToCalc(Main.LblQuestion.Text.Split("　"c)(1)).ResultRightAnswer()
            Tries += 1
        Loop Until Answers.Any(Function(A) A.Contains("Or")) OrElse Tries = 1000

        ' The steps before the Or step are answered with their only form to reach it.
        Dim OrStep As Integer = Answers.FindIndex(Function(A) A.Contains("Or"))
        For StepNo As Integer = 0 To OrStep - 1
            Enter(Main, Answers(StepNo))
        Next
        Dim LastForm As String = Split(Answers(OrStep), "Or").Last()
        Enter(Main, LastForm)
        ' An empty mark and the logged "=form" show that the last alternative was accepted.
        Assert.Equal("", Main.LblMark.Text)
        Assert.EndsWith("=" & LastForm & vbCrLf, Main.LblSteps.Text)
        Main.Close()
    End Sub

    <Fact>
    Public Sub 成績ボタンはメインウィンドウを持ち主にして成績を開く()
        ' A single stage-2 line with 5 out of 5 should show 100 points on the second label.
        IO.File.WriteAllText(ResultPath, "2,5,5" & vbLf)
        Dim Main As FormMain = ShowMain()
        Dim Owner As Form = Nothing
        Dim Result2 As String = Nothing
        Dim Closer As Timer = CloseModalLater(Sub(Box)
                                                  Owner = Box.Owner
                                                  Result2 = CType(Box, FormRecord).LblResult2.Text
                                              End Sub)
        ' The click blocks in ShowDialog until the timer has captured the owner and the label and
        ' then closed the dialog.
        Main.BtnRecord.PerformClick()
        Closer.Stop()
        Assert.Same(Main, Owner)
        Assert.Equal(" 100 点(5/5)", Result2)
        Main.Close()
    End Sub

    <Fact>
    Public Sub ヒントは色の記号を出さずに後ろの文字に色を付ける()
        Dim Main As FormMain = ShowMain()
        Main.CmbStage.SelectedIndex = 2 '整数と分数のわり算
        Main.BtnStart.PerformClick()
        Main.BtnHint.PerformClick()

        '"後ろの分数を逆数にしてかけます。" & vbCr & "4ó÷9/2ð=4ó×2/9"
        Assert.Equal("後ろの分数を逆数にしてかけます。" & vbLf & "4÷9/2=4×2/9", Main.RtbHint.Text)
        ' Selecting one character reads its colour. The ÷ and × inside the marked stretches are
        ' red, and the = between them is black.
        Dim ColorAt = Function(Index As Integer)
                          Main.RtbHint.Select(Index, 1)
                          Return Main.RtbHint.SelectionColor
                      End Function
        Assert.Equal(Color.Black, ColorAt(0))
        Assert.Equal(Color.Red, ColorAt(Main.RtbHint.Text.IndexOf("÷")))
        Assert.Equal(Color.Black, ColorAt(Main.RtbHint.Text.IndexOf("=")))
        Assert.Equal(Color.Red, ColorAt(Main.RtbHint.Text.IndexOf("×")))
        Main.Close()
    End Sub

End Class

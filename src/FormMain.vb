''' <summary>
''' メインウィンドウ。ステージを選んで5問を一段ずつ解き、成績を見る。
''' </summary>
Public Class FormMain

#Region "フィールド"
    Public NowStage As Integer '練習中のステージの番号(1～6)
    Private Question As List(Of String) 'ステージの5問
    Private QuestionNo As Integer '何問目か(0から)
    ''' <summary>
    ''' Calc is Nothing while no question is in progress, before Start and after the last question.
    ''' In that state the Check and Hint handlers return at once.
    ''' </summary>
    Private Calc As HowToCalc '今の問題の答えとヒント
    Private StepNo As Integer '今の問題の何段目か(0から)
    ''' <summary>
    ''' Any wrong answer at any step sets this flag, and only ShowQuestion clears it. So a question
    ''' that is later finished correctly still does not add to RightCount.
    ''' </summary>
    Private Mistake As Boolean '今の問題で一度でも間違えたか
    Private RightCount As Integer '正解した問題の数
#End Region

#Region "イベント"

    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CmbStage.SelectedIndex = 0
    End Sub

    '選んだステージの5問を作って1問目を出す
    Private Sub BtnStart_Click(sender As Object, e As EventArgs) Handles BtnStart.Click
        ' List index 0 maps to stage 1, up to index 5 for stage 6. Load selects index 0
        ' beforehand.
        NowStage = CmbStage.SelectedIndex + 1
        Select Case NowStage
            Case 1
                Question = New GetQues1().ResultQuestion()
            Case 2
                Question = New GetQues2().ResultQuestion()
            Case 3
                Question = New GetQues3().ResultQuestion()
            Case 4
                Question = New GetQues4().ResultQuestion()
            Case 5
                Question = New GetQues5().ResultQuestion()
            Case 6
                Question = New GetQues6().ResultQuestion()
        End Select
        ' Starting again resets progress and score. An unfinished run is dropped without writing a
        ' result line.
        QuestionNo = 0
        RightCount = 0
        ShowQuestion()
    End Sub

    '今の段の答え合わせ("Or"でつないだ答えはどれか一つに合えば正解)
    Private Sub BtnCheck_Click(sender As Object, e As EventArgs) Handles BtnCheck.Click
        ' Trim lets answers typed with surrounding spaces still match.
        Dim Answer As String = TxtAnswer.Text.Trim()
        '空欄は判定しない
        If Calc Is Nothing OrElse Answer = "" Then Exit Sub

        ' A step's right answer may hold several forms joined by "Or", and the typed text must
        ' equal one of the split pieces exactly. For example, "[1×1×1]/[5×2×2]Or[1×1×1]/[5×4×1]"
        ' accepts either bracket form.
        If Split(Calc.ResultRightAnswer()(StepNo), "Or").Contains(Answer) Then
            LblSteps.Text &= "=" & Answer & vbCrLf
            LblMark.Text = ""
            TxtAnswer.Clear()
            RtbHint.Clear()
            StepNo += 1
            ' When StepNo reaches the number of steps, the question is done. For example, 5/8÷8/9
            ' has three steps, so the third right answer makes StepNo 3 and moves on.
            If StepNo = Calc.ResultRightAnswer().Count Then NextQuestion()
        Else
            LblMark.Text = "×"
            Mistake = True
        End If
    End Sub

    '今の段のヒントを表示
    Private Sub BtnHint_Click(sender As Object, e As EventArgs) Handles BtnHint.Click
        If Calc Is Nothing Then Exit Sub
        ' The hint list is indexed by the same StepNo as the answer list.
        ShowAdvice(Calc.ResultAdvice()(StepNo))
    End Sub

    '成績を表示(FormRecordはOwnerの位置に合わせて開く)
    Private Sub BtnRecord_Click(sender As Object, e As EventArgs) Handles BtnRecord.Click
        ' Passing Me makes FormMain the owner of the dialog. Using disposes the dialog after it
        ' closes.
        Using Record As New FormRecord
            Record.ShowDialog(Me)
        End Using
    End Sub

#End Region

#Region "プライベートメソッド"

    '今の問題を表示
    Private Sub ShowQuestion()
        Calc = New HowToCalc(Question(QuestionNo))
        StepNo = 0
        Mistake = False
        ' A full-width space separates the question number from the question text, so the text can
        ' be recovered by splitting on it.
        LblQuestion.Text = "第" & (QuestionNo + 1) & "問　" & Question(QuestionNo)
        LblSteps.Text = ""
        LblMark.Text = ""
        TxtAnswer.Clear()
        RtbHint.Clear()
    End Sub

    '次の問題へ。5問目の後は結果をFormRecordが読む形式「ステージ,正解数,問題数」で追記する
    Private Sub NextQuestion()
        ' The score is updated before QuestionNo moves on, while Mistake still belongs to the
        ' finished question.
        If Not Mistake Then RightCount += 1
        QuestionNo += 1
        If QuestionNo < Question.Count Then
            ShowQuestion()
            Exit Sub
        End If

        ' Clearing Calc stops further checks and hints once all questions are done.
        Calc = Nothing
        Using w As New IO.StreamWriter(Application.StartupPath & "\Parts\result.txt", True)
            ' This appends one line, such as "3,4,5" for stage 3 with four of five right. The
            ' writer opens the file in append mode, so lines from earlier runs stay.
            w.WriteLine(NowStage & "," & RightCount & "," & Question.Count)
        End Using
        MessageBox.Show(Question.Count & "問中" & RightCount & "問正解です。", "結果")
    End Sub

    'ヒントを色付きで表示(色の記号は表示せず、その後ろの文字の色にする。最初は黒)
    Private Sub ShowAdvice(Advice As String)
        Dim MarkColor As New Dictionary(Of String, Color) From {
            {HowToCalc.Blk, Color.Black}, {HowToCalc.Gry, Color.Gray}, {HowToCalc.Blu, Color.Blue},
            {HowToCalc.Red, Color.Red}, {HowToCalc.Grn, Color.Green}, {HowToCalc.Yel, Color.Yellow}}
        Dim Text As String = ""
        ' Starts and Colors are parallel lists: run i begins at Starts(i) in the stripped text and
        ' uses Colors(i). Run 0 is black from position 0.
        Dim Starts As New List(Of Integer) From {0}
        Dim Colors As New List(Of Color) From {Color.Black}
        ' Carriage returns become line feeds so that positions counted here match the RichTextBox,
        ' which keeps each line break as a single character.
        For Each C As Char In Advice.Replace(vbCr, vbLf)
            ' A marker character is left out of the text and starts a new run at the current text
            ' length.
            If MarkColor.ContainsKey(C) Then
                Starts.Add(Text.Length)
                Colors.Add(MarkColor(C))
            Else
                Text &= C
            End If
        Next
        ' The closing entry gives Starts one more item than Colors, so Starts(i + 1) also ends the
        ' last run. For example, text a, then the HowToCalc.Red marker, then text b gives "ab",
        ' Starts {0,1,2} and Colors {Black, Red}: a is black and b is red.
        Starts.Add(Text.Length)

        RtbHint.Text = Text
        For i As Integer = 0 To Colors.Count - 1
            RtbHint.Select(Starts(i), Starts(i + 1) - Starts(i))
            RtbHint.SelectionColor = Colors(i)
        Next
        ' The selection collapses to the start so that the last run is not left highlighted.
        RtbHint.Select(0, 0)
    End Sub

#End Region

End Class

''' <summary>
''' Shows a score per row as six progress bars with result labels. Load lays out the question
''' labels, bars and result labels in rows 30 px apart, sizes the window from the last result label,
''' and places the 0/50/100 scale labels over the first bar. Shown reads result.txt, merges lines
''' that share a name by summing their counts, and turns each total into a whole percent. It then
''' fills the bar and label whose row is given by that name as a number. Paint draws a gray line
''' through the middle of every bar to mark 50%.
''' </summary>
Public Class FormRecord
    Private Sub FormRecord_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Font = New Font("メイリオ", 9)
        For Each item As Control In Controls
            item.Height = 20
        Next

        Dim lbl_question As Label() = {Label1, Label2, Label3, Label4, Label5, Label6}
        Dim lbl_result As Label() = {LblResult1, LblResult2, LblResult3, LblResult4, LblResult5, LblResult6}
        Dim bar As ColorProgressBar() = {CPBar1, CPBar2, CPBar3, CPBar4, CPBar5, CPBar6}

        'ラベルの設定
        Dim count As Integer = lbl_question.Length
        For i As Integer = 0 To count - 1
            lbl_question(i).AutoSize = False
            lbl_question(i).Size = New Size(220, 20)
            ' Row i sits at y = 30i + 42; for example, row 5 is at 192. Bars and result labels use
            ' 30i + 40, which puts them 2 px higher.
            lbl_question(i).Location = New Point(12, 30 * i + 42)
            lbl_question(i).AutoEllipsis = True
        Next

        'バーの設定
        For i As Integer = 0 To count - 1
            bar(i).Location = New Point(250, 30 * i + 40)
            bar(i).Width = 300
        Next

        For i As Integer = 0 To count - 1
            lbl_result(i).Location = New Point(560, 30 * i + 40)
        Next

        'ウィンドウのサイズを決定
        Dim width As Integer = lbl_result(count - 1).Location.X + lbl_result(count - 1).Width + 40
        Dim height As Integer = lbl_result(count - 1).Location.Y + lbl_result(count - 1).Height + 40
        Me.ClientSize = New Size(width, height)
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        ' Owner must be set before showing, or this line throws.
        Me.Location = New Point(Owner.Location.X + 50, Owner.Location.Y + 50)

        '目盛りの位置決定
        lblMem0.Location = New Point(CPBar1.Location.X - 8, CPBar1.Location.Y - 23)
        ' The offsets move each scale label onto the left end, middle or right end of the bar.
        lblMem50.Location = New Point(CPBar1.Location.X + (CPBar1.Width \ 2) - 14, CPBar1.Location.Y - 23)
        lblMem100.Location = New Point(CPBar1.Location.X + CPBar1.Width - 22, CPBar1.Location.Y - 23)
    End Sub

    Private Sub FormRecord_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim r As New IO.StreamReader(Application.StartupPath & "\Parts\result.txt")
        Dim lines As New List(Of String)
        While Not r.EndOfStream
            lines.Add(r.ReadLine()) '改行毎に入れる
        End While
        r.Close()

        'データの上処理(同じ名前で加算)
        Dim name As New List(Of String)
        Dim cor As New List(Of Integer)
        Dim ques As New List(Of Integer)
        For Each item As String In lines

            ' Each line must be name,correct,questions; a line with fewer fields throws.
            Dim data As String() = item.Split(","c)
            name.Add(data(0))
            cor.Add(CInt(data(1)))
            ques.Add(CInt(data(2)))
        Next

        ' A merge removes index j and shifts the later entries, so the scan restarts. The loop
        ' ends only after a full pass finds no duplicate name.
        While True
            For i As Integer = 0 To name.Count - 1
                For j As Integer = i + 1 To name.Count - 1
                    If name(i) = name(j) Then
                        cor(i) += cor(j)
                        ques(i) += ques(j)

                        name.RemoveAt(j)
                        cor.RemoveAt(j)
                        ques.RemoveAt(j)

                        Continue While
                    End If
                Next
            Next
            Exit While
        End While


        'パーセントリスト
        Dim percents As New List(Of Integer)
        For i As Integer = 0 To name.Count - 1
            ' Integer division truncates: 7 of 9 gives 700 \ 9 = 77. A questions total of 0
            ' throws.
            percents.Add(100 * cor(i) \ ques(i))
        Next

        '成績表示設定
        Dim lbl_result As Label() = {LblResult1, LblResult2, LblResult3, LblResult4, LblResult5, LblResult6}

        For Each item As Label In lbl_result
            item.Text = ""
            item.AutoSize = True
            item.Size = New Size(50, item.Height)
            item.TextAlign = ContentAlignment.MiddleRight
        Next

        Dim bar As ColorProgressBar() = {CPBar1, CPBar2, CPBar3, CPBar4, CPBar5, CPBar6}
        For Each item As String In name
            Dim index As Integer = name.IndexOf(item)
            Dim per As Integer = percents(index)

            ' The name must parse as 1–6 to pick a row; any other value throws.
            bar(CInt(item) - 1).Value = per

            Dim lbl As Label = lbl_result(CInt(item) - 1)
            ' The percent is padded to 4 characters, giving "  77 点(7/9)".
            lbl.Text = $"{per.ToString(),4}" & " 点(" & cor(index).ToString() & "/" & ques(index).ToString() & ")"
        Next
    End Sub

    Private Sub FormRecord_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        ' The line runs from 5 px above the first bar to 5 px below the sixth, at half the first
        ' bar's width.
        Dim x As Integer = CPBar1.Location.X + CPBar1.Width \ 2
        Dim y As Integer = CPBar1.Location.Y - 5

        Dim y_ As Integer = CPBar6.Location.Y + CPBar6.Height + 5
        e.Graphics.DrawLine(Pens.DarkGray, x, y, x, y_)
    End Sub
End Class

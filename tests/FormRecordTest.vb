'Monoのフォームを1つずつ動かすため、テストは並列にしない
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class FormRecordTest

    '結果ファイルを書いて、フォームを持ち主にした成績ウィンドウを表示
    Private Function ShowRecord(Lines As String) As FormRecord
        ' The result file is written before FormRecord is created, so the checked labels reflect
        ' exactly these lines.
        IO.File.WriteAllText(Application.StartupPath & "\Parts\result.txt", Lines)
        Dim Owner As New Form
        Owner.Show()
        Dim Record As New FormRecord
        Record.Show(Owner)
        ' DoEvents lets pending messages, such as loading and painting, run before the assertions.
        Application.DoEvents()
        Return Record
    End Function

    <Fact>
    Public Sub 同じステージの行を合計して点数とバーを表示する()
        ' The stage 1 lines add up to 3+5 out of 5+5 = 8/10, which is 80 points. Stage 6 is 2/5,
        ' which is 40. Stage 2 has no lines, so its label is empty and its bar is 0.
        Dim Record As FormRecord = ShowRecord("1,3,5" & vbLf & "1,5,5" & vbLf & "6,2,5" & vbLf)
        Assert.Equal("  80 点(8/10)", Record.LblResult1.Text)
        Assert.Equal(80, Record.CPBar1.Value)
        Assert.Equal("  40 点(2/5)", Record.LblResult6.Text)
        Assert.Equal(40, Record.CPBar6.Value)
        Assert.Equal("", Record.LblResult2.Text)
        Assert.Equal(0, Record.CPBar2.Value)
        ' Closing the owner also closes the owned record window.
        Record.Owner.Close()
    End Sub

    <Fact>
    Public Sub 空の結果ファイルでは全部空で開く()
        Dim Record As FormRecord = ShowRecord("")
        Assert.True(Record.Visible)
        Assert.All({Record.LblResult1, Record.LblResult2, Record.LblResult3, Record.LblResult4, Record.LblResult5, Record.LblResult6}, Sub(Lbl) Assert.Equal("", Lbl.Text))
        Record.Owner.Close()
    End Sub

End Class

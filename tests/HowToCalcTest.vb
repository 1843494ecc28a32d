''' <summary>
''' The tests build HowToCalc for one formula of each kind, from a whole number divided by a
''' fraction up to three-term expressions. Every step it produces is matched, including a step with
''' two forms joined by Or.
''' </summary>
Public Class HowToCalcTest

    '各段の答え(手で計算したもの)を"|"でつないで比べる。ヒントは答えと同じ数だけある
    <Theory>
    <InlineData("4÷2/3", "4×3/2|[4×3]/[2]|[2×3]/[1]|6/1|6")>
    <InlineData("6/7÷3", "6/7×1/3|[6×1]/[7×3]|[2×1]/[7×1]|2/7")>
    <InlineData("4÷2&1/3", "4×3/7|[4×3]/[7]|12/7")>
    <InlineData("2&1/3÷2", "7/3×1/2|[7×1]/[3×2]|7/6")>
    <InlineData("2&1/4÷1&1/2", "9/4÷3/2|9/4×2/3|[9×2]/[4×3]|[3×1]/[2×1]|3/2")>
    <InlineData("5/8÷8/9", "5/8×9/8|[5×9]/[8×8]|45/64")>
    <InlineData("2/5÷4/3", "2/5×3/4|[2×3]/[5×4]|[1×3]/[5×2]|3/10")>
    <InlineData("3/4÷5/2", "3/4×2/5|[3×2]/[4×5]|[3×1]/[2×5]|3/10")>
    <InlineData("3/4÷3/8", "3/4×8/3|[3×8]/[4×3]|[1×2]/[1×1]|2/1|2")>
    <InlineData("3×5÷9/2", "3×5×2/9|[3×5×2]/[1×1×9]|[1×5×2]/[1×1×3]|10/3")>
    <InlineData("6/5÷4×1/6", "6/5×1/4×1/6|[6×1×1]/[5×4×6]|[1×1×1]/[5×2×2]Or[1×1×1]/[5×4×1]|1/20")>
    Public Sub 問題の種類ごとの計算の段(Formula As String, Steps As String)
        Dim Calc As New HowToCalc(Formula)
        ' For example, 4÷2/3 flips to 4×3/2, is put over one bar, cancels 4 against 2, multiplies
        ' to 6/1, and ends at 6.
        Assert.Equal(Steps, String.Join("|", Calc.ResultRightAnswer()))
        Assert.Equal(Calc.ResultRightAnswer().Count, Calc.ResultAdvice().Count)
    End Sub

End Class

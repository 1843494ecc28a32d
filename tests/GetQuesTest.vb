''' <summary>
''' The tests check the question lists from each GetQues class by parsing the strings back into
''' integers and testing common divisors. Each check repeats ten times because the questions are
''' random. Frac turns one term into a numerator and a denominator, Terms does that for both sides
''' of ÷, and the local Euclid GCD decides whether cancelling is possible. The stage 6 test
''' multiplies all terms out to bound the reduced answer.
''' </summary>
Public Class GetQuesTest

    '問題はランダムなので何回か作って確かめる
    Private Const Times As Integer = 10

    Private Function GCD(A As Integer, B As Integer) As Integer
        ' This is Euclid's method: GCD(12, 18) → GCD(18, 12) → GCD(12, 6) → GCD(6, 0) = 6.
        Return If(B = 0, A, GCD(B, A Mod B))
    End Function

    '"a/b" を {a, b} に、"w&n/d" を仮分数の {n + w×d, d} に、整数 n を {n, 1} にする
    Private Function Frac(Text As String) As Integer()
        ' For example, "2&1/3" gives the whole part 2 and "1/3", so the result is {1 + 2×3, 3} =
        ' {7, 3}. "5" gives {5, 1}.
        Dim Whole As Integer = 0
        If Text.Contains("&") Then
            Whole = CInt(Text.Split("&"c)(0))
            Text = Text.Split("&"c)(1)
        End If
        If Not Text.Contains("/") Then Return {CInt(Text), 1}
        Dim S As String() = Text.Split("/"c)
        Return {CInt(S(0)) + Whole * CInt(S(1)), CInt(S(1))}
    End Function

    'a/b÷c/d の {a, b, c, d}
    Private Function Terms(Question As String) As Integer()
        ' For example, "4÷2/3" gives {4, 1, 2, 3}.
        Dim S As String() = Question.Split("÷"c)
        Return Frac(S(0)).Concat(Frac(S(1))).ToArray()
    End Function

    <Fact>
    Public Sub GetQues1は既約分数どうしで約分のない5つの違う問題()
        For i As Integer = 1 To Times
            Dim Question As List(Of String) = New GetQues1().ResultQuestion()
            ' Five distinct strings mean that no question repeats.
            Assert.Equal(5, Question.Distinct().Count())
            For Each Q As String In Question
                ' Numerators are single digits from 1 to 9 and denominators from 2 to 9, the same
                ' ranges used to build the candidates.
                Assert.Matches("^[1-9]/[2-9]÷[1-9]/[2-9]$", Q)
                Dim T As Integer() = Terms(Q)
                Assert.True(GCD(T(0), T(1)) = 1 AndAlso GCD(T(2), T(3)) = 1 AndAlso GCD(T(0), T(2)) = 1 AndAlso GCD(T(1), T(3)) = 1, Q)
            Next
        Next
    End Sub

    <Fact>
    Public Sub GetQues2は分子どうし_分母どうし_両方_同じ分子_小数の順()
        For i As Integer = 1 To Times
            Dim Question As List(Of String) = New GetQues2().ResultQuestion()
            Dim T As Integer()() = Question.Select(Function(Q) Terms(Q)).ToArray()
            ' In question 0 the numerators share a factor and the denominators do not. Question 1
            ' is the reverse, and question 2 has both. Question 3 has equal numerators and
            ' denominators that share a factor. Question 4 is written with a /100 denominator.
            Assert.True(GCD(T(0)(0), T(0)(2)) <> 1 AndAlso GCD(T(0)(1), T(0)(3)) = 1, Question(0))
            Assert.True(GCD(T(1)(0), T(1)(2)) = 1 AndAlso GCD(T(1)(1), T(1)(3)) <> 1, Question(1))
            Assert.True(GCD(T(2)(0), T(2)(2)) <> 1 AndAlso GCD(T(2)(1), T(2)(3)) <> 1, Question(2))
            Assert.True(T(3)(0) = T(3)(2) AndAlso GCD(T(3)(1), T(3)(3)) <> 1, Question(3))
            Assert.Contains("/100", Question(4))
        Next
    End Sub

    <Fact>
    Public Sub GetQues3は整数わる分数で約分なし3問_ありが2問()
        For i As Integer = 1 To Times
            Dim Question As List(Of String) = New GetQues3().ResultQuestion()
            For n As Integer = 0 To 4
                ' Each question is a whole number divided by a reduced fraction. Cancelling
                ' happens between the whole number and the divisor's numerator, since 4÷2/3
                ' becomes 4×3/2.
                Assert.Matches("^[2-9]÷[2-9]/[2-9]$", Question(n))
                Dim T As Integer() = Terms(Question(n))
                Assert.Equal(1, GCD(T(2), T(3)))
                ' The first three questions have nothing to cancel, and the last two do.
                Assert.True((GCD(T(0), T(2)) = 1) = (n < 3), Question(n))
            Next
        Next
    End Sub

    <Fact>
    Public Sub GetQues4は分数わる整数で約分なし3問_ありが2問()
        For i As Integer = 1 To Times
            Dim Question As List(Of String) = New GetQues4().ResultQuestion()
            For n As Integer = 0 To 4
                Assert.Matches("^[1-9]/[2-9]÷[2-9]$", Question(n))
                Dim T As Integer() = Terms(Question(n))
                Assert.Equal(1, GCD(T(0), T(1)))
                ' a/b÷c becomes a/b×1/c, so cancelling happens between a and c. The first three
                ' questions have none.
                Assert.True((GCD(T(0), T(2)) = 1) = (n < 3), Question(n))
            Next
        Next
    End Sub

    <Fact>
    Public Sub GetQues5はわられる数_わる数_両方が帯分数()
        For i As Integer = 1 To Times
            Dim Question As List(Of String) = New GetQues5().ResultQuestion()
            For n As Integer = 0 To 4
                Dim S As String() = Question(n).Split("÷"c)
                ' Mixed numbers, marked with &, appear in the dividend for questions 0, 1 and 4
                ' and in the divisor for questions 2, 3 and 4. So question 4 has both.
                Assert.Equal(n <> 2 AndAlso n <> 3, S(0).Contains("&"))
                Assert.Equal(n >= 2, S(1).Contains("&"))
                '約分なしは1問目と3問目
                Dim T As Integer() = Terms(Question(n))
                ' Cancelling is judged on the improper fractions. Among the first four questions,
                ' only 0 and 2 have nothing to cancel.
                Dim NoCancel As Boolean = GCD(T(0), T(2)) = 1 AndAlso GCD(T(1), T(3)) = 1
                If n < 4 Then Assert.True(NoCancel = (n = 0 OrElse n = 2), Question(n))
            Next
        Next
    End Sub

    <Fact>
    Public Sub GetQues6は3つの数の計算で答えの分子分母が100未満()
        For i As Integer = 1 To Times
            Dim Question As List(Of String) = New GetQues6().ResultQuestion()
            For n As Integer = 0 To 4
                Dim Q As String = Question(n)
                ' Each question has three single-digit terms joined by two operators. The second
                ' and third terms may be whole numbers.
                Assert.Matches("^\d/\d[×÷]\d(/\d)?[×÷]\d(/\d)?$", Q)
                '最初の3問の記号は ×÷, ÷×, ÷÷ の順
                Dim Signs As String = String.Concat(Q.Where(Function(C) C = "×"c OrElse C = "÷"c))
                If n < 3 Then Assert.Equal({"×÷", "÷×", "÷÷"}(n), Signs)
                '整数は÷の後ろだけ
                Dim Parts As String() = Q.Replace("×", "#×").Replace("÷", "#÷").Split("#"c)
                Dim Num As Integer = Frac(Parts(0))(0)
                Dim Den As Integer = Frac(Parts(0))(1)
                ' × multiplies straight across and ÷ multiplies by the reciprocal. Tracing
                ' 6/5÷4×1/6 gives 6/5, then 6/20, then 6/120, which reduces by 6 to 1/20.
                For Each P As String In Parts.Skip(1)
                    Dim F As Integer() = Frac(P.Substring(1))
                    If P.StartsWith("×") Then
                        Assert.Contains("/", P)
                        Num *= F(0) : Den *= F(1)
                    Else
                        Num *= F(1) : Den *= F(0)
                    End If
                Next
                Dim Div As Integer = GCD(Num, Den)
                ' Both the numerator and the denominator of the reduced answer must stay below
                ' 100.
                Assert.True(Num \ Div < 100 AndAlso Den \ Div < 100, Q)
            Next
        Next
    End Sub

End Class

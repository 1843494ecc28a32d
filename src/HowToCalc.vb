''' <summary>
''' Turns one fraction expression into a sequence of worked steps. The constructor runs Calc once,
''' and each step appends an explanation to Advice and the expected intermediate expression to
''' RightAnswer; the two Result functions hand these lists back. A formula with two × or ÷ signs
''' goes to CalcNowStage6. Any other formula is treated as a single division A÷B: whole-number and
''' mixed-number operands are handled first, then a shared reciprocal, cross-cancel and multiply
''' path runs. Mixed numbers are written "a&amp;b/c", and GCD underlies every cancellation step.
''' </summary>
Public Class HowToCalc

    ''' <summary>
    ''' Each Add to Advice is followed by exactly one Add to RightAnswer, so both lists stay the
    ''' same length and index i of each describes the same step.
    ''' </summary>
    Private Advice As New List(Of String)
    ''' <summary>
    ''' Holds the expected expression after each step. Brackets group factors, as in "[4×2]/[9]",
    ''' and a step that allows several valid cancellations joins them with "Or".
    ''' </summary>
    Private RightAnswer As New List(Of String)
    ''' <summary>
    ''' These single-character markers also appear inside the Advice example strings; this class
    ''' only embeds them in text and never reads them.
    ''' </summary>
    Friend Const Blk As String = "ð"
    Friend Const Gry As String = "ñ"
    Friend Const Blu As String = "ò"
    Friend Const Red As String = "ó"
    Friend Const Grn As String = "ô"
    Friend Const Yel As String = "õ"
    Private Const EqAlign As String = "$"
    Private Const EqSp As String = "?"
    Private Stage As Integer

    ''' <summary>
    ''' All the work happens in the constructor, so Advice and RightAnswer are complete as soon as
    ''' the object exists.
    ''' </summary>
    Public Sub New(Formula As String)
        Stage = FormMain.NowStage
        Calc(Formula)
    End Sub

    ''' <summary>
    ''' 文字列でアドバイスを返す
    ''' </summary>
    ''' <returns></returns>
    Public Function ResultAdvice() As List(Of String)
        ' Returns the live list rather than a copy, so a caller's changes show up in later calls.
        Return Advice
    End Function

    ''' <summary>
    ''' 文字列で答えを返す
    ''' </summary>
    ''' <returns></returns>
    Public Function ResultRightAnswer() As List(Of String)
        Return RightAnswer
    End Function

    ''' <summary>
    ''' 計算本体
    ''' </summary>
    ''' <param name="Formula"></param>
    Private Sub Calc(Formula As String)
        Dim F As String
        F = Formula
        F = F.Replace("×", "")
        F = F.Replace("÷", "")
        ' Each × and ÷ is one character, so the length lost by removing them is the operator
        ' count. For example, "2/3×1/2÷3/4" loses 2 characters and takes the three-operand path.
        Dim OperatorCount = Formula.Length - F.Length
        If OperatorCount = 2 Then
            CalcNowStage6(Formula)
            Exit Sub
        End If

        ' From here on, the formula is expected to hold exactly one ÷, which splits it into the
        ' dividend S(0) and the divisor S(1).
        Dim S As String() = Formula.Split("÷")
        Dim AFirst As String = S(0)
        Dim ASecond As String = S(1)
        Dim FirstMixed As Boolean
        Dim SecondMixed As Boolean
        ' Select Case True runs the first branch whose condition holds. If neither holds, both
        ' operands are plain fractions and control falls straight through to the shared path
        ' below.
        Select Case True
            ' Taken when at least one operand has no "/". Whichever inner block runs ends in Exit
            ' Sub, so the shared path is never reached from here.
            Case (AFirst.Contains("/") = False) OrElse (ASecond.Contains("/") = False)

                If AFirst.Contains("/") = False Then
                    ' The dividend is a whole number, so it converts directly to Integer. The
                    ' divisor may still be a mixed number, which ConvertToImproperFraction turns
                    ' into "n/d" first.
                    Dim FNo1 As Integer = AFirst
                    S = ConvertToImproperFraction(ASecond).Split("/")
                    ' FDe2 takes the divisor's numerator and FNu2 its denominator, so the names
                    ' already describe the reciprocal. For example, "4÷9/2" gives FDe2=9 and
                    ' FNu2=2, which prints "4×2/9".
                    Dim FDe2 As Integer = S(0)
                    Dim FNu2 As Integer = S(1)

                    'Divided By Fraction
                    Advice.Add("後ろの分数を逆数にしてかけます。" & vbCr &
                        "4ó÷9/2ð=4ó×2/9")
                    Formula = FNo1 & "×" & FNu2 & "/" & FDe2
                    RightAnswer.Add(Formula)

                    'Divide Integer By Numerator Of Fraction
                    Advice.Add("前の整数を後ろの分数の分子にかけます。" & vbCr &
                        "ó4ð×2/9=[ó4ð×2]/[9]")
                    Formula = "[" & FNo1 & "×" & FNu2 & "]/[" & FDe2 & "]"
                    RightAnswer.Add(Formula)
                    ' Cancels the whole number against the denominator. With "6÷9/2", GCD(6,9)=3
                    ' turns "[6×2]/[9]" into "[2×2]/[3]".
                    If (GCD(FNo1, FDe2) <> 1) Then
                        Advice.Add("分子の前の数と分母の数を約分します。" & vbCr &
                            "[ó3ð×7]/[ó6ð]=[ó1ð×7]/[ó2]")
                        Dim FBe As Integer = GCD(FNo1, FDe2)
                        FNo1 = FNo1 \ FBe
                        FDe2 = FDe2 \ FBe
                        Formula = "[" & FNo1 & "×" & FNu2 & "]/[" & FDe2 & "]"
                        RightAnswer.Add(Formula)
                    End If

                    'Calc Numerator
                    Advice.Add("分子を計算します。" & vbCr &
                        "[ó4×2ð]/[9]=ó8ð/9")
                    ' Continuing "6÷9/2", the numerator is 2×2=4 over 3, which gives "4/3".
                    Dim FNu3 As Integer = FNo1 * FNu2
                    Dim FDe3 As Integer = FDe2
                    Formula = FNu3 & "/" & FDe3
                    RightAnswer.Add(Formula)

                    ' With "6÷3/2", cancellation leaves 2 and 1, so "4/1" is followed by the whole
                    ' number "4".
                    If (FDe3 = 1) Then
                        Advice.Add("分母が1なので答は整数(分子)になります。" & vbCr &
                            "5/1=5")
                        Formula = FNu3
                        RightAnswer.Add(Formula)
                    End If
                    Exit Sub
                End If
                ' Handles a fraction divided by a whole number. A mixed dividend is converted here
                ' without a separate Advice step.
                If ASecond.Contains("/") = False Then
                    S = ConvertToImproperFraction(AFirst).Split("/")
                    Dim FNu1 As Integer = S(0)
                    Dim FDe1 As Integer = S(1)
                    Dim FNo2 As Integer = ASecond

                    'Reciprocal
                    Dim FNu2 = FNo2
                    Dim FDe2 = 1
                    Advice.Add("後ろの整数を逆数にしてかけます。" & vbCr &
                        "3/4÷ó2ð=3/4×ó1/2")
                    Dim Temp As Integer = FNu2
                    FNu2 = FDe2
                    FDe2 = Temp
                    Formula = FNu1 & "/" & FDe1 & "×" & FNu2 & "/" & FDe2
                    RightAnswer.Add(Formula)

                    'Multiplication of fractions

                    Advice.Add("分子どうし、分母どうしかけます。" & vbCr &
                        "3/4×1/2=[3×1]/[4×2]")
                    Formula = "[" & FNu1 & "×" & FNu2 & "]/[" & FDe1 & "×" & FDe2 & "]"
                    RightAnswer.Add(Formula)

                    ' After the swap the second numerator is 1, so only the first numerator and n
                    ' can share a factor. For "6/7÷3", GCD(6,3)=3 gives "[2×1]/[7×1]" and then
                    ' "2/7".
                    If (GCD(FNu1, FDe2) <> 1) Then
                        Advice.Add("分子の前の数と分母の後ろの数を約分します。" & vbCr &
                            "[ó6ð×1]/[7×ó3ð]=[ó2ð×1]/[7×ó1]")
                        Dim FBe As Integer = GCD(FNu1, FDe2)
                        FNu1 = FNu1 \ FBe
                        FDe2 = FDe2 \ FBe
                        Formula = "[" & FNu1 & "×" & FNu2 & "]/[" & FDe1 & "×" & FDe2 & "]"
                        RightAnswer.Add(Formula)

                    End If
                    Advice.Add("分子、分母をそれぞれ計算します。" & vbCr &
                        "[ó3×1ð]/[ò4×2ð]=ó3ð/ò8")
                    Dim FNu3 As Integer = FNu1 * FNu2
                    Dim FDe3 As Integer = FDe1 * FDe2
                    Formula = FNu3 & "/" & FDe3
                    RightAnswer.Add(Formula)
                    Exit Sub
                End If
            ' Reached only when both operands contain "/", so "&" marks a mixed number "a&b/c" on
            ' one or both sides.
            Case (AFirst.Contains("&") = True) OrElse (ASecond.Contains("&") = True)
                Dim FNu1 As Integer
                Dim FDe1 As Integer
                Dim FNu2 As Integer
                Dim FDe2 As Integer
                If AFirst.Contains("&") = True Then
                    FirstMixed = True
                    S = AFirst.Split("&")
                    Dim FNo1 As Integer = S(0)
                    AFirst = S(1)
                    S = AFirst.Split("/")
                    FNu1 = S(0)
                    FDe1 = S(1)
                    ' The mixed number a&b/c becomes (b + a×c)/c. For example, "1&2/3" gives 2+1×3
                    ' = 5 over 3.
                    FNu1 = FNu1 + FNo1 * FDe1
                Else
                    S = AFirst.Split("/")
                    FNu1 = S(0)
                    FDe1 = S(1)
                End If
                If ASecond.Contains("&") = True Then
                    SecondMixed = True
                    S = ASecond.Split("&")
                    Dim FNo2 As Integer = S(0)
                    ASecond = S(1)
                    S = ASecond.Split("/")
                    FNu2 = S(0)
                    FDe2 = S(1)
                    FNu2 = FNu2 + FNo2 * FDe2
                Else
                    S = ASecond.Split("/")
                    FNu2 = S(0)
                    FDe2 = S(1)
                End If

                ' At least one flag is set in this branch, so exactly one of these texts is added,
                ' which keeps Advice paired with the RightAnswer entry below.
                If FirstMixed = True AndAlso SecondMixed = True Then
                    Advice.Add("帯分数を仮分数に直します。" & vbCr &
                        "ó1&2/3ð÷ò3&1/5ð=ó5/3ð÷ò16/5")
                ElseIf FirstMixed = True AndAlso SecondMixed = False Then
                    Advice.Add("帯分数を仮分数に直します。" & vbCr &
                        "ó1&2/3ð÷1/5=ó5/3ð÷1/5")
                ElseIf FirstMixed = False AndAlso SecondMixed = True Then
                    Advice.Add("帯分数を仮分数に直します。" & vbCr &
                        "2/3÷ó3&1/5ð=2/3÷ó16/5")
                End If
                Formula = FNu1 & "/" & FDe1 & "÷" & FNu2 & "/" & FDe2
                RightAnswer.Add(Formula)
                ' Re-splitting the rebuilt text passes improper fractions to the shared path,
                ' which reads only AFirst and ASecond.
                S = Formula.Split("÷")
                AFirst = S(0)
                ASecond = S(1)
        End Select

        ' This is the shared path, where both operands are improper fractions "n/d".
        S = AFirst.Split("/")
        Dim FNum1 As Integer = S(0)
        Dim FDeno1 As Integer = S(1)
        S = ASecond.Split("/")
        Dim FNum2 As Integer = S(0)
        Dim FDeno2 As Integer = S(1)

        'divide2by4
        Advice.Add("わる数を逆数にしてかけます。" & vbCr &
                        "2/5ó÷ò3/4ð=2/5ó×ò4/3")
        ' The reciprocal is printed here by writing FDeno2 and FNum2 in swapped order. The
        ' variables themselves are swapped just below, so the multiply step can read them in
        ' place.
        Formula = FNum1 & "/" & FDeno1 & "×" & FDeno2 & "/" & FNum2
        RightAnswer.Add(Formula)


        Advice.Add("分子どうし、分母どうしかけます。" & vbCr &
                        "2/3×1/5=[2×1]/[3×5]")
        Dim SwapTemp As Integer = FNum2
        FNum2 = FDeno2
        FDeno2 = SwapTemp
        'Hint of Multiplication of fractions
        Formula = "[" & FNum1 & "×" & FNum2 & "]/[" & FDeno1 & "×" & FDeno2 & "]"
        RightAnswer.Add(Formula)

        ' Only the cross pairs are tested: the first numerator with the second denominator, and
        ' the second numerator with the first denominator. The three branches cover one pair
        ' sharing a factor, the other pair, or both; when neither does, no step is added.
        If GCD(FNum1, FDeno2) <> 1 AndAlso GCD(FNum2, FDeno1) = 1 Then
            Advice.Add("分子の前の数と分母の後ろの数を約分します。" & vbCr &
                        "[ó2ð×3]/[5×ó4ð]=[1×3]/[5×2]")
            Dim BaseNum As Integer = GCD(FNum1, FDeno2)
            FNum1 = FNum1 \ BaseNum
            FDeno2 = FDeno2 \ BaseNum
            'Reduction of Denominator And Numerator
            Formula = "[" & FNum1 & "×" & FNum2 & "]/[" & FDeno1 & "×" & FDeno2 & "]"
            RightAnswer.Add(Formula)

        ElseIf GCD(FNum2, FDeno1) <> 1 AndAlso GCD(FNum1, FDeno2) = 1 Then
            Advice.Add("分子の後ろの数と分母の前の数を約分します。" & vbCr &
                        "[3×ó2ð]/[ó4ð×5]=[3×1]/[2×5]")
            Dim BaseNum As Integer = GCD(FNum2, FDeno1)
            FNum2 = FNum2 \ BaseNum
            FDeno1 = FDeno1 \ BaseNum
            'Reduction of Denominator And Numerator
            Formula = "[" & FNum1 & "×" & FNum2 & "]/[" & FDeno1 & "×" & FDeno2 & "]"
            RightAnswer.Add(Formula)

        ElseIf GCD(FNum1, FDeno2) <> 1 AndAlso GCD(FNum2, FDeno1) <> 1 Then
            Advice.Add("分子の前の数と分母の後ろの数、分子の" & vbCr &
                        "後ろの数と分母の前の数をそれぞれ約分" & vbCr &
                        "します。" & vbCr &
                        "[ó2ð×ò3ð]/[ò9ð×ó4]ð=[1×1]/[3×2]")

            Dim BaseNum As Integer = GCD(FNum1, FDeno2)
            FNum1 = FNum1 \ BaseNum
            FDeno2 = FDeno2 \ BaseNum
            BaseNum = GCD(FNum2, FDeno1)
            FNum2 = FNum2 \ BaseNum
            FDeno1 = FDeno1 \ BaseNum
            'Reduction of Denominator And Numerator
            Formula = "[" & FNum1 & "×" & FNum2 & "]/[" & FDeno1 & "×" & FDeno2 & "]"
            RightAnswer.Add(Formula)
        End If

        'Calculate Denomiantor And Numerator
        Advice.Add("分子、分母をそれぞれ計算します。" & vbCr &
                        "[2×3]/[1×5]=6/5")
        ' After cancellation, "4/9÷2/3" ends as 2×1 over 3×1, which gives "2/3".
        Dim FNume As Integer = FNum1 * FNum2
        Dim FDeno As Integer = FDeno1 * FDeno2
        Formula = FNume & "/" & FDeno
        RightAnswer.Add(Formula)
        ' Mod 0 means the denominator divides the numerator. For example, "3/4÷3/8" cancels to
        ' "[1×2]/[1×1]", so "2/1" is followed by the whole number "2".
        If FNume Mod FDeno = 0 Then
            Advice.Add("分子が分母の倍数になっているので、整数に" & vbCr &
                        "なります。" & vbCr &
                        "8/2=4")
            Formula = FNume \ FDeno
            RightAnswer.Add(Formula)
        End If

    End Sub

    ''' <summary>
    ''' Handles two operators, each × or ÷, in a fixed order: convert mixed numbers, turn divisions
    ''' into multiplications, multiply three fractions, cancel, then compute.
    ''' </summary>
    Private Sub CalcNowStage6(Formula As String)
        'How to calc 「分数のかけ算またはわり算」
        Dim FormulaA As String
        FormulaA = Formula
        ' Putting "#" before each operator and splitting on it keeps each operator attached to its
        ' operand. For example, "2/3×1/2÷1&3/4" becomes "2/3", "×1/2" and "÷1&3/4".
        FormulaA = FormulaA.Replace("×", "#×")
        FormulaA = FormulaA.Replace("÷", "#÷")
        Dim S As String() = FormulaA.Split("#")
        Dim AFirst As String = S(0)
        Dim ASecond As String = S(1)
        Dim AThird As String = S(2)
        Dim FirstFraction As String
        Dim SecondFraction As String
        Dim ThirdFraction As String
        If Formula.Contains("&") = True Then
            Advice.Add("帯分数を仮分数に直します。" & vbCr &
                        "2/3×1/2÷ó1&3/4ð=2/3×1/2÷ó7/4")
            If AFirst.Contains("&") = True Then
                AFirst = ConvertToImproperFraction(AFirst)
            End If
            If ASecond.Contains("&") = True Then
                ' Substring(1) drops the leading operator so only the mixed number is converted,
                ' and the operator is then put back. For example, "÷1&3/4" becomes "÷7/4".
                Dim MixedFraction As String = ASecond.Substring(1)
                ASecond = ASecond.Substring(0, 1) & ConvertToImproperFraction(MixedFraction)
            End If
            If AThird.Contains("&") = True Then
                Dim MixedFraction As String = AThird.Substring(1)
                AThird = AThird.Substring(0, 1) & ConvertToImproperFraction(MixedFraction)
            End If
            Formula = AFirst & ASecond & AThird
            RightAnswer.Add(Formula)
        End If
        If Formula.Contains("÷") = True Then
            ' The example text differs when either the second or the third operand is a whole
            ' number; both texts lead to the same computation.
            If Not ASecond.Contains("/") OrElse Not AThird.Contains("/") Then
                Advice.Add("わる数を逆数にしてかけ算に直します。" & vbCr &
                        "4/9ó÷2ð×1/3=4/9ó×1/2ð×1/3")
            Else
                Advice.Add("わる数を逆数にしてかけ算に直します。" & vbCr &
                        "4/9ó÷2/5ð×1/3=4/9ó×5/2ð×1/3")
            End If
            ' Each ÷ operand is replaced by × and its reciprocal, so "÷7/4" becomes "×4/7" and
            ' "÷2" becomes "×1/2". After this step the formula holds only × signs.
            If ASecond.Substring(0, 1) = "÷" Then
                ASecond = "×" & Reciprocal(ASecond.Substring(1))
            End If
            If AThird.Substring(0, 1) = "÷" Then
                AThird = "×" & Reciprocal(AThird.Substring(1))

            End If
            Formula = AFirst & ASecond & AThird
            RightAnswer.Add(Formula)
        End If
        ' Both operators are now ×, so splitting on × yields exactly three factors.
        S = Formula.Split("×")
        FirstFraction = S(0)
        SecondFraction = S(1)
        ThirdFraction = S(2)
        '整数nはn/1として計算する
        If Not FirstFraction.Contains("/") Then FirstFraction &= "/1"
        If Not SecondFraction.Contains("/") Then SecondFraction &= "/1"
        If Not ThirdFraction.Contains("/") Then ThirdFraction &= "/1"

        'calc1号
        S = FirstFraction.Split("/")
        Dim FNu1 As Integer = S(0)
        Dim FDe1 As Integer = S(1)
        S = SecondFraction.Split("/")
        Dim FNu2 As Integer = S(0)
        Dim FDe2 As Integer = S(1)
        S = ThirdFraction.Split("/")
        Dim FNu3 As Integer = S(0)
        Dim FDe3 As Integer = S(1)

        Advice.Add("分子どうし、分母どうしかけます。" & vbCr &
            "2/3×1/5×3/4=[2×1×3]/[3×5×4]")
        'Hint of Multiplication of three fractions
        Formula = "[" & FNu1 & "×" & FNu2 & "×" & FNu3 & "]/[" & FDe1 & "×" & FDe2 & "×" & FDe3 & "]"
        RightAnswer.Add(Formula)

        'Reduction of Denominator And Numerator
        Dim ResultFlg As Boolean = Not (GCD(FNu1, FDe2) = 1 AndAlso GCD(FNu1, FDe3) = 1 AndAlso
                GCD(FNu2, FDe1) = 1 AndAlso GCD(FNu2, FDe3) = 1 AndAlso
                    GCD(FNu3, FDe1) = 1) OrElse
                        Not (GCD(FNu3, FDe2) = 1)
        If ResultFlg = True Then
            Advice.Add("分子、分母を約分します。" & vbCr &
            "[ó2ð×1×ò3ð]/[ò3ð×5×ó4ð]=[1×1×1]/[1×5×2]")

            ' Different cancellation orders can give different but equally valid bracket forms, so
            ' all distinct ones are shown, joined by "Or". For 2/3×1/2×4/7 these are
            ' "[1×1×4]/[3×1×7]" and "[2×1×2]/[3×1×7]".
            Dim F_List As List(Of String) = GetReductionResultPattern(FNu1, FNu2, FNu3, FDe1, FDe2, FDe3)
            Formula = ""
            For Each FormulaP As String In F_List
                ' The list is already distinct, so an IndexOf of 0 matches only the first item.
                If F_List.IndexOf(FormulaP) = 0 Then
                    Formula = FormulaP
                Else
                    Formula = Formula & "Or" & FormulaP
                End If
            Next
            RightAnswer.Add(Formula)

            ' The calculation continues from the first pattern only. Stripping the brackets and
            ' splitting on "/" and then "×" reloads the six factors, for example 1, 1, 4 over 3,
            ' 1, 7.
            Formula = F_List(0)
            Formula = Formula.Replace("[", "")
            Formula = Formula.Replace("]", "")
            S = Formula.Split("/")
            FirstFraction = S(0)
            SecondFraction = S(1)
            S = FirstFraction.Split("×")
            FNu1 = S(0)
            FNu2 = S(1)
            FNu3 = S(2)
            S = SecondFraction.Split("×")
            FDe1 = S(0)
            FDe2 = S(1)
            FDe3 = S(2)
        End If

        'Calc Denomiantor And Numerator
        Advice.Add("分子、分母をそれぞれ計算します。" & vbCr &
                "[1×1×1]/[2×3×1]=1/6")
        ' For the example above this gives 4/21. A whole-number step follows only when the
        ' numerator is a multiple of the denominator.
        Dim FNume1 As Integer = FNu1 * FNu2 * FNu3
        Dim FDeno1 As Integer = FDe1 * FDe2 * FDe3
        Formula = FNume1 & "/" & FDeno1
        RightAnswer.Add(Formula)
        If FNume1 Mod FDeno1 = 0 Then
            Advice.Add("分子が分母で割りきれるので整数になります。" & vbCr &
            "2/1=2")
            Formula = FNume1 \ FDeno1
            RightAnswer.Add(Formula)
        End If

    End Sub

    ''' <summary>
    ''' Swaps the two sides of "n/d" and writes a whole number n as "1/n". Mixed numbers must be
    ''' converted before calling.
    ''' </summary>
    Private Function Reciprocal(FractionOrInteger As String) As String
        Dim R As String = FractionOrInteger
        If Not R.Contains("/") Then '--Integer
            R = "1/" & R
        Else        '--Fraction
            Dim S As String() = R.Split("/")
            Dim Numerator = S(0)
            Dim Denominator = S(1)
            R = Denominator & "/" & Numerator
        End If

        Reciprocal = R
        Exit Function
    End Function

    ''' <summary>
    ''' Strings without "&amp;" come back unchanged, so callers may pass any operand. For example,
    ''' "2&amp;3/4" gives 2×4+3 = 11 and is returned as "11/4".
    ''' </summary>
    Private Function ConvertToImproperFraction(Fraction As String) As String
        If Fraction.Contains("&") = False Then
            Return Fraction
        End If

        'Convert to improper fraction
        Dim Ind As Integer = Fraction.IndexOf("&")
        Dim W_Num As Integer = CInt(Fraction.Substring(0, Ind)) 'Whole Number
        Dim Fractions As String = Fraction.Substring(Ind + 1)
        Ind = Fractions.IndexOf("/")
        Dim Numerator As Integer = CInt(Fractions.Substring(0, Ind))
        Dim Denominator As Integer = CInt(Fractions.Substring(Ind + 1))
        Fraction = (W_Num * Denominator + Numerator).ToString & "/" & Denominator.ToString
        Return Fraction
    End Function

    ''' <summary>
    ''' Lists every order of cancelling cross pairs and returns each distinct end result. A tag
    ''' "numeX#denoY" is recorded when numerator X shares a factor with the denominator of another
    ''' fraction Y. Every ordering of the n tags, n! of them and at most 720, is then replayed.
    ''' </summary>
    Private Function GetReductionResultPattern(NumeA As Integer, NumeB As Integer, NumeC As Integer, DenoA As Integer, DenoB As Integer, DenoC As Integer) As List(Of String)
        'Reduction Result Pattern
        Dim DeciPhase As List(Of String) = New List(Of String)

        If GCD(NumeA, DenoB) <> 1 Then
            DeciPhase.Add("numeA#denoB")
        End If
        If GCD(NumeA, DenoC) <> 1 Then
            DeciPhase.Add("numeA#denoC")
        End If
        If GCD(NumeB, DenoA) <> 1 Then
            DeciPhase.Add("numeB#denoA")
        End If
        If GCD(NumeB, DenoC) <> 1 Then
            DeciPhase.Add("numeB#denoC")
        End If
        If GCD(NumeC, DenoA) <> 1 Then
            DeciPhase.Add("numeC#denoA")
        End If
        If GCD(NumeC, DenoB) <> 1 Then
            DeciPhase.Add("numeC#denoB")
        End If

        Dim DecideList As List(Of String) = New List(Of String)
        ' Counts 1 to 3 are written out by hand. Counts 4 to 6 use nested loops that keep only
        ' index combinations with no repeats, which are exactly the permutations. A count of 0
        ' leaves DecideList empty, so an empty list is returned.
        Select Case DeciPhase.Count
            Case 1
                DecideList.Add(DeciPhase(0))
            Case 2
                DecideList.Add(DeciPhase(0) & "@" & DeciPhase(1))
                DecideList.Add(DeciPhase(1) & "@" & DeciPhase(0))
            Case 3
                DecideList.Add(DeciPhase(0) & "@" & DeciPhase(1) & "@" & DeciPhase(2))
                DecideList.Add(DeciPhase(0) & "@" & DeciPhase(2) & "@" & DeciPhase(1))
                DecideList.Add(DeciPhase(1) & "@" & DeciPhase(0) & "@" & DeciPhase(2))
                DecideList.Add(DeciPhase(1) & "@" & DeciPhase(2) & "@" & DeciPhase(0))
                DecideList.Add(DeciPhase(2) & "@" & DeciPhase(0) & "@" & DeciPhase(1))
                DecideList.Add(DeciPhase(2) & "@" & DeciPhase(1) & "@" & DeciPhase(0))
            Case 4
                For A As Integer = 0 To DeciPhase.Count - 1
                    For B As Integer = 0 To DeciPhase.Count - 1
                        For C As Integer = 0 To DeciPhase.Count - 1
                            For D As Integer = 0 To DeciPhase.Count - 1
                                If A <> B AndAlso
                                A <> C AndAlso
                                A <> D AndAlso
                                B <> C AndAlso
                                B <> D AndAlso
                                C <> D Then
                                    DecideList.Add(DeciPhase(A) & "@" & DeciPhase(B) & "@" & DeciPhase(C) & "@" & DeciPhase(D))
                                End If
                            Next
                        Next
                    Next
                Next
            Case 5
                For A As Integer = 0 To DeciPhase.Count - 1
                    For B As Integer = 0 To DeciPhase.Count - 1
                        For C As Integer = 0 To DeciPhase.Count - 1
                            For D As Integer = 0 To DeciPhase.Count - 1
                                For E As Integer = 0 To DeciPhase.Count - 1
                                    If A <> B AndAlso
                                A <> C AndAlso
                                A <> D AndAlso
                                A <> E AndAlso
                                B <> C AndAlso
                                B <> D AndAlso
                                B <> E AndAlso
                                C <> D AndAlso
                                C <> E AndAlso
                                D <> E Then
                                        DecideList.Add(DeciPhase(A) & "@" & DeciPhase(B) & "@" & DeciPhase(C) & "@" & DeciPhase(D) & "@" & DeciPhase(E))
                                    End If
                                Next
                            Next
                        Next
                    Next
                Next
            Case 6
                For A As Integer = 0 To DeciPhase.Count - 1
                    For B As Integer = 0 To DeciPhase.Count - 1
                        For C As Integer = 0 To DeciPhase.Count - 1
                            For D As Integer = 0 To DeciPhase.Count - 1
                                For E As Integer = 0 To DeciPhase.Count - 1
                                    For F As Integer = 0 To DeciPhase.Count - 1
                                        If A <> B AndAlso
                                    A <> C AndAlso
                                    A <> D AndAlso
                                    A <> E AndAlso
                                    A <> F AndAlso
                                    B <> C AndAlso
                                    B <> D AndAlso
                                    B <> E AndAlso
                                    B <> F AndAlso
                                    C <> D AndAlso
                                    C <> E AndAlso
                                    C <> F AndAlso
                                    D <> E AndAlso
                                    D <> F AndAlso
                                    E <> F Then
                                            DecideList.Add(DeciPhase(A) & "@" & DeciPhase(B) & "@" & DeciPhase(C) & "@" & DeciPhase(D) & "@" & DeciPhase(E) & "@" & DeciPhase(F))
                                        End If
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
        End Select

        Dim DeciFormula As List(Of String) = New List(Of String)
        For Each F As String In DecideList

            ' Each ordering starts again from the original six values.
            Dim CheckNumeA As Integer = NumeA
            Dim CheckDenoA As Integer = DenoA
            Dim CheckNumeB As Integer = NumeB
            Dim CheckDenoB As Integer = DenoB
            Dim CheckNumeC As Integer = NumeC
            Dim CheckDenoC As Integer = DenoC

            Dim S1 As String() = F.Split("@")
            For Each Result As String In S1
                Select Case Result

                    Case "numeA#denoB"
                        ' The GCD is taken from the current values, so an earlier cancellation can
                        ' leave nothing to cancel. In 2/3×1/2×4/7, cancelling 2 against 2 first
                        ' leaves GCD(4,1)=1 for the later pair.
                        Dim ComDiv As Integer = GCD(CheckNumeA, CheckDenoB)
                        CheckNumeA = CheckNumeA \ ComDiv
                        CheckDenoB = CheckDenoB \ ComDiv
                    Case "numeA#denoC"
                        Dim ComDiv As Integer = GCD(CheckNumeA, CheckDenoC)
                        CheckNumeA = CheckNumeA \ ComDiv
                        CheckDenoC = CheckDenoC \ ComDiv
                    Case "numeB#denoA"
                        Dim ComDiv As Integer = GCD(CheckNumeB, CheckDenoA)
                        CheckNumeB = CheckNumeB \ ComDiv
                        CheckDenoA = CheckDenoA \ ComDiv
                    Case "numeB#denoC"
                        Dim ComDiv As Integer = GCD(CheckNumeB, CheckDenoC)
                        CheckNumeB = CheckNumeB \ ComDiv
                        CheckDenoC = CheckDenoC \ ComDiv
                    Case "numeC#denoA"
                        Dim ComDiv As Integer = GCD(CheckNumeC, CheckDenoA)
                        CheckNumeC = CheckNumeC \ ComDiv
                        CheckDenoA = CheckDenoA \ ComDiv
                    Case "numeC#denoB"
                        Dim ComDiv As Integer = GCD(CheckNumeC, CheckDenoB)
                        CheckNumeC = CheckNumeC \ ComDiv
                        CheckDenoB = CheckDenoB \ ComDiv
                End Select
            Next
            Dim DecideFormula As String = "[" & CheckNumeA & "×" & CheckNumeB & "×" & CheckNumeC & "]/[" & CheckDenoA & "×" & CheckDenoB & "×" & CheckDenoC & "]"
            DeciFormula.Add(DecideFormula)
        Next


        ' Orderings that end in the same bracket form collapse to one entry, kept in first-seen
        ' order.
        Return DeciFormula.Distinct.ToList
    End Function

    ''' <summary>
    ''' Tries every i from 1 to the larger absolute value and keeps the last common divisor, so the
    ''' running time grows with the size of the numbers. GCD(0,6) returns 6, and GCD(0,0) returns 0
    ''' because the loop never runs.
    ''' </summary>
    Public Function GCD(N1 As Integer, N2 As Integer) As Integer

        '最大公約数を求める
        Dim NewN1, NewN2 As Integer
        NewN1 = Math.Abs(N1)
        NewN2 = Math.Abs(N2)
        Dim N0 As Integer
        Dim i As Integer
        For i = 1 To Math.Max(NewN1, NewN2)
            If NewN1 Mod i = 0 AndAlso NewN2 Mod i = 0 Then
                N0 = i
            End If
        Next

        Return N0

    End Function

    Public Function LCM(N1 As Integer, N2 As Integer) As Integer

        '最小公倍数を求める
        Dim N3 As Integer
        ' N1*N2 is formed as an Integer before dividing, so a product outside Integer range throws
        ' OverflowException, and two zero inputs divide by zero. For example, LCM(4,6) gives 24\2
        ' = 12.
        N3 = Math.Abs(N1 * N2 \ GCD(N1, N2))

        Return N3

    End Function

End Class

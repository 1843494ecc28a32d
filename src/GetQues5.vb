' Builds five division problems with mixed numbers when constructed. GetQues pairs fractions A0/A1
' and B0/B1 with numerators 1 to 9 and denominators 2 to 9 and keeps only reduced ones. It sorts
' them into six lists by which side is improper and by whether the two numerators or the two
' denominators share a factor; improper sides are written as "q&r/d". One problem is drawn from
' each of Q1 to Q4, then one from Q5 or Q6, all into Question in that order.
Option Strict Off
Option Explicit On

Public Class GetQues5

#Region "フィールド"
	Private Question As New List(Of String) 'ランダムで選択された問題を返す
#End Region

#Region "コンストラクタ"
	Public Sub New()

		GetQues()

	End Sub
#End Region

#Region "パブリックメソッド"

	'問題を返す
	Public Function ResultQuestion() As List(Of String)

		Return Question

	End Function

#End Region

#Region "プライベートメソッド"

	'問題作成
	Private Sub GetQues()


		'乱数クラス
		Dim rnd As New Random

		Dim Q1 As New List(Of String) 'a&b/c÷d/e(帯分数÷真分数、約分なし)

		Dim Q2 As New List(Of String) 'a&b/c÷d/e(帯分数÷真分数、約分あり)

		Dim Q3 As New List(Of String) 'a/b÷c&d/e(真分数÷帯分数、約分なし)

		Dim Q4 As New List(Of String) 'a/b÷c&d/e(真分数÷帯分数、約分あり)

		Dim Q5 As New List(Of String) 'a&b/c÷d&e/f(帯分数同士、約分なし)

		Dim Q6 As New List(Of String) 'a&b/c÷d&e/f(帯分数同士、約分あり)

		For i As Integer = 1 To 9
			For j As Integer = 2 To 9
				For x As Integer = 1 To 9
					For y As Integer = 2 To 9
						Dim A0_1 As Integer = i
						Dim A1_1 As Integer = j
						Dim B0_1 As Integer = x
						Dim B1_1 As Integer = y

						'約分なし(わられる数を帯分数に分解)
						Dim Condition As Boolean =
										A0_1 > A1_1 AndAlso
										GCD(A0_1, A1_1) = 1 AndAlso
										B0_1 < B1_1 AndAlso
										GCD(B0_1, B1_1) = 1 AndAlso
										GCD(A0_1, B0_1) = 1 AndAlso
										GCD(A1_1, B1_1) = 1
						' Example: 7/2÷3/5 passes every test, so QuotientA=3 and RemainderA=1 give
						' 3&1/2÷3/5 in Q1. A reduced improper fraction whose denominator is at
						' least 2 never divides evenly, so the remainder is never 0.
						If Condition = True Then
							Dim QuotientA As Integer = A0_1 \ A1_1
							Dim RemainderA As Integer = A0_1 Mod A1_1

							Q1.Add(QuotientA & "&" & RemainderA & "/" & A1_1 & "÷" & B0_1 & "/" & B1_1)

						End If

						'約分あり(わられる数を帯分数に分解)
						Condition =
								A0_1 > A1_1 AndAlso
								GCD(A0_1, A1_1) = 1 AndAlso
								B0_1 < B1_1 AndAlso
								GCD(B0_1, B1_1) = 1 AndAlso
								(GCD(A0_1, B0_1) <> 1 OrElse
								GCD(A1_1, B1_1) <> 1) AndAlso
								A1_1 <> B1_1

						' Unlike the Q4 and Q6 tests, this one also rejects equal denominators
						' A1_1=B1_1, even when the numerators share a factor.
						If Condition = True Then
							Dim QuotientA As Integer = A0_1 \ A1_1
							Dim RemainderA As Integer = A0_1 Mod A1_1

							Q2.Add(QuotientA & "&" & RemainderA & "/" & A1_1 & "÷" & B0_1 & "/" & B1_1)

						End If

						'約分なし(わる数を帯分数に分解)
						Condition =
							A0_1 < A1_1 AndAlso
							GCD(A0_1, A1_1) = 1 AndAlso
							B0_1 > B1_1 AndAlso
							GCD(B0_1, B1_1) = 1 AndAlso
							GCD(A0_1, B0_1) = 1 AndAlso
							GCD(A1_1, B1_1) = 1

						If Condition = True Then
							Dim QuotientB As Integer = B0_1 \ B1_1
							Dim RemainderB As Integer = B0_1 Mod B1_1

							Q3.Add(A0_1 & "/" & A1_1 & "÷" & QuotientB & "&" & RemainderB & "/" & B1_1)

						End If

						'約分あり(わる数を帯分数に分解)
						Condition =
							A0_1 < A1_1 AndAlso
							GCD(A0_1, A1_1) = 1 AndAlso
							B0_1 > B1_1 AndAlso
							GCD(B0_1, B1_1) = 1 AndAlso
							(GCD(A0_1, B0_1) <> 1 OrElse
							 GCD(A1_1, B1_1) <> 1)

						' Example: 3/4÷9/2 enters Q4 through GCD(3,9)=3 and is written 3/4÷4&1/2.
						If Condition = True Then

							Dim QuotientB As Integer = B0_1 \ B1_1
							Dim RemainderB As Integer = B0_1 Mod B1_1

							Q4.Add(A0_1 & "/" & A1_1 & "÷" & QuotientB & "&" & RemainderB & "/" & B1_1)

						End If

						'約分なし(両方分解)
						Condition =
									   A0_1 > A1_1 AndAlso
									   GCD(A0_1, A1_1) = 1 AndAlso
									   B0_1 > B1_1 AndAlso
									   GCD(B0_1, B1_1) = 1 AndAlso
									   GCD(A0_1, B0_1) = 1 AndAlso
									   GCD(A1_1, B1_1) = 1

						If Condition = True Then
							Dim QuotientA As Integer = A0_1 \ A1_1
							Dim RemainderA As Integer = A0_1 Mod A1_1
							Dim QuotientB As Integer = B0_1 \ B1_1
							Dim RemainderB As Integer = B0_1 Mod B1_1

							Q5.Add(QuotientA & "&" & RemainderA & "/" & A1_1 & "÷" & QuotientB & "&" & RemainderB & "/" & B1_1)

						End If

						'約分あり(両方分解)
						Condition =
							A0_1 > A1_1 AndAlso
							GCD(A0_1, A1_1) = 1 AndAlso
							B0_1 > B1_1 AndAlso
							GCD(B0_1, B1_1) = 1 AndAlso
							(GCD(A0_1, B0_1) <> 1 OrElse
							 GCD(A1_1, B1_1) <> 1)

						If Condition = True Then
							Dim QuotientA As Integer = A0_1 \ A1_1
							Dim RemainderA As Integer = A0_1 Mod A1_1
							Dim QuotientB As Integer = B0_1 \ B1_1
							Dim RemainderB As Integer = B0_1 Mod B1_1

							Q6.Add(QuotientA & "&" & RemainderA & "/" & A1_1 & "÷" & QuotientB & "&" & RemainderB & "/" & B1_1)

						End If

					Next
				Next
			Next
		Next

		Dim Number As Integer

		Number = rnd.Next(0, Q1.Count)
		Question.Add(Q1(Number))

		Number = rnd.Next(0, Q2.Count)
		Question.Add(Q2(Number))

		Number = rnd.Next(0, Q3.Count)
		Question.Add(Q3(Number))

		Number = rnd.Next(0, Q4.Count)
		Question.Add(Q4(Number))

		' Next(5, 7) returns 5 or 6, so the last problem comes from Q5 or Q6 with equal chance;
		' neither list is empty, since 3/2÷5/3 enters Q5 and 3/2÷9/4 enters Q6.
		Number = rnd.Next(5, 7)
		If Number = 5 Then
			Number = rnd.Next(0, Q5.Count)
			Question.Add(Q5(Number))
		Else
			Number = rnd.Next(0, Q6.Count)
			Question.Add(Q6(Number))
		End If


	End Sub

	''' <summary>
	''' Splits on "/" and rewrites an improper fraction in the "q&amp;r/d" form used by the problem
	''' strings; e.g. "7/3" becomes "2&amp;1/3" and "6/3" becomes "2&amp;0/3". Input without "/"
	''' makes Parts(1) throw, and a non-numeric part makes CInt throw.
	''' </summary>
	Private Function ConvertToMixedFraction(ByVal Fraction As String) As String
		Dim Parts As String() = Fraction.Split("/"c)
		Dim Numerator As Integer = CInt(Parts(0))
		Dim Denominator As Integer = CInt(Parts(1))

		If Numerator < Denominator Then
			Return Fraction ' 変換する必要がない場合
		Else
			Dim WholePart As Integer = Numerator \ Denominator
			Numerator = Numerator Mod Denominator

			' 新しい帯分数を作成
			Fraction = WholePart & "&" & Numerator & "/" & Denominator

			Return Fraction
		End If
	End Function


	'最大公約数を求める関数GCD
	Function GCD(ByVal N1 As Integer, ByVal N2 As Integer) As Integer

		' Trial division up to the larger input keeps the last common divisor found; GCD(0,0) is 0
		' and GCD(n,0) is n.
		N1 = Math.Abs(N1)
		N2 = Math.Abs(N2)

		Dim rtn As Integer
		For i As Integer = 1 To Math.Max(N1, N2)
			If N1 Mod i = 0 AndAlso N2 Mod i = 0 Then
				rtn = i
			End If
		Next
		Return rtn

	End Function

	'最小公倍数を求める関数LCM
	Function LCM(ByVal N1 As Integer, ByVal N2 As Integer) As Integer

		' Throws DivideByZeroException when both inputs are 0, since GCD then returns 0.
		Dim rtn As Integer = Math.Abs(N1 * N2 \ GCD(N1, N2))
		Return rtn

	End Function

#End Region

End Class

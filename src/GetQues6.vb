' Builds five three-term chains of multiplication and division, such as "2/3×3/4÷5", when
' constructed. GetQues fills ShowList with whole numbers and reduced fractions and gives each
' problem a pair of signs. For each problem it draws three terms until the reduced result has a
' numerator and denominator both below 100. Accepted terms stay out of ShowList, so later problems
' draw from what is left.
Option Strict Off
Option Explicit On

Public Class GetQues6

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

		Dim Number As Integer
		Dim ShowList As New List(Of String)
		Dim randomer As New Random

		'データの作成
		'約分
		For i As Integer = 1 To 9
			' Whole numbers 2 to 9 are added once per divisor j, so 6 appears four times and is
			' drawn more often; other pairs with i and j above 1 are reduced, e.g. 4 and 6 give
			' "2/3".
			For j As Integer = 1 To 9

				Dim A0 As Integer = i
				Dim A1 As Integer = j

				If i Mod j = 0 AndAlso i <> 1 Then
					ShowList.Add(i)
				ElseIf i <> 1 AndAlso j <> 1 Then
					If GCD(i, j) <> 1 Then
						Dim GCD0 As Integer = GCD(i, j)
						A0 = A0 \ GCD0
						A1 = A1 \ GCD0
					End If

					ShowList.Add(A0 & "/" & A1)

				End If

			Next
		Next

		Dim KIGO() As String = New String() {"×÷", "÷×", "÷÷"}

		Dim MultiDivision As New List(Of String)

		'1問目~3問目の記号
		For i As Integer = 0 To 2
			' The first three problems use each KIGO pair once, in order; only the fourth and
			' fifth pick pairs at random, so those two may repeat a pair.
			MultiDivision.Add(KIGO(i))
		Next

		'4問目,5問目の記号
		For i As Integer = 0 To 1
			Number = randomer.Next(0, KIGO.Length)

			MultiDivision.Add(KIGO(Number))
		Next

		'5問(マスは正方形の図と表現しているイメージ)

		For i As Integer = 0 To 4


			'1マス目
			Dim Sign1 As String = MultiDivision(i).Substring(0, 1)
			'2マス目
			Dim Sign2 As String = MultiDivision(i).Substring(1, 1)

			'1マス目分子
			Dim A0 As Integer
			'1マス目分母
			Dim A1 As Integer
			'2マス目分子
			Dim AX0 As Integer
			'2マス目分母
			Dim AX1 As Integer
			'1マス目
			Dim Square1 As String = ""
			'2マス目
			Dim Square2 As String = ""
			'3マス目
			Dim Square3 As String = ""
			'計算結果の分子
			Dim 分子の計算結果 As Integer = 100
			'計算結果の分母
			Dim 分母の計算結果 As Integer = 100


			' Both results start at 100 so the body runs at least once.
			Do Until 分子の計算結果 < 100 AndAlso 分母の計算結果 < 100
				' The first term is always a fraction, redrawn until it contains "/".
				Number = randomer.Next(0, ShowList.Count)

				'1~3マス目
				'1マス目
				Do While Not ShowList(Number).Contains("/")
					Number = randomer.Next(0, ShowList.Count)
				Loop
				Square1 = ShowList(Number)
				' Every attempt removes its three entries from ShowList. A rejected attempt puts
				' them back at the end of the loop.
				ShowList.RemoveAt(Number)

				Dim Divider As String() = Square1.Split("/"c)
				A0 = CInt(Divider(0))
				A1 = CInt(Divider(1))

				'2マス目
				Number = randomer.Next(0, ShowList.Count)
				' After ×, a term must be a fraction; after ÷ it may be a whole number, read with
				' denominator 1. The third term follows the same rule for Sign2.
				If Sign1 = "×" Then
					Do While Not ShowList(Number).Contains("/")
						Number = randomer.Next(0, ShowList.Count)
					Loop
				End If
				Square2 = ShowList(Number)
				ShowList.RemoveAt(Number)
				'分割
				If Sign1 = "×" Then
					Divider = Square2.Split("/"c)
					AX0 = CInt(Divider(0))
					AX1 = CInt(Divider(1))
				Else
					If Square2.Contains("/") Then
						Divider = Square2.Split("/"c)
						AX0 = CInt(Divider(0))
						AX1 = CInt(Divider(1))
					Else
						AX0 = CInt(Square2)
						AX1 = 1
					End If
				End If

				'3マス目
				Number = randomer.Next(0, ShowList.Count)
				If Sign2 = "×" Then
					Do While Not ShowList(Number).Contains("/")
						Number = randomer.Next(0, ShowList.Count)
					Loop
				End If
				Square3 = ShowList(Number)
				ShowList.RemoveAt(Number)
				'分割
				Dim B0_1 As Integer
				Dim B1_1 As Integer
				If Sign2 = "×" Then
					Divider = Square3.Split("/"c)
					B0_1 = CInt(Divider(0))
					B1_1 = CInt(Divider(1))
				Else
					If Square3.Contains("/") Then
						Divider = Square3.Split("/"c)
						B0_1 = CInt(Divider(0))
						B1_1 = CInt(Divider(1))
					Else
						B0_1 = CInt(Square3)
						B1_1 = 1
					End If

				End If

				'1~3マス目までの計算

				If Sign1 = "×" Then
					分子の計算結果 = A0 * AX0
					分母の計算結果 = A1 * AX1
				Else
					分子の計算結果 = A0 * AX1
					分母の計算結果 = A1 * AX0
				End If
				If Sign2 = "×" Then
					分子の計算結果 *= B0_1
					分母の計算結果 *= B1_1
				Else
					分子の計算結果 *= B1_1
					分母の計算結果 *= B0_1
				End If

				' Example: 2/3×3/4÷5 gives 6/12 after the first sign and 6/60 after the second;
				' GCD 6 reduces it to 1/10, under both limits.
				Dim Divider2 As Integer = GCD(分子の計算結果, 分母の計算結果)

				'約分
				分子の計算結果 \= Divider2
				分母の計算結果 \= Divider2

				'条件に合わなかった数は戻す
				If 分子の計算結果 >= 100 OrElse 分母の計算結果 >= 100 Then
					ShowList.AddRange({Square1, Square2, Square3})
				End If

			Loop

			'1マス,2マス目,3マス目の規則で問題の作成終了
			Question.Add(Square1 & Sign1 & Square2 & Sign2 & Square3)

		Next


	End Sub

	''' <summary>
	''' Rewrites an improper fraction string in "q&amp;r/d" form, e.g. "7/3" to "2&amp;1/3"; a
	''' whole-number string such as "5" has no Parts(1) and throws.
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

		' Trial division up to the larger input keeps the last common divisor found; GCD(0,0) is
		' 0.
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

		' Throws DivideByZeroException when both inputs are 0.
		Dim rtn As Integer = Math.Abs(N1 * N2 \ GCD(N1, N2))
		Return rtn

	End Function

#End Region

End Class

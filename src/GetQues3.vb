' Builds five problems that divide a whole number by a fraction, written "n÷a/b", when
' constructed. GetQues sorts every candidate into two lists by whether the whole number shares a
' factor with the fraction's numerator. It then draws three distinct problems from the first list
' and two from the second into Question, in that order.
Option Strict Off
Option Explicit On

Public Class GetQues3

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

		'問題の候補
		Dim RandomerQuestion As New List(Of String)
		Dim RandomerQuestion2 As New List(Of String) '分子分母で約分するパターン


		For i As Integer = 2 To 9
			For j As Integer = 2 To 9
				For x As Integer = 2 To 9

					Dim A0_1 As Integer = i
					Dim A1_1 As Integer = j
					Dim B1_1 As Integer = x

					' GCD(A1_1, B1_1)=1 keeps only reduced divisors and rejects j=x; e.g. 4÷2/3
					' fails the first test because GCD(4,2)=2, so it goes to RandomerQuestion2.
					Dim condition As Boolean
					'約分なし
					condition = GCD(A1_1, B1_1) = 1 AndAlso GCD(A0_1, A1_1) = 1
					If condition = True Then

						'RandomerQuestionにいれるパターン
						RandomerQuestion.Add(A0_1 & "÷" & A1_1 & "/" & B1_1)

					End If

					'約分あり
					condition = GCD(A1_1, B1_1) = 1 AndAlso GCD(A0_1, A1_1) <> 1
					If condition = True Then

						'RandomerQuestion2にいれるパターン
						RandomerQuestion2.Add(A0_1 & "÷" & A1_1 & "/" & B1_1)

					End If

				Next
			Next
		Next

		' RemoveAt after each draw keeps the picks taken from one list distinct; both lists hold
		' well over three entries, so Next never gets an empty range.
		Dim rnd As New Random
		Dim Number As Integer

		'リストから3問
		For i As Integer = 1 To 3

			'リストからランダムに数字を取得
			Number = rnd.Next(0, RandomerQuestion.Count)

			'中身を取得
			Question.Add(RandomerQuestion(Number))

			'同じ問題を出さないために該当の要素は削除
			RandomerQuestion.RemoveAt(Number)

		Next

		'リストから2問
		For i As Integer = 1 To 2

			'リストからランダムに数字を取得
			Number = rnd.Next(0, RandomerQuestion2.Count)

			'中身を取得
			Question.Add(RandomerQuestion2(Number))

			'同じ問題を出さないために該当の要素は削除
			RandomerQuestion2.RemoveAt(Number)

		Next


	End Sub

	'最大公約数を求める関数GCD
	Function GCD(ByVal N1 As Integer, ByVal N2 As Integer) As Integer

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

		Dim rtn As Integer = Math.Abs(N1 * N2 \ GCD(N1, N2))
		Return rtn

	End Function


#End Region

End Class

' Builds five problems that divide a fraction by a whole number, written "a/b÷n", when
' constructed. GetQues splits the reduced fractions by whether the numerator shares a factor with
' the whole number. It then draws three distinct problems from the first list and two from the
' second into Question, in that order.
Option Strict Off
Option Explicit On

Public Class GetQues4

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
		Dim RandomerQuestion2 As New List(Of String) '約分する問題

		For i As Integer = 1 To 9
			For j As Integer = 2 To 9
				For x As Integer = 2 To 9

					Dim A0_1 As Integer = i
					Dim A1_1 As Integer = j
					Dim B1_1 As Integer = x

					' Both lists require a reduced fraction; e.g. 2/3÷4 goes to RandomerQuestion2
					' because GCD(2,4)=2, while a numerator of 1 always lands in RandomerQuestion.
					Dim condition As Boolean
					'約分なし
					condition = GCD(A0_1, A1_1) = 1 AndAlso GCD(A0_1, B1_1) = 1
					If condition = True Then

						RandomerQuestion.Add(A0_1 & "/" & A1_1 & "÷" & B1_1)

					End If

					'約分あり
					condition = GCD(A0_1, A1_1) = 1 AndAlso GCD(A0_1, B1_1) <> 1
					If condition = True Then


						RandomerQuestion2.Add(A0_1 & "/" & A1_1 & "÷" & B1_1)

					End If

				Next
			Next
		Next

		' Each drawn entry is removed before the next draw, so the three picks are distinct
		' entries, and so are the two picks.
		Dim rnd As New Random
		Dim Number As Integer

		'リストから3問
		For i As Integer = 1 To 3

			'リストからランダムに数字を取得
			Number = rnd.Next(0, RandomerQuestion.Count)

			'リストの中身を取得してQuestionに追加
			Question.Add(RandomerQuestion(Number))

			'同じ問題を作らないように使った問題は削除しておく
			RandomerQuestion.RemoveAt(Number)

		Next

		'リストから2問
		For i As Integer = 1 To 2

			'リストからランダムに数字を取得
			Number = rnd.Next(0, RandomerQuestion2.Count)

			'リストの中身を取得してQuestionに追加
			Question.Add(RandomerQuestion2(Number))

			'同じ問題を作らないように使った問題は削除しておく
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

Option Strict Off
Option Explicit On

''' <summary>
''' 分数÷分数の問題を5問作る。どちらも既約分数で、たすきがけの約分もない問題。
''' </summary>
Public Class GetQues1

#Region "フィールド"
	''' <summary>
	''' The constructor fills this list once, and ResultQuestion returns this same list.
	''' </summary>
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

		' Numerators run from 1 to 9 and denominators from 2 to 9, so no term is a whole number.
		For A0 As Integer = 1 To 9 'Aの分子
			For A1 As Integer = 2 To 9 'Aの分母
				For B0 As Integer = 1 To 9 'Bの分子
					For B1 As Integer = 2 To 9 'Bの分母

						' Two rejected examples: 2/4÷1/3, because 2/4 is reducible, and 3/4÷3/8,
						' because the numerators share 3.
						Dim condition As Boolean
						'既約分数同士で、分子同士・分母同士で約分しない
						condition = GCD(A0, A1) = 1 AndAlso GCD(B0, B1) = 1 AndAlso GCD(A0, B0) = 1 AndAlso GCD(A1, B1) = 1
						'例えば 2/3÷5/7 は 2/3×7/5 で約分がない
						If condition = True Then

							RandomerQuestion.Add(A0 & "/" & A1 & "÷" & B0 & "/" & B1)

						End If

					Next
				Next
			Next
		Next

		' Next(0, Count) never returns Count, and each pick is removed from the candidates, so the
		' five questions are all different.
		Dim rnd As New Random
		Dim Number As Integer

		'リストから5問
		For i As Integer = 1 To 5

			'リストからランダムに数字を取得
			Number = rnd.Next(0, RandomerQuestion.Count)

			'中身を取得
			Question.Add(RandomerQuestion(Number))

			'同じ問題を出さないために該当の要素は削除
			RandomerQuestion.RemoveAt(Number)

		Next

	End Sub

	'最大公約数を求める関数GCD
	Function GCD(ByVal N1 As Integer, ByVal N2 As Integer) As Integer

		N1 = Math.Abs(N1)
		N2 = Math.Abs(N2)

		Dim rtn As Integer
		' Trial division up to the larger value keeps the largest common divisor. For example,
		' GCD(4, 6) finds 1, then 2, and returns 2. With both inputs zero, the loop never runs and
		' 0 is returned.
		For i As Integer = 1 To Math.Max(N1, N2)
			If N1 Mod i = 0 AndAlso N2 Mod i = 0 Then
				rtn = i
			End If
		Next
		Return rtn

	End Function

#End Region

End Class

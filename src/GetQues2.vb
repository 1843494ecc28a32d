' Builds five fraction-division problems when constructed: GetQues enumerates every candidate of
' five kinds into local lists, draws one from each at random and fills Question, which
' ResultQuestion hands out. The kinds are told apart by GCD tests on the numerators and
' denominators, and the results keep the fixed order Q1 to Q5.
Option Strict Off
Option Explicit On

Public Class GetQues2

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

		' Returns the field itself, not a copy, so changes a caller makes to the list also change
		' this instance's list.
		Return Question

	End Function

#End Region

#Region "プライベートメソッド"

	'問題作成
	Private Sub GetQues()


		'乱数クラス
		Dim rnd As New Random

		Dim Q1 As New List(Of String) '分数/分数÷分数/分数（分子同士で約分する問題）

		Dim Q2 As New List(Of String) '分数/分数÷分数/分数（分母同士で約分する問題）

		Dim Q3 As New List(Of String) '分数/分数÷分数/分数（分子同士・分母同士で約分する問題）

		Dim Q4 As New List(Of String) '分数/分数÷分数/分数（分子が同じ問題）

		Dim Q5 As New List(Of String) '小数÷分数・分数÷小数


		'分数と分数のわり算

		Dim GetNumber As Integer 'リストからランダムに数字を取得

		For A0 As Integer = 1 To 9 'Aの分子
			For A1 As Integer = 2 To 9 'Aの分母
				For B0 As Integer = 1 To 9 'Bの分子
					For B1 As Integer = 2 To 9 'Bの分母


						' Example: 2/3÷4/5 passes condition, and with GCD(2,4)=2 and GCD(3,5)=1 it
						' meets only Pattern1, so it enters Q1; Pattern1, Pattern2 and Pattern3
						' never hold together.
						Dim condition As Boolean
						'既約分数同士で、分子・分母がそれぞれ異なる
						condition = GCD(A0, A1) = 1 AndAlso GCD(B0, B1) = 1 AndAlso A0 <> B0 AndAlso A1 <> B1

						'分子同士で約分
						Dim Pattern1 As Boolean = GCD(A0, B0) <> 1 AndAlso GCD(A1, B1) = 1

						'分母同士で約分
						Dim Pattern2 As Boolean = GCD(A1, B1) <> 1 AndAlso GCD(A0, B0) = 1

						'分子同士・分母同士で約分
						Dim Pattern3 As Boolean = GCD(A0, B0) <> 1 AndAlso GCD(A1, B1) <> 1

						'分子が同じで分母同士で約分
						Dim Pattern4 As Boolean = A0 = B0 AndAlso GCD(A1, B1) <> 1

						If condition = True AndAlso Pattern1 Then

							Q1.Add(A0 & "/" & A1 & "÷" & B0 & "/" & B1)

						End If

						If condition = True AndAlso Pattern2 Then

							Q2.Add(A0 & "/" & A1 & "÷" & B0 & "/" & B1)

						End If

						If condition = True AndAlso Pattern3 Then

							Q3.Add(A0 & "/" & A1 & "÷" & B0 & "/" & B1)

						End If

						'既約分数同士で、分母が異なる
						condition = GCD(A0, A1) = 1 AndAlso GCD(B0, B1) = 1 AndAlso A1 <> B1

						' Pattern4 needs A0=B0, which the first condition rejects, hence the
						' looser retest; e.g. 1/2÷1/4 has GCD(2,4)=2 and enters Q4.
						If condition = True AndAlso Pattern4 Then

							Q4.Add(A0 & "/" & A1 & "÷" & B0 & "/" & B1)

						End If

					Next
				Next
			Next
		Next

		'小数と分数のわり算
		Dim Deca() As Integer = New Integer() {25, 50, 75} '小数

		For i As Integer = 2 To 9
			For j As Integer = 2 To 9
				Dim c0 As Integer = i
				Dim c1 As Integer = j
				' A new Deca value is drawn for each (i, j) pair, so Q5 differs between instances;
				' GCD(c0,100)=1 leaves only c0 = 3, 7 or 9.
				Dim d1 As Integer = Deca(rnd.Next(0, Deca.Length))

				Dim condition As Boolean
				condition = i <> j AndAlso GCD(c0, 100) = 1 AndAlso GCD(c1, d1) = 1
				If condition = True Then

					Q5.Add(c0 & "/100÷" & c1 & "/" & d1)
					Q5.Add(c1 & "/" & d1 & "÷" & c0 & "/100")

				End If


			Next
		Next

		GetNumber = rnd.Next(0, Q1.Count)
		Question.Add(Q1(GetNumber))

		GetNumber = rnd.Next(0, Q2.Count)
		Question.Add(Q2(GetNumber))

		GetNumber = rnd.Next(0, Q3.Count)
		Question.Add(Q3(GetNumber))

		GetNumber = rnd.Next(0, Q4.Count)
		Question.Add(Q4(GetNumber))

		'小数をわる問題
		GetNumber = rnd.Next(0, Q5.Count)
		Question.Add(Q5(GetNumber))

	End Sub

	'最大公約数を求める関数GCD
	Function GCD(ByVal N1 As Integer, ByVal N2 As Integer) As Integer

		N1 = Math.Abs(N1)
		N2 = Math.Abs(N2)

		Dim rtn As Integer
		' Trial division up to the larger input keeps the last common divisor found; GCD(0,0) is 0
		' and GCD(n,0) is n.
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

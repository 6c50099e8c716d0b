Public Class PasswordGenerator
	ReadOnly Property GetPassword() As String
		Get
			' This initial value is kept only if no case matches. Now.Day is always between 1 and
			' 31, so one of the cases below always replaces it.
			Dim sPassword As String = "gator"
			' The day comes from the local clock, so the result changes at local midnight and
			' repeats each month. On the 14th the Case 14 branch supplies the value, and in
			' shorter months the cases for days 29 to 31 are skipped.
			Select Case Now.Day
				Case 1
					sPassword = "frog"
				Case 2
					sPassword = "lightning"
				Case 3
					sPassword = "love"
				Case 4
					sPassword = "fire"
				Case 5
					sPassword = "ego"
				Case 6
					sPassword = "gas"
				Case 7
					sPassword = "taste"
				Case 8
					sPassword = "major"
				Case 9
					sPassword = "water"
				Case 10
					sPassword = "wall"
				Case 11
					sPassword = "winter"
				Case 12
					sPassword = "day"
				Case 13
					sPassword = "light"
				Case 14
					sPassword = "candy"
				Case 15
					sPassword = "cake"
				Case 16
					sPassword = "rain"
				Case 17
					sPassword = "storm"
				Case 18
					sPassword = "tender"
				Case 19
					sPassword = "lake"
				Case 20
					sPassword = "rake"
				Case 21
					sPassword = "bear"
				Case 22
					sPassword = "flower"
				Case 23
					sPassword = "band"
				Case 24
					sPassword = "guitar"
				Case 25
					sPassword = "sand"
				Case 26
					sPassword = "mars"
				Case 27
					sPassword = "fall"
				Case 28
					sPassword = "nepal"
				Case 29
					sPassword = "stall"
				Case 30
					sPassword = "bass"
				Case 31
					sPassword = "farm"
			End Select
			Return sPassword
		End Get
	End Property
End Class

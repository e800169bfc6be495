' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which is not to
' be had here: the members Form_Main1 calls.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6
	' A string that always holds its fixed number of characters, padded with spaces or cut.
	Public Class FixedLengthString
		Private Int_Length As Integer
		Private Str_Value As String
		
		Public Sub New(ByVal MaxChars As Integer)
			Int_Length = MaxChars
			Value = ""
		End Sub
		
		Public Property Value() As String
			Get
				Return Str_Value
			End Get
			Set(ByVal Par_Value As String)
				Str_Value = Left(Par_Value & Space(Int_Length), Int_Length)
			End Set
		End Property
	End Class
	
	Public Module Support
		' As VB6 did, a numeric string is formatted as a number: "1200" with "###,###" gives "1,200".
		Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
			If TypeOf Expression Is String AndAlso IsNumeric(Expression) Then Expression = CDec(Expression)
			Return Strings.Format(Expression, Style)
		End Function
		
		' Twips (1440 an inch) to pixels at the screen's horizontal DPI.
		Public Function TwipsToPixelsX(ByVal X As Double) As Double
			Using Wk_Graphics As Graphics = Graphics.FromHwnd(IntPtr.Zero)
				Return X * Wk_Graphics.DpiX / 1440
			End Using
		End Function
	End Module
End Namespace

' Stand-in for kernel32.dll, which Mono on Linux does not have: the two calls Form_Main1 makes.
Module Kernel32
	' Reads a key of an INI file's section, both found regardless of case. The default stands where
	' the file, section or key is missing. The value and a null character go into the buffer, and
	' the value's length is returned.
	Public Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
		Dim Wk_Value As String = lpDefault
		Dim Wk_InSection As Boolean = False
		Dim Wk_Pos As Integer
		
		If IO.File.Exists(lpFileName) Then
			For Each Wk_Line As String In IO.File.ReadAllLines(lpFileName)
				Wk_Line = Trim(Wk_Line)
				Wk_Pos = InStr(Wk_Line, "=")
				If Wk_Line.StartsWith("[") Then
					Wk_InSection = StrComp(Wk_Line, "[" & lpAppName & "]", CompareMethod.Text) = 0
				ElseIf Wk_InSection And Wk_Pos > 0 AndAlso StrComp(Trim(Left(Wk_Line, Wk_Pos - 1)), lpKeyName, CompareMethod.Text) = 0 Then
					Wk_Value = Trim(Mid(Wk_Line, Wk_Pos + 1))
					Exit For
				End If
			Next
		End If
		
		Wk_Value = Left(Wk_Value, nSize - 1)
		lpReturnedString = Wk_Value & vbNullChar
		Return Len(Wk_Value)
	End Function
	
	Public Sub Sleep(ByVal dwMilliseconds As Integer)
		Threading.Thread.Sleep(dwMilliseconds)
	End Sub
End Module

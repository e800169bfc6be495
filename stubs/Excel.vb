' Stand-in for Excel, made by CreateObject("Excel.Application"): the members Exe_Excel calls.
' There is no printer here: PrintOut writes the template's file name, then each filled cell and its
' value in row order, to standard output.
Namespace Global.Excel
	<Runtime.InteropServices.ProgId("Excel.Application")> _
	Public Class Application
		Public ReadOnly Property Workbooks As New Workbooks
		Public Property DisplayAlerts As Boolean = True
		Public Property Visible As Boolean
		
		Public Sub Quit()
		End Sub
	End Class
	
	Public Class Workbooks
		' A missing template fails, as in Excel.
		Public Function Open(ByVal Filename As String) As Workbook
			If Not IO.File.Exists(Filename) Then Throw New IO.FileNotFoundException("", Filename)
			Return New Workbook With {.Worksheets = New Worksheets With {.Str_Name = Filename.Substring(Filename.LastIndexOfAny("\/".ToCharArray()) + 1)}}
		End Function
	End Class
	
	Public Class Workbook
		Public Property Worksheets As Worksheets
		
		Public Sub Close()
		End Sub
	End Class
	
	' The templates have one sheet.
	Public Class Worksheets
		Friend Str_Name As String
		Private ReadOnly Sheet As New Worksheet
		
		Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
			Get
				Return Sheet
			End Get
		End Property
		
		Public Sub PrintOut()
			Console.WriteLine(Str_Name)
			For Each Wk_Cell In Sheet.Cells.OrderBy(Function(c) Val(Mid(c.Key, 2))).ThenBy(Function(c) c.Key)
				Console.WriteLine(Wk_Cell.Key & "=" & CStr(Wk_Cell.Value.Value))
			Next
		End Sub
	End Class
	
	Public Class Worksheet
		Friend ReadOnly Cells As New Dictionary(Of String, Global.Excel.Range)
		
		Public ReadOnly Property Range(ByVal Cell1 As String) As Global.Excel.Range
			Get
				If Not Cells.ContainsKey(Cell1) Then Cells(Cell1) = New Global.Excel.Range
				Return Cells(Cell1)
			End Get
		End Property
	End Class
	
	Public Class Range
		Public Property Value As Object
	End Class
End Namespace

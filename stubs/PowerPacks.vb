' Stand-in for Visual Basic PowerPacks' VB6 Printer, which is not to be had here: the default
' printer's name.
Namespace Global.Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
	Public Class Printer
		Public ReadOnly Property DeviceName() As String
			Get
				Return New System.Drawing.Printing.PrinterSettings().PrinterName
			End Get
		End Property
	End Class
End Namespace

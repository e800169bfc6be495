Namespace My
	Partial Friend Class MyApplication
		Protected Overrides Sub OnCreateMainForm()
			Me.MainForm = Global.Project1.Form_Main1
		End Sub
	End Class
End Namespace

Imports Mono.Data.Sqlite

' Sets up nefuda.ini and the database a test needs, shows the form and answers its dialogs.
Module Harness
	Public ReadOnly Dir As String = IO.Path.GetDirectoryName(GetType(Project1.Form_Main1).Assembly.Location)
	Public ReadOnly Db As String = IO.Path.Combine(Dir, "test.db")
	Public ReadOnly Captions As New List(Of String)
	Public Printed As String
	
	' Closes the forms of earlier tests; writes nefuda.ini and a new database from stubs/nefuda.sql
	' holding the items (barcode, name, price, stock).
	Public Sub Make_Setup(ByVal ParamArray Par_Items()() As Object)
		For Each Wk_Old As Form In Application.OpenForms.OfType(Of Project1.Form_Main1)().ToList()
			Wk_Old.Close()
		Next
		IO.File.WriteAllText(IO.Path.Combine(Dir, "nefuda.ini"), "[init]" & vbCrLf & "mdb = " & Db & vbCrLf & "TAPE=12mm" & vbCrLf)
		IO.File.Delete(Db)
		Query(IO.File.ReadAllText(IO.Path.Combine(Dir, "nefuda.sql")))
		For Each Wk_Item As Object() In Par_Items
			Query("INSERT INTO item VALUES (?, ?, ?, ?)", Wk_Item)
		Next
	End Sub
	
	Public Function Query(ByVal Str_SQL As String, ByVal ParamArray Par_Values() As Object) As Object
		Using Wk_Con As New SqliteConnection("Data Source=" & Db)
			Wk_Con.Open()
			Dim Wk_Cmd As New SqliteCommand(Str_SQL, Wk_Con)
			For Each Wk_Value As Object In Par_Values
				Wk_Cmd.Parameters.Add(New SqliteParameter With {.Value = Wk_Value})
			Next
			Return Wk_Cmd.ExecuteScalar()
		End Using
	End Function
	
	' Shows the form and waits until showing it has cleared the boxes.
	Public Function Open_Form(ByVal ParamArray Par_Items()() As Object) As Project1.Form_Main1
		Make_Setup(Par_Items)
		Dim Wk_Form As New Project1.Form_Main1
		Wk_Form.Show()
		Wait(Function() Wk_Form.Txt_CDBar.Text = "")
		Return Wk_Form
	End Function
	
	Public Sub Wait(ByVal Par_Done As Func(Of Boolean))
		Dim Wk_End As Date = Now.AddSeconds(5)
		Do Until Par_Done() Or Now > Wk_End
			Application.DoEvents()
			Threading.Thread.Sleep(10)
		Loop
	End Sub
	
	Public Sub Press(ByVal Par_Control As Control, ByVal Par_Key As Keys)
		GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Par_Control, {New KeyEventArgs(Par_Key)})
	End Sub
	
	' Runs the action while a timer answers each dialog in turn (OK once the answers run out) and
	' activates the form again, as a box closing does on Windows; keeps the dialogs' captions in
	' Captions and what the Excel stand-in printed in Printed.
	Public Sub Run(ByVal Par_Action As Action, ByVal ParamArray Par_Answers() As DialogResult)
		Dim Wk_Answers As New Queue(Of DialogResult)(Par_Answers)
		Dim Wk_Timer As New Timer With {.Interval = 200}
		Dim Wk_Out As New IO.StringWriter
		Dim Wk_StdOut As IO.TextWriter = Console.Out
		AddHandler Wk_Timer.Tick, Sub()
			For Each Wk_Box As Form In Application.OpenForms
				If Not TypeOf Wk_Box Is Project1.Form_Main1 And Wk_Box.Visible Then
					Captions.Add(Wk_Box.Text)
					Wk_Box.DialogResult = If(Wk_Answers.Count > 0, Wk_Answers.Dequeue(), DialogResult.OK)
					For Each Wk_Main As Form In Application.OpenForms.OfType(Of Project1.Form_Main1)()
						GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Wk_Main, {EventArgs.Empty})
					Next
					Exit For
				End If
			Next
		End Sub
		Captions.Clear()
		Console.SetOut(Wk_Out)
		Wk_Timer.Start()
		Try
			Par_Action()
		Finally
			Wk_Timer.Dispose()
			Console.SetOut(Wk_StdOut)
		End Try
		Printed = Wk_Out.ToString()
	End Sub
	
	' Fills the form as a user would and clicks 実行.
	Public Sub Exec_Print(ByVal Par_Form As Project1.Form_Main1, ByVal Par_Price As Boolean, ByVal Par_Code As String, ByVal Par_Count As String, ByVal ParamArray Par_Answers() As DialogResult)
		Par_Form.Chk_CDBar.CheckState = If(Par_Price, CheckState.Checked, CheckState.Unchecked)
		Par_Form.Txt_CDBar.Text = Par_Code
		Par_Form.Txt_NBNum.Text = Par_Count
		Run(Sub() Par_Form.Cmd_Exec.PerformClick(), Par_Answers)
	End Sub
End Module

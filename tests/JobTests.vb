Imports Project1
Imports System.Windows.Forms.DialogResult

' One test a job of shared/JOBS.md, through Form_Main1 and the stand-ins of stubs/.
Public Class JobTests
	''' <summary>
	''' Each item row is barcode, name, price and stock, the column order Make_Setup inserts. This
	''' one has stock 40, the base for the receiving and cancel checks.
	''' </summary>
	Private Shared ReadOnly Pen() As Object = {"4901234567890", "ボールペン", 1200, 40}
	''' <summary>
	''' The null stock lets J04 check receiving into an empty stock: adding 3 must give 3.
	''' </summary>
	Private Shared ReadOnly Note() As Object = {"4909876543210", "ノート", 350, DBNull.Value}
	''' <summary>
	''' The one-character barcode is reached by typing "007" in J03, and it selects the second
	''' template.
	''' </summary>
	Private Shared ReadOnly Eraser() As Object = {"7", "消しゴム", 1080, 10}
	
	''' <summary>
	''' Starts the real application, so the form's load reads nefuda.ini. The ini is written as
	''' "[init]" and "mdb = …", which checks that section and key are matched regardless of case and
	''' that spaces are trimmed.
	''' </summary>
	<Fact> Public Sub J01_Start_Reads_Ini_And_Clears_On_Show()
		Make_Setup(Pen)
		Dim Wk_App As New Project1.My.MyApplication
		Dim Wk_Form As Form_Main1 = Nothing
		Dim Wk_Seen As String = ""
		Dim Wk_Ticks As Integer = 0
		Dim Wk_Timer As New Timer With {.Interval = 100, .Enabled = True}
		' Waits up to 3 seconds for the window to be shown, which clears it.
		AddHandler Wk_Timer.Tick, Sub()
			Wk_Ticks += 1
			Wk_Form = Application.OpenForms.OfType(Of Form_Main1)().SingleOrDefault()
			' Keeps polling every 100 ms while no form exists yet, or while the code box is still
			' filled before the 30th tick (about 3 seconds).
			If Wk_Form Is Nothing OrElse (Wk_Form.Txt_CDBar.Text <> "" And Wk_Ticks < 30) Then Exit Sub
			Wk_Timer.Stop()
			Wk_Seen = Join({Wk_Form.Text, Wk_Form.Txt_CDBar.Text, Wk_Form.Txt_NBNum.Text, Wk_Form.Cmb_CDTape.Text, Wk_Form.Lbl_LbBar.Text, Wk_Form.Lbl_NMPrt.Text}, "|")
			Wk_Form.Close()
		End Sub
		' Blocks until the timer closes the form, so Wk_Seen is read only after the run ends.
		Wk_App.Run({})
		' The default tape is " 9mm", with a leading space. The printer label is expected to show
		' the default printer name.
		Assert.Equal(Join({"値札印刷", "", "", " 9mm", "バーコード", New Drawing.Printing.PrinterSettings().PrinterName}, "|"), Wk_Seen)
		Assert.Equal(Db, Sav_INI_MDB)
		Assert.Equal("12mm", Sav_INI_TAPE)
	End Sub
	
	''' <summary>
	''' Answers OK to the print question and Cancel to receiving, so the test checks only the
	''' labels.
	''' </summary>
	<Fact> Public Sub J02_Barcode_Prints_Price_Labels()
		Dim Wk_Form As Form_Main1 = Open_Form(Pen, Note)
		Exec_Print(Wk_Form, False, "4909876543210", "3", OK, Cancel)
		Assert.Equal({"印刷確認", "商品入庫処理確認"}, Captions)
		Assert.Equal("9mm1.xls|A1=\350|A2=\350|A3=\350|", Printed.Replace(vbLf, "|"))
		Assert.Equal("", Wk_Form.Txt_CDBar.Text)
	End Sub
	
	''' <summary>
	''' Template 2 fills two cells per label, the code then the price, both in full-width
	''' characters. Count 2 gives A1 to A4.
	''' </summary>
	<Fact> Public Sub J03_Short_Code_Prints_Code_And_Price()
		Dim Wk_Form As Form_Main1 = Open_Form(Pen, Eraser)
		Exec_Print(Wk_Form, False, "007", "2", OK, Cancel)
		Assert.Equal("9mm2.xls|A1=７|A2=￥１，０８０|A3=７|A4=￥１，０８０|", Printed.Replace(vbLf, "|"))
	End Sub
	
	<Fact> Public Sub J04_Receiving_Adds_The_Count_To_Stock()
		Dim Wk_Form As Form_Main1 = Open_Form(Pen, Note)
		' Answering OK to receiving adds the count to stock: 40 + 12 = 52.
		Exec_Print(Wk_Form, False, "4901234567890", "12", OK, OK)
		' SQLite returns integers as Long, hence 52L.
		Assert.Equal(52L, Query("SELECT Zaikosuu FROM item WHERE Barcode = ?", "4901234567890"))
		Exec_Print(Wk_Form, False, "4909876543210", "3", OK, OK)
		Assert.Equal(3L, Query("SELECT Zaikosuu FROM item WHERE Barcode = ?", "4909876543210"))
		' Cancelling receiving leaves stock at 52, yet the labels are still printed.
		Exec_Print(Wk_Form, False, "4901234567890", "5", OK, Cancel)
		Assert.Equal(52L, Query("SELECT Zaikosuu FROM item WHERE Barcode = ?", "4901234567890"))
		Assert.StartsWith("9mm1.xls", Printed)
	End Sub
	
	<Fact> Public Sub J05_Price_Only_Labels()
		Dim Wk_Form As Form_Main1 = Open_Form()
		' With the database gone, price-only printing must reach no database: the only dialog
		' expected is the print question.
		IO.File.Delete(Db)
		Wk_Form.Txt_CDBar.Text = "4901234567890"
		Wk_Form.Chk_CDBar.CheckState = CheckState.Checked
		' The text was set before the box was checked, so checking it must clear the text and
		' reshape the box for a price.
		Assert.Equal({"金　額", "", "72", "11", "Right"}, {Wk_Form.Lbl_LbBar.Text, Wk_Form.Txt_CDBar.Text, CStr(Wk_Form.Txt_CDBar.Width), CStr(Wk_Form.Txt_CDBar.MaxLength), Wk_Form.Txt_CDBar.TextAlign.ToString()})
		Exec_Print(Wk_Form, True, "1200", "2", OK)
		Assert.Equal({"印刷確認"}, Captions)
		Assert.Equal("9mm1.xls|A1=\1,200|A2=\1,200|", Printed.Replace(vbLf, "|"))
	End Sub
	
	''' <summary>
	''' The tape box's text becomes the template's name prefix, with 1 or 2 after it by the kind of
	''' code.
	''' </summary>
	<Fact> Public Sub J06_Tape_Names_The_Template()
		Dim Wk_Form As Form_Main1 = Open_Form(Pen, Eraser)
		Wk_Form.Cmb_CDTape.Text = "12mm"
		Exec_Print(Wk_Form, False, "4901234567890", "1", OK, Cancel)
		Assert.StartsWith("12mm1.xls", Printed)
		' Set again so the second job does not depend on what the first left in the box.
		Wk_Form.Cmb_CDTape.Text = "12mm"
		Exec_Print(Wk_Form, False, "7", "1", OK, Cancel)
		Assert.StartsWith("12mm2.xls", Printed)
	End Sub
	
	<Fact> Public Sub J07_Input_Checks()
		Dim Wk_Form As Form_Main1 = Open_Form(Pen, Note)
		' Each case is price mode, code, count and the caption of the one dialog expected. No
		' answers are given, so each box gets OK.
		Dim Wk_Cases(,) As String = {{"False", "", "1", "未入力エラー"}, {"False", "999999", "1", "エラー"}, {"True", "", "1", "未入力エラー"}, {"True", "0", "1", "未入力エラー"}, {"True", "12a", "1", "数値チェックエラー"}, {"False", "4901234567890", "x", "数値チェックエラー"}, {"True", "500", "0", "数値チェックエラー"}}
		For i As Integer = 0 To Wk_Cases.GetUpperBound(0)
			Exec_Print(Wk_Form, CBool(Wk_Cases(i, 0)), Wk_Cases(i, 1), Wk_Cases(i, 2))
			Assert.Equal({Wk_Cases(i, 3)}, Captions)
			Assert.Equal("", Printed)
			Assert.True(Wk_Form.Enabled)
		Next
		' An empty count prints one label.
		Exec_Print(Wk_Form, True, "500", "", OK)
		Assert.Equal("9mm1.xls|A1=\500|", Printed.Replace(vbLf, "|"))
	End Sub
	
	<Fact> Public Sub J08_Failures_Print_Nothing()
		Dim Wk_Form As Form_Main1 = Open_Form(Pen, Note)
		Dim Wk_Template As String = IO.Path.Combine(Dir, "9mm1.xls")
		' Without the template, Workbooks.Open throws. The error dialog comes only after both
		' questions, and nothing prints.
		IO.File.Move(Wk_Template, Wk_Template & ".bak")
		Try
			Exec_Print(Wk_Form, False, "4901234567890", "1", OK, Cancel)
		Finally
			IO.File.Move(Wk_Template & ".bak", Wk_Template)
		End Try
		Assert.Equal({"印刷確認", "商品入庫処理確認", "実行エラー"}, Captions)
		Assert.Equal("", Printed)
		Assert.True(Wk_Form.Enabled)
		' A missing database fails at Open (FailIfMissing), before any question is asked.
		IO.File.Delete(Db)
		Exec_Print(Wk_Form, False, "4901234567890", "1")
		Assert.Equal({"環境エラー"}, Captions)
		Assert.Equal("", Printed)
		Assert.True(Wk_Form.Enabled)
	End Sub
	
	''' <summary>
	''' Cancel at the first question ends the job: no receiving question, stock stays 40, focus back
	''' on the code box.
	''' </summary>
	<Fact> Public Sub J09_Cancel_Prints_Nothing()
		Dim Wk_Form As Form_Main1 = Open_Form(Pen, Note)
		Exec_Print(Wk_Form, False, "4901234567890", "2", Cancel)
		Assert.Equal({"印刷確認"}, Captions)
		Assert.Equal("", Printed)
		Assert.Equal(40L, Query("SELECT Zaikosuu FROM item WHERE Barcode = ?", "4901234567890"))
		Assert.Same(Wk_Form.Txt_CDBar, Wk_Form.ActiveControl)
	End Sub
	
	<Fact> Public Sub J10_Clear_By_Button_And_F12()
		Dim Wk_Form As Form_Main1 = Open_Form()
		' Press calls OnKeyDown on the form itself, so F12 must be handled at form level.
		For Each Wk_Clear As Action In {Sub() Wk_Form.Cmd_Cancel.PerformClick(), Sub() Press(Wk_Form, Keys.F12)}
			Wk_Form.Cmb_CDTape.Text = "18mm"
			Wk_Form.Chk_CDBar.CheckState = CheckState.Checked
			Wk_Form.Txt_CDBar.Text = "1200"
			Wk_Form.Txt_NBNum.Text = "3"
			Wk_Clear()
			Assert.Equal({"", "", " 9mm", "バーコード"}, {Wk_Form.Txt_CDBar.Text, Wk_Form.Txt_NBNum.Text, Wk_Form.Cmb_CDTape.Text, Wk_Form.Lbl_LbBar.Text})
		Next
	End Sub
	
	<Fact> Public Sub J11_Exit_Three_Ways()
		For Each Wk_Exit As Action(Of Form_Main1) In {Sub(f) f.Cmd_End.PerformClick(), Sub(f) Press(f, Keys.Escape), Sub(f) f.Mnu_End.PerformClick()}
			' A new form each time, because every way out disposes the one before.
			Dim Wk_Form As Form_Main1 = Open_Form()
			Wk_Exit(Wk_Form)
			Assert.True(Wk_Form.IsDisposed)
		Next
	End Sub
	
	<Fact> Public Sub J12_Keyboard_Flow()
		Dim Wk_Form As Form_Main1 = Open_Form()
		Wk_Form.Txt_CDBar.Text = "4901234567890"
		' In barcode mode Enter moves on without changing the code. In price mode it also formats
		' 1200 as "1,200".
		Press(Wk_Form.Txt_CDBar, Keys.Enter)
		Assert.Same(Wk_Form.Txt_NBNum, Wk_Form.ActiveControl)
		Wk_Form.Chk_CDBar.CheckState = CheckState.Checked
		Wk_Form.Txt_CDBar.Text = "1200"
		Press(Wk_Form.Txt_CDBar, Keys.Enter)
		Assert.Equal("1,200", Wk_Form.Txt_CDBar.Text)
		Assert.Same(Wk_Form.Txt_NBNum, Wk_Form.ActiveControl)
		' Enter on an empty count fills in 1 and moves to the run button.
		Press(Wk_Form.Txt_NBNum, Keys.Enter)
		Assert.Equal("1", Wk_Form.Txt_NBNum.Text)
		Assert.Same(Wk_Form.Cmd_Exec, Wk_Form.ActiveControl)
		Wk_Form.Txt_CDBar.Focus()
		' Focus selects the whole text: 5 characters of "1,200", 1 of "1".
		Assert.Equal(5, Wk_Form.Txt_CDBar.SelectionLength)
		Wk_Form.Txt_NBNum.Focus()
		Assert.Equal(1, Wk_Form.Txt_NBNum.SelectionLength)
	End Sub
End Class

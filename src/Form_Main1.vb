' A barcode-label printing form: in barcode mode it looks an item up in an Access database through
' OLE DB, and in amount mode it takes a price typed by the user. It then asks for confirmation,
' fills an Excel template and prints it. The Execute handler drives everything: Check_All_Items
' validates the input and, in barcode mode, calls Get_PosData, which loads the item into the Sav_*
' fields. Exe_Excel then reads those fields. Form_Main1_Load must run first, because it builds the
' connection string from the ini file. Clear_All_Items resets the inputs after each run.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks


Friend Class Form_Main1
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' A single connection and command are shared by Get_PosData and the stock update. Each user
	''' opens the connection and closes it again before returning.
	''' </summary>
	Private con As New OleDbConnection
	Private cmd As New OleDbCommand
	Private dr As OleDbDataReader = Nothing
	
	Private Str_SQL As String
	Private Int_Rtn As Short
	
	''' <summary>
	''' These fields carry the current item from lookup to printing. In amount mode, the Execute
	''' handler overwrites Sav_MNMNY and Sav_NBNUM from the text boxes instead.
	''' </summary>
	Private Sav_CDBAR As String
	Private Sav_NMHIN As String
	Private Sav_MNMNY As String
	Private Sav_NBNUM As Short
	Private Item_StkAmt As Long
	
	
	Private Sub Chk_CDBar_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chk_CDBar.CheckStateChanged
		
		Call Set_CDBar(Chk_CDBar.CheckState)
		Txt_CDBar.Text = ""
		Txt_CDBar.Focus()
		
	End Sub
	
	Private Sub Cmd_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Cancel.Click
		
		Call Clear_All_Items()
		
	End Sub
	
	Private Sub Cmd_End_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_End.Click
		
		Me.Close()
		
	End Sub
	
	Private Sub Cmd_Exec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Exec.Click
		Dim Wk_ChkFlg As Boolean
		
		' The form stays disabled for the whole run, so a second run cannot start while dialogs or
		' printing are active; every exit path below re-enables it.
		Me.Enabled = False
		
		Wk_ChkFlg = Check_All_Items
		If Wk_ChkFlg = False Then
			Me.Enabled = True
			Exit Sub
		End If
		
		If Chk_CDBar.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			Int_Rtn = MsgBox("以下の内容で印刷を行います" & vbNewLine & vbNewLine & "バーコード：" & Sav_CDBAR & vbNewLine & "商 品　名：" & Sav_NMHIN & " " & vbNewLine & "金　　　額：\" & Sav_MNMNY & vbNewLine & "枚　　　数：" & CStr(Sav_NBNUM), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "印刷確認")
			If Int_Rtn = MsgBoxResult.Cancel Then
				Me.Enabled = True
				Txt_CDBar.Focus()
				Exit Sub
			End If
			
			Int_Rtn = MsgBox("商品入庫処理を行いますか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "商品入庫処理確認")
			If Int_Rtn = MsgBoxResult.Ok Then
				' Stock is raised by the label count, using the quantity read by Get_PosData; for
				' example, stock 10 with 3 labels becomes 13. Cancelling this dialog skips the
				' update but still prints.
				Item_StkAmt = Item_StkAmt + Sav_NBNUM
				Str_SQL = "UPDATE item SET Zaikosuu = " & Item_StkAmt & " WHERE Barcode = ?"
				cmd.CommandText = Str_SQL
				cmd.Parameters.Clear()
				cmd.Parameters.AddWithValue("@Barcode", Sav_CDBAR)
				con.Open()
				Try
					cmd.ExecuteNonQuery()
				Finally
					con.Close()
				End Try
			End If
			
		Else
			' Check_All_Items has already checked both values here and reformatted the amount with
			' separators, so "1500" arrives as "1,500" and the count converts without error.
			Sav_MNMNY = Txt_CDBar.Text
			Sav_NBNUM = CShort(Txt_NBNum.Text)
			
			Int_Rtn = MsgBox("以下の内容で印刷を行います " & vbNewLine & vbNewLine & "金　　　額：\" & Sav_MNMNY & vbNewLine & "枚　　　数：" & CStr(Sav_NBNUM), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "印刷確認")
			If Int_Rtn = MsgBoxResult.Cancel Then
				Me.Enabled = True
				Txt_CDBar.Focus()
				Exit Sub
			End If
		End If
		
		Wk_ChkFlg = Exe_Excel
		If Wk_ChkFlg = False Then
			Me.Enabled = True
			Exit Sub
		End If
		
		' The form pauses before it is re-enabled and the inputs are cleared for the next label.
		Sleep(5000)
		Me.Enabled = True
		
		Call Clear_All_Items()
		
	End Sub
	
	''' <summary>
	''' Shown fires once, on first show, and clears the inputs. A later activation, such as a
	''' message box closing, keeps them.
	''' </summary>
	Private Sub Form_Main1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		
		Clear_All_Items()
		
	End Sub
	
	''' <summary>
	''' Escape acts like the End button and F12 acts like Cancel.
	''' </summary>
	Private Sub Form_Main1_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		
		Select Case KeyCode
			Case System.Windows.Forms.Keys.Escape
				Call Cmd_End_Click(Cmd_End, New System.EventArgs())
			Case System.Windows.Forms.Keys.F12
				Call Cmd_Cancel_Click(Cmd_Cancel, New System.EventArgs())
		End Select
		
	End Sub
	
	Private Sub Form_Main1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim TmpStr_CDpath As String
		Dim TmpStr_AppName As String
		Dim TmpStr_Key As String
		Dim Buffer As New VB6.FixedLengthString(255)
		Dim RtnStr As String
		
		' Path & File
		TmpStr_CDpath = My.Application.Info.DirectoryPath & "\nefuda.ini"
		TmpStr_AppName = "INIT"
		TmpStr_Key = "MDB"
		
		Buffer.Value = Space(255)
		
		RtnStr = "Error"
		
		GetPrivateProfileString(TmpStr_AppName, TmpStr_Key, RtnStr, Buffer.Value, Len(Buffer.Value), TmpStr_CDpath)
		Sav_INI_MDB = Trim(Strings.Left(Buffer.Value, (InStr(Buffer.Value, vbNullChar) - 1)))
		
		TmpStr_Key = "TAPE"
		Buffer.Value = Space(255)
		GetPrivateProfileString(TmpStr_AppName, TmpStr_Key, RtnStr, Buffer.Value, Len(Buffer.Value), TmpStr_CDpath)
		Sav_INI_TAPE = Trim(Strings.Left(Buffer.Value, (InStr(Buffer.Value, vbNullChar) - 1)))
		
		' Only the connection string is set here; the connection is opened later, for each query.
		con.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Sav_INI_MDB
		
	End Sub
	
	Private Sub Clear_All_Items()
		' The printer object is used only to show the default printer's name.
		Dim Prt As New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
		
		Txt_CDBar.Text = ""
		Txt_NBNum.Text = ""
		
		' The third tape entry is the default; its text later chooses the Excel template file.
		Cmb_CDTape.SelectedIndex = 2
		Lbl_NMPrt.Text = Prt.DeviceName
		Chk_CDBar.CheckState = System.Windows.Forms.CheckState.Unchecked
		Call Set_CDBar(Chk_CDBar.CheckState)
		Txt_CDBar.Focus()
	End Sub
	
	''' <summary>
	''' Returns True only when the count is numeric and nonzero and, in barcode mode, the lookup has
	''' succeeded and filled the Sav_* fields. A blank count becomes "1" first.
	''' </summary>
	Private Function Check_All_Items() As Boolean
		Check_All_Items = False
		
		If Trim(Txt_NBNum.Text) = "" Then Txt_NBNum.Text = "1"
		If Chk_CDBar.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			If Trim(Txt_CDBar.Text) = "" Then
				Int_Rtn = MsgBox("バーコードが未入力です", MsgBoxStyle.Exclamation, "未入力エラー")
				Me.Enabled = True
				Txt_CDBar.Focus()
				Check_All_Items = False
				Exit Function
			End If
			
			Dim Wk_CDBar As String
			Wk_CDBar = Trim(Txt_CDBar.Text)
			' A failed lookup clears the whole form and returns False.
			If Get_PosData(Wk_CDBar) = False Then
				Me.Enabled = True
				Call Clear_All_Items()
				Exit Function
			End If
		Else 
			If Trim(Txt_CDBar.Text) = "" Or Trim(Txt_CDBar.Text) = "0" Then
				Int_Rtn = MsgBox("金額が未入力です", MsgBoxStyle.Exclamation, "未入力エラー")
				Me.Enabled = True
				Txt_CDBar.Focus()
				Check_All_Items = False
				Exit Function
			End If
			If IsNumeric(Trim(Txt_CDBar.Text)) = False Then
				Int_Rtn = MsgBox("金額へ入力した値に誤りがあります", MsgBoxStyle.Exclamation, "数値チェックエラー")
				Me.Enabled = True
				Txt_CDBar.Focus()
				Check_All_Items = False
				Exit Function
			End If
			
			' If formatting fails, control jumps straight to the count check and the text is left
			' as typed.
			On Error GoTo L0
			Txt_CDBar.Text = VB6.Format(Txt_CDBar.Text, "###,###,###,###")
		End If
L0: 
		If IsNumeric(Trim(Txt_NBNum.Text)) = False Then
			Int_Rtn = MsgBox("枚数へ入力した値に誤りがあります", MsgBoxStyle.Exclamation, "数値チェックエラー")
			Me.Enabled = True
			Txt_NBNum.Focus()
		ElseIf CShort(Trim(Txt_NBNum.Text)) = 0 Then 
			Int_Rtn = MsgBox("枚数へ入力した値に誤りがあります", MsgBoxStyle.Exclamation, "数値チェックエラー")
			Me.Enabled = True
			Txt_NBNum.Focus()
		Else 
			Check_All_Items = True
		End If
	End Function
	
	''' <summary>
	''' Numeric codes of up to three characters are normalised, so "007" becomes "7" before the
	''' query. Par_BARCODE is ByRef, but the caller passes a local copy, so the text box keeps what
	''' was typed.
	''' </summary>
	Private Function Get_PosData(ByRef Par_BARCODE As String) As Boolean
		Get_PosData = False
		
		If Chk_CDBar.CheckState = System.Windows.Forms.CheckState.Unchecked And IsNumeric(Trim(Par_BARCODE)) And Len(Trim(Par_BARCODE)) <= 3 Then
			Par_BARCODE = CStr(CShort(Par_BARCODE))
		End If
		
		' OLE DB binds "?" placeholders by position, so the parameter name added below is ignored
		' and only the order counts.
		Str_SQL = "SELECT item.Hinmei, item.Barcode, item.Hanbaikakaku, item.Zaikosuu FROM item WHERE item.Barcode = ? ; "
		On Error GoTo L0
		
		cmd.Connection = con
		cmd.CommandText = Str_SQL
		cmd.Parameters.Clear()
		cmd.Parameters.AddWithValue("@Barcode", Par_BARCODE)
		
		con.Open()
		' SingleRow means only the first matching row is read.
		dr = cmd.ExecuteReader(CommandBehavior.SingleRow)
		
		If dr.Read Then
			Sav_CDBAR = Trim(CStr(dr("barcode")))
			Sav_NMHIN = Trim(CStr(dr("Hinmei")))
			Sav_MNMNY = Format(dr("Hanbaikakaku"), "###,###,###")
			If IsDBNull(dr("Zaikosuu")) Then
				Item_StkAmt = 0
			Else
				Item_StkAmt = dr("Zaikosuu")
			End If
		Else
			' An unknown barcode shows a message and jumps to cleanup with the result still False.
			MessageBox.Show("バーコードは未登録です", "エラー")
			GoTo L1
		End If
		
		If IsNumeric(Trim(Txt_NBNum.Text)) = True Then
			Sav_NBNUM = CShort(Trim(Txt_NBNum.Text))
		Else
			Sav_NBNUM = 0
		End If
		
		Get_PosData = True
		
		GoTo L1
' Any runtime error in the query lands here; L1 then closes the reader and the connection on every
' path.
L0: 
		Int_Rtn = MsgBox("ＳＱＬ文の発行に失敗しました" & vbNewLine & "バーコード：" & Par_BARCODE, MsgBoxStyle.Critical, "環境エラー")
L1: 
		On Error GoTo 0
		
		If dr IsNot Nothing Then dr.Close()
		If con IsNot Nothing Then con.Close()
		
	End Function
	
	''' <summary>
	''' Returns True only if the workbook reached PrintOut and was closed. Excel is quit in both the
	''' success and the failure case.
	''' </summary>
	Private Function Exe_Excel() As Boolean
		Dim XlA As Excel.Application
		Dim XlW As Excel.Workbook
		Dim XlS As Excel.Worksheet
		Dim RtnPrt As Boolean
		Dim Cnt As Short
		
		RtnPrt = False
		
		On Error GoTo L0
		
		XlA = CreateObject("Excel.Application")
		' Amount mode, and barcodes longer than three characters, use template "<tape>1.xls" with
		' only the price in rows 1 to N. Short codes use "<tape>2.xls", where each label takes two
		' rows: for N=3, rows 1, 3 and 5 hold the full-width code and rows 2, 4 and 6 the price.
		If (Chk_CDBar.CheckState = System.Windows.Forms.CheckState.Unchecked And Len(Trim(Sav_CDBAR)) > 3) Or Chk_CDBar.CheckState = System.Windows.Forms.CheckState.Checked Then
			XlW = XlA.Workbooks.Open(My.Application.Info.DirectoryPath & "\" & Trim(Cmb_CDTape.Text) & "1.xls")
			XlS = XlW.Worksheets(1)
			For Cnt = 1 To Sav_NBNUM
				XlS.Range("A" & CStr(Cnt)).Value = "\" & Sav_MNMNY
			Next 
		Else 
			XlW = XlA.Workbooks.Open(My.Application.Info.DirectoryPath & "\" & Trim(Cmb_CDTape.Text) & "2.xls")
			XlS = XlW.Worksheets(1)
			For Cnt = 1 To Sav_NBNUM * 2 Step 2
				XlS.Range("A" & CStr(Cnt)).Value = StrConv(Sav_CDBAR, VbStrConv.Wide)
				XlS.Range("A" & CStr(Cnt + 1)).Value = "￥" & StrConv(Sav_MNMNY, VbStrConv.Wide)
			Next 
		End If
		XlA.DisplayAlerts = False
		XlA.Visible = False
		Application.DoEvents()
		' Every worksheet in the workbook is printed, not only the one filled above.
		XlW.Worksheets.PrintOut()
		Application.DoEvents()
		XlW.Close()
		RtnPrt = True
		
		GoTo L1
L0: 
		MsgBox("EXCEL印刷処理に失敗しました", MsgBoxStyle.Critical, "実行エラー")
L1: 
		On Error GoTo 0
		XlA.Quit()
		XlS = Nothing
		XlW = Nothing
		XlA = Nothing
		
		Exe_Excel = RtnPrt
	End Function
	
	Public Sub Mnu_End_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Mnu_End.Click
		
		Me.Close()
		
	End Sub
	
	''' <summary>
	''' The existing text is selected on entry so that typing replaces it.
	''' </summary>
	Private Sub Txt_CDBar_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_CDBar.Enter
		Dim DataSize As Short
		
		If Trim(Txt_CDBar.Text) = "" Then Exit Sub
		
		DataSize = Len(Trim(Txt_CDBar.Text))
		Txt_CDBar.SelectionStart = 0
		Txt_CDBar.SelectionLength = DataSize
		
	End Sub
	
	''' <summary>
	''' In amount mode, Enter formats the number with separators before focus moves to the count
	''' field; in barcode mode it only moves focus.
	''' </summary>
	Private Sub Txt_CDBar_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Txt_CDBar.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		
		If KeyCode = System.Windows.Forms.Keys.Enter Then
			If Chk_CDBar.CheckState = System.Windows.Forms.CheckState.Checked Then
				If IsNumeric(Txt_CDBar.Text) Then
					On Error GoTo L0
					Txt_CDBar.Text = VB6.Format(Txt_CDBar.Text, "###,###,###,###")
				End If
L0: 
			End If
			Txt_NBNum.Focus()
		End If
	End Sub
	
	Private Sub Txt_NBNum_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_NBNum.Enter
		Dim DataSize As Short
		
		If Trim(Txt_NBNum.Text) = "" Then Exit Sub
		
		DataSize = Len(Trim(Txt_NBNum.Text))
		Txt_NBNum.SelectionStart = 0
		Txt_NBNum.SelectionLength = DataSize
		
	End Sub
	
	Private Sub Txt_NBNum_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Txt_NBNum.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		
		If KeyCode = System.Windows.Forms.Keys.Enter Then
			' A blank count defaults to 1 before focus moves to the Execute button.
			If Trim(Txt_NBNum.Text) = "" Then Txt_NBNum.Text = "1"
			Cmd_Exec.Focus()
		End If
	End Sub
	
	''' <summary>
	''' Par_ChkBar compared with False means the value 0, so only Unchecked gives the barcode layout
	''' (20 characters, left-aligned). Checked and Indeterminate both give the amount layout (11
	''' characters, right-aligned).
	''' </summary>
	Private Sub Set_CDBar(ByRef Par_ChkBar As Short)
		
		If Par_ChkBar = False Then
			Lbl_LbBar.Text = "バーコード"
			Txt_CDBar.Width = VB6.TwipsToPixelsX(1890)
			Txt_CDBar.MaxLength = 20
			Txt_CDBar.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Else 
			Lbl_LbBar.Text = "金　額"
			Txt_CDBar.Width = VB6.TwipsToPixelsX(1080)
			Txt_CDBar.MaxLength = 11
			Txt_CDBar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		End If
		
	End Sub
End Class

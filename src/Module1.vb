Module Module1
	' Read from nefuda.ini [INIT] by Form_Main1_Load.
	Public Sav_INI_MDB As String
	Public Sav_INI_TAPE As String
End Module

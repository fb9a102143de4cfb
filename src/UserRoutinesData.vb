Module UserRoutinesData
	Public Const USER_INFO_MDB_FILENAME As String = "userinfo.mdb"
	''' <summary>
	''' Ids are Short, so any new value must fit -32768 to 32767.
	''' </summary>
	Public Const USERID_CSDS As Short = -28087
	Public Const USERID_CHOREO As Short = -28014
	Public Const USERID_DEMO As Short = -22738
	Public Const USERID_CZECH_SCHOOL As Short = -22739
	Public Const USERID_NORCAL_SCHOOL As Short = -22784
	Public Const USERID_NORLENIA As Short = -21846
	Public Const USERID_DLA As Short = 79
	Public Const USERID_NONE_OF_THE_ABOVE As Short = -23926
	''' <summary>
	''' -1 differs from every account id above.
	''' </summary>
	Public Const USERID_ALL As Short = -1
End Module

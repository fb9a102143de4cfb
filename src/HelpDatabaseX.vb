Option Strict On
Option Explicit On

Public Module HelpDatabaseX

	''' <summary>
	''' Holds the schema version of the help database.
	''' </summary>
	Public Const HELP_DATABASE_VERSION As Integer = 4
	Public Const TABLE_HELP_DATA As String = "HelpDb"
	Public Const HELP_DATABASE_UNIQUE_ID As String = "UniqueId"
	Public Const HELP_DATABASE_TITLE As String = "Title"
	Public Const HELP_DATABASE_DATABLOB As String = "DataBlob"
	Public Const HELP_DATABASE_DATATYPE As String = "DataType"
	Public Const HELP_DATABASE_MOD_DATE_TIME As String = "ModDateTime"
	Public Const HELP_DATABASE_IMAGE_WIDTH As String = "ImageWidth"
	Public Const HELP_DATABASE_IMAGE_HEIGHT As String = "ImageHeight"
	Public Const HELP_DATABASE_DONE_FLAG As String = "DoneFlag"
	Public Const HELP_DATABASE_PROGRAM_ID As String = "ProgramId"
	Public Const HELP_DATABASE_PC_DIRTY_FLAG As String = "DirtyFlag"
	''' <summary>
	''' These are the allowed values of the DataType column.
	''' </summary>
	Public Const HELP_DATATYPE_HTML As Integer = 1
	Public Const HELP_DATATYPE_JPG As Integer = 2
	Public Const HELP_DATATYPE_GIF As Integer = 3
	Public Const HELP_DATATYPE_PNG As Integer = 4
	Public Const HELP_DATATYPE_BMP As Integer = 5
	Public Const HELP_DATATYPE_ICO As Integer = 6
	Friend HelpDatabase As clsHelpDatabase

	Friend HelpDbPassword As String = "HelpDbPw"

	Public Const REG_UPGRADED_DATE As String = "UpgradedDate_"
	Public Function RegUpgradedDate(ByVal Filename As String) As String
		' The key uses the file name without its extension and in upper case, so names that differ
		' only in case share one key.
		RegUpgradedDate = REG_UPGRADED_DATE & FileRoutX.RemoveFileExtension(Filename).ToUpper
	End Function

End Module

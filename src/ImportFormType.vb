''' <summary>
''' The kind of source frmSeqImport reads; the values are SeqImportX's SIT_ constants.
''' </summary>
Public Enum ImportFormType
  DATABASE = SeqImportX.SIT_FROM_SEQ_DATABASE
  TEXT_AT_SIGN = SeqImportX.SIT_FROM_TEXT_FILE_AT_SIGN
  TEXT_BLANK_LINE = SeqImportX.SIT_FROM_TEXT_FILE_BLANK_LINE
  SD_PROGRAM = SeqImportX.SIT_FROM_SD
End Enum

''' <summary>
''' Who runs an import: FORM_CONTROL is frmSeqImport, whose labels and cancel flag are used.
''' </summary>
Public Enum ImportFormCalledByTypeX
  FORM_CONTROL = SeqImportX.EnumSeqImportFormType.SeqImport
End Enum

''' <summary>
''' The getin/getout table a square database job opens: Get_1 is the first (the open shows a
''' message when the database is missing or empty).
''' </summary>
Public Enum TableIdEnum As Short
    Get_1 = 1
End Enum

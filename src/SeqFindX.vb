''' <summary>
''' Keeps the find settings of a sequence view in the registry.
''' </summary>
Module SeqFindX

  ''' <summary>
  ''' Reads the settings saved under RegPrefix; a setting never saved gets its default.
  ''' </summary>
  Public Sub SeqFindRegistryRead(ByRef Find As CSDS1.SeqFindType, ByVal RegPrefix As String, ByVal OptionMask As Short)
    ' Any registry failure is reported through ExceptionMessage and ends the reads. Fields already
    ' read keep their new values, and the rest keep what the caller passed in, because With works
    ' on the caller's ByRef structure.
    Try
      With Find
        .Text = RegistryX.RegistryReadString(RegPrefix & "Text", "")
        .SearchRegion = RegistryX.RegistryReadInt16(RegPrefix & "SearchRegion", 0)
        .ProblemFlag = RegistryX.RegistryReadBoolean(RegPrefix & "Problem", False)
        .WarningFlag = RegistryX.RegistryReadBoolean(RegPrefix & "Warning", False)
        .NotProofFlag = RegistryX.RegistryReadBoolean(RegPrefix & "NotProof", False)
        .StarFlag = RegistryX.RegistryReadBoolean(RegPrefix & "Star", False)
        .EndsAtHomeFlag = RegistryX.RegistryReadBoolean(RegPrefix & "EndsAtHome", False)
        .DifficultyFlag = RegistryX.RegistryReadBoolean(RegPrefix & "DifficultyFlag", False)
        ' The difficulty value defaults to SEQ_DL_MEDIUM, not 0. A view that has never been saved
        ' therefore starts with medium difficulty, even though DifficultyFlag is False.
        .DifficultyValue = RegistryX.RegistryReadInt16(RegPrefix & "DifficultyValue", SEQ_DL_MEDIUM)
        .RatingFlag = RegistryX.RegistryReadBoolean(RegPrefix & "RatingFlag", False)
        .RatingValue = RegistryX.RegistryReadInt16(RegPrefix & "RatingValue", 0)
        .HandleToLimit = RegistryX.RegistryReadInt16(RegPrefix & "HandleToLimit", 0)
      End With
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Each key here must match its key in SeqFindRegistryRead, for example "Problem" for ProblemFlag
  ''' but "DifficultyFlag" for DifficultyFlag. If a key is changed on one side only, the saved value
  ''' reads back as its default.
  ''' </summary>
  Public Sub SeqFindRegistryWrite(ByRef Find As CSDS1.SeqFindType, ByVal RegPrefix As String)
    Try
      With Find
        ' A Nothing text is stored as "", which is also the read default. So Nothing and empty
        ' both come back as "".
        RegistryX.RegistryWriteString(RegPrefix & "Text", If(.Text, ""))
        RegistryX.RegistryWriteInt16(RegPrefix & "SearchRegion", .SearchRegion)
        RegistryX.RegistryWriteBoolean(RegPrefix & "Problem", .ProblemFlag)
        RegistryX.RegistryWriteBoolean(RegPrefix & "Warning", .WarningFlag)
        RegistryX.RegistryWriteBoolean(RegPrefix & "NotProof", .NotProofFlag)
        RegistryX.RegistryWriteBoolean(RegPrefix & "Star", .StarFlag)
        RegistryX.RegistryWriteBoolean(RegPrefix & "EndsAtHome", .EndsAtHomeFlag)
        RegistryX.RegistryWriteBoolean(RegPrefix & "DifficultyFlag", .DifficultyFlag)
        RegistryX.RegistryWriteInt16(RegPrefix & "DifficultyValue", .DifficultyValue)
        RegistryX.RegistryWriteBoolean(RegPrefix & "RatingFlag", .RatingFlag)
        RegistryX.RegistryWriteInt16(RegPrefix & "RatingValue", .RatingValue)
        RegistryX.RegistryWriteInt16(RegPrefix & "HandleToLimit", .HandleToLimit)
      End With
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' True when the settings ask for anything (a text or one of the flags), so Find Next can run.
  ''' </summary>
  Public Function SeqFindSearchSpecified(ByRef Find As CSDS1.SeqFindType) As Boolean
    With Find
      ' Text made only of spaces counts as no text, and HandleToLimit counts only when it is
      ' positive. SearchRegion, DifficultyValue and RatingValue alone never make a search. For
      ' example, RatingValue 3 with RatingFlag False gives False.
      Return (If(.Text, "").Trim.Length > 0) OrElse .ProblemFlag OrElse .WarningFlag OrElse .NotProofFlag OrElse _
        .StarFlag OrElse .EndsAtHomeFlag OrElse .DifficultyFlag OrElse .RatingFlag OrElse .HandleToLimit > 0
    End With
  End Function

End Module

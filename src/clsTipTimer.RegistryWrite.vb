Partial Friend Class clsTipTimer
    ' Saves the two timer records where New reads them (Preferences, Timer tab).
    Friend Sub RegistryWrite()
        ' A failure in any write ends the save at that point: keys already written keep their new
        ' values, the rest keep their old ones, and the exception goes to ExceptionMessage.
        Try
            With TipTimerRec(EnumTipTimerType.Tip)
                ' CShort throws OverflowException for a value outside -32768..32767, which jumps
                ' to the Catch and skips every write after it.
                RegistryWriteInt16(REG_TIP_MINUTES, CShort(.Minutes))
                RegistryWriteInt16(REG_TIP_SECONDS, CShort(.Seconds))
                RegistryWriteBoolean(REG_TIP_BEEP, .BeepFlag)
                RegistryWriteBoolean(REG_TIP_BLINK, .BlinkFlag)
                RegistryWriteBoolean(REG_TIP_PLAY_FILE, .PlayFileFlag)
                RegistryWriteInt32(REG_TIP_UNIQUE_ID, .UniqueId)
            End With
            With TipTimerRec(EnumTipTimerType.Break)
                RegistryWriteInt16(REG_BREAK_MINUTES, CShort(.Minutes))
                RegistryWriteInt16(REG_BREAK_SECONDS, CShort(.Seconds))
                RegistryWriteBoolean(REG_BREAK_BEEP, .BeepFlag)
                RegistryWriteBoolean(REG_BREAK_BLINK, .BlinkFlag)
                ' Only the break record has a loaded-music flag, so the break record writes four
                ' booleans and the tip record three.
                RegistryWriteBoolean(REG_BREAK_PLAY_LOADED, .PlayLoadedMusicFlag)
                RegistryWriteBoolean(REG_BREAK_PLAY_FILE, .PlayFileFlag)
                RegistryWriteInt32(REG_BREAK_UNIQUE_ID, .UniqueId)
            End With
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
End Class

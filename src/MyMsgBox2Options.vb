Partial Module MyMsgBox2X
    ' Named values callers pass in the option masks of MyMsgBox2 and its variants.

    ''' <summary>
    ''' Button pictures: the low four bits name the picture (the digit at the end of its name),
    ''' the next four the button it goes on, counted from the left.
    ''' </summary>
    Friend Enum MMB2_ICON As Short
        BELL_GRAY0 = &H0S
        SPEAKER1 = &H1S
        LEFT3 = &H30S
        LEFT4 = &H40S
    End Enum

    ''' <summary>
    ''' Whether a click on a button ends the box (the default) or leaves it open.
    ''' </summary>
    Friend Enum MMB2EndOnClick As Short
        END_ON_CLICK = 0
        DONT_END_ON_CLICK = 1
    End Enum

    ' The first button shows its picture without the text "Yes".
    Friend Const MMB2_NOTEXT_BUTTON_1_YES As Short = &H4S

End Module

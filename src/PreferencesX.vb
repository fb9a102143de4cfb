''' <summary>
''' Holds one bit value per section of the Preferences window, enums whose members reuse some of
''' those values, and a routine that opens the window. Each enum member takes its value from a
''' constant, so it selects the same section as that constant. ShowPreferences creates a new window
''' on each call, sets the section to show before showing it, and disposes of it once the dialog
''' closes.
''' </summary>
Module PreferencesX
    ' Sections of the Preferences window (frmPreferences.DesiredTabToShow); -1 reopens the section
    ' last shown.
    Public Const EditSeq As Integer = &H1
    Public Const PrefDisplay As Integer = &H2
    Public Const PrefCallFromScreen As Integer = &H4
    Public Const PrefMusic As Integer = &H8
    Public Const PrefColors1 As Integer = &H10
    Public Const PrefTimer As Integer = &H20
    Public Const PrefPrinting As Integer = &H40
    Public Const PrefColors2 As Integer = &H80
    Public Const PrefFonts As Integer = &H100
    Public Const PrefCallExecution As Integer = &H200
    Public Const PrefDancer As Integer = &H400
    Public Const PrefDates As Integer = &H800
    Public Const PrefWeb As Integer = &H1000
    Public Const PrefMiscellaneous As Integer = &H2000
    Public Const PrefProgramUpdates As Integer = &H4000

    ''' <summary>
    ''' CSDS_PREFS.MUSIC and Page.ApplicationMusicHistory both equal PrefMusic (&amp;H8), so either
    ''' opens the same section.
    ''' </summary>
    Public Enum CSDS_PREFS
        MUSIC = PrefMusic
    End Enum

    Public Enum Page
        ApplicationMusicHistory = PrefMusic
    End Enum

    ' The section the sequence and dance views open.
    Public Enum DisplayPreferenceTypeEnum
        SEQ_VIEW = PrefDisplay
    End Enum

    ' Opens the Preferences window (modal) on the section asked for.
    Public Sub ShowPreferences(Optional ByVal PageToShow As Integer = -1)
        Try
            Using F As New frmPreferences
                F.DesiredTabToShow = PageToShow
                ' With no active form the dialog has no owner; otherwise the active form owns it.
                If Form.ActiveForm Is Nothing Then F.ShowDialog() Else F.ShowDialog(Form.ActiveForm)
            End Using
        Catch ex As Exception
            ' Errors while opening are reported here and not passed to the caller.
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
End Module

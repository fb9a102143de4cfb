Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

''' <summary>
''' Program-wide shared state: database objects, single open instances of forms, and a Loaded flag
''' for each form.
''' </summary>
Module Csds2X

    ''' <summary>
    ''' The upload code appends relative paths to this constant, so it must keep its trailing slash.
    ''' </summary>
    Public Const HTTP_CEDERNET As String = "https://www.ellavan.example/"

    Public AbbreviationDatabase As clsAbbreviationDatabase
    Public CueSheetDatabase As clsCueSheetDatabase
    ''' <summary>
    ''' The comment says this holds flags for the entire program, so replacing it affects every
    ''' module that reads them.
    ''' </summary>
    Public DanceManager As clsDanceManager ' holds flags for entire program
    Public DanceHistory As clsDanceHistory ' holds a running history list of Dances displayed
    Public DatesDatabase As clsDatesDatabase
    Public DefinitionDatabase As clsDefinitionDatabase
    Public ListDatabase As clsListDatabase
    Public LyricsDatabase As clsLyricsDatabase
    Public WebChoreoDatabase As clsWebChoreoDatabase
    Public PartsDatabase As clsPartsDatabase
    Public ContraCallsDatabase As clsContraCallsDatabase
    Public MusicDatabase As clsMusicDatabase
    Public MusicFlags As clsMusicFlags
    Public EditMusicDatabase As clsMusicDatabase
    Public MusicHistory As clsMusicHistory
    Public MusicLabels As clsMusicLabels
    Public MusicQueue As clsMusicList
    Public MusicSpecialEvents As clsMusicList
    Public MusicQuick As clsMusicQuick
    Public SeqDatabaseList As clsSeqDatabaseList
    Public SeqHistory As clsHistory ' holds a running History list of Seq's displayed
    Public SeqPrintList As clsPrintList
    Public TipTimer As clsTipTimer ' management of Tool Tip display on main window

    ''' <summary>
    ''' These hold the only instance of each form; a form closed by the user can still be referenced
    ''' here, so callers test IsDisposed before use.
    ''' </summary>
    Public FormDanceView As frmDanceView
    Public FormSeqView As frmSeqView   '  for displaying Seq's
    Public FormContraCallsDatabase As frmContraCallsDatabase
    Public FormDanceSelect As frmDanceSelect 'allows user pick a particular Dance
    Public FormDateEditItem As frmDateEditItem  'for editing category items
    Public FormDefinitionDatabase As frmDefinitionDatabase  'for displaying/editing Definitions
    Public FormLyricsDatabase As frmLyricsDatabase   '  for displaying/editing Lyrics
    Public FormMusicCompositeHistory As frmMusicCompositeHistory  '  for displaying Music Composite History
    Public FormMusicDanceHistory As frmMusicDanceHistory  '  for displaying Music Dance History
    Public FormMusicLoadFromDb As frmMusicLoad   '  for displaying Music Load dialog
    Public FormMusicEditDb As frmMusicEditDb 'for displaying Music EditDb dialog
    Public FormMusicHistory As frmMusicHistory '  for displaying Music History
    Public FormMusicLabels As frmMusicLabels  'form for displaying Music Labels
    Public FormMusicQuickList As frmMusicQuicklist  'form for displaying Music Quicklist
    Public FormMusicRecorder As frmMusicRecorder  'form for recording Music playbacks
    Public FormMusicSpecialEvents As frmMusicSpecialEvents   '  for displaying Music Special Events
    Public FormMusicQueue As frmMusicQueue   '  for displaying Music Queue

    Public FormRoundCueDatabase As frmRoundCueSheetDatabase  'form for editing cue sheets
    Public FormParseStr As frmParseStr
    Public FormSquareCueDatabase As frmCueSheetDatabase   '  for displaying Square CueSheet
    Public FormWebChoreoDatabase As frmWebChoreoDatabase
    Public FormSeqImport As frmSeqImport
    Public FormMusicPlayer As frmMusicPlayer

    'Dance Modules
    Public DanceEditLoadedFlag As Boolean = False
    ''' <summary>
    ''' Each LoadedFlag pairs with a form above and is read by other modules, so it has to match
    ''' whether that form is open.
    ''' </summary>
    Public DanceViewLoadedFlag As Boolean = False

    'Seq Modules
    Public SeqEditGraphicsLoadedFlag As Boolean = False
    Public SeqViewLoadedFlag As Boolean = False
    Public SqdbRangeDisplayLoadedFlag As Boolean = False
    Public SnapShowMeViaPandCLoadedFlag As Boolean = False

    'ContraCalls
    Public ContraCallsDatabaseLoadedFlag As Boolean = False
    'Definitions and Custom Text
    Public DanceSelectLoadedFlag As Boolean = False
    Public DateEditItemLoadedFlag As Boolean = False
    Public DefinitionDatabaseLoadedFlag As Boolean = False

    Public LyricsDatabaseLoadedFlag As Boolean = False
    Public MusicCompositeHistoryLoadedFlag As Boolean = False
    Public MusicDanceHistoryLoadedFlag As Boolean = False
    Public MusicLoadFromDbLoadedFlag As Boolean = False
    Public MusicEditDbLoadedFlag As Boolean = False
    Public MusicHistoryLoadedFlag As Boolean = False
    Public MusicLabelsLoadedFlag As Boolean = False
    Public MusicQuickListLoadedFlag As Boolean = False
    Public MusicRecorderLoadedFlag As Boolean = False
    Public MusicSpecialEventsLoadedFlag As Boolean = False
    Public MusicQueueLoadedFlag As Boolean = False

    Public RoundCueDatabaseLoadedFlag As Boolean = False
    Public ParseStrLoadedFlag As Boolean = False
    Public SquareCueDatabaseLoadedFlag As Boolean = False
    Public WebChoreoDatabaseLoadedFlag As Boolean = False

    Public MusicPlayerLoadedFlag As Boolean = False
    ''' <summary>
    ''' Separate from MusicPlayerLoadedFlag, which only says whether the player form is open.
    ''' </summary>
    Public MusicPlayerLoadIpFlag As Boolean = False

    Public PrivateMenusVisible As Boolean = False


    ''' <summary>
    ''' Asks the user to confirm, then uploads the file at OutputPathname. SuccessFlag is ByRef and
    ''' is only written by the upload routines, so on a declined confirm or cancelled login it keeps
    ''' the caller's value.
    ''' </summary>
    Public Sub UploadToEllavanDotNetCsds2(ByVal OutputPathname As String, _
            ByRef SuccessFlag As Boolean, _
            Optional ByVal OptionMask As Short = 0)

        Try

            'OptionMask
            '   &H1 - put the file up using an FTP
            '       otherwise put the file up using an http connection

            Const MB_YN As MsgBoxStyle = MsgBoxStyle.YesNo

            Dim FtpFlag As Boolean 'flag: 0 = http upload 1 = ftp (file transfer protocol) upload
            FtpFlag = (OptionMask And 1)

            FtpFlag = False

            ' Protocol name placed at the start of the confirmation text.
            Dim S As String = "HTTP "
            If FtpFlag Then
                S = "FTP "
            End If

            ' FileLen throws if the file is missing; the Catch below reports it and nothing is
            ' uploaded.
            Dim Msg As String = S & "Upload  " & _
                FileRoutX.FilenameFromPathname(OutputPathname) & _
                "  to web folder " & _
                " https://www.ellavan.example/csds2" & _
                " ?" & vbCrLf & vbCrLf & vbTab & _
                "File size = " & FormatNumber.FormatThreeCommas(FileLen(OutputPathname)) & _
                " bytes"

            Dim MsgBoxResult1 As MsgBoxResult = _
                MyMsgBox2(Msg, MB_YN, "Confirm Upload", MyMsgBox2X.MMB2.NONE, 16384, 0, 0, "", "", "")
            ' Any answer except Yes stops here without uploading.
            If MsgBoxResult1 <> MsgBoxResult.Yes Then
                Exit Sub 'go home, nothing more to do
            End If

            If FtpFlag = False Then

                Call UploadRoutHttp.HttpUploadAndWait( _
                    frmMain, _
                    "Csds2 - Upload File", _
                    HTTP_CEDERNET & "csdsupload/csds2upload.php", _
                    OutputPathname, _
                    "", _
                    SuccessFlag, 4)


            Else ' if FtpFlag


                ' The FTP branch asks for credentials first; any result other than OK stops
                ' without uploading.
                Dim MsgBoxResult2 As MsgBoxResult
                Dim Username As String = String.Empty
                Dim Password As String = "FTP_PASSWORD_PLACEHOLDER"
                Call PasswordX.UsernameAndPasswordPrompt(frmMain, "ellavan.example FTP", _
                    Username, Password, MsgBoxResult2)
                If MsgBoxResult2 <> MsgBoxResult.Ok Then
                    Exit Sub
                End If

                ' Only the file name is kept, so the local folder never reaches the server path.
                Dim Url As String = "ftp://" & _
                    "ftp.ellavan.example" & _
                    "/public_html/csds2" & _
                    "/" & FileRoutX.FilenameFromPathname(OutputPathname)
                Call UploadRoutFtp.FtpUploadAndWait( _
                    Form.ActiveForm, _
                    "Csds2 - FTP Upload File", _
                    Url, _
                    Username, _
                    Password, _
                    OutputPathname, _
                    SuccessFlag, 4)

            End If 'If FtpFlag = 0 Then ... Else

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

End Module

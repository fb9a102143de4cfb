''' <summary>
''' Edits one getin/getout record: its perm (typed as perm text, shown as dancers), text and
''' level. The caller passes the record with PutSqdbRec and, when ModifiedFlag is True, takes the
''' edited record back with GetSqdbRec. OptionMask 1 means a new record.
''' </summary>
Partial Class frmSqdbEditRec

    ''' <summary>
    ''' DatabaseName and RecIndex4 are used only to build the window title, and the record number is
    ''' added only when RecIndex4 is positive.
    ''' </summary>
    Public DatabaseName As String = ""
    Public RecIndex4 As Integer = -1
    Public OptionMask As Short = 0
    Public ModifiedFlag As Boolean = False
    ''' <summary>
    ''' The record being edited. PutSqdbRec fills it and GetSqdbRec hands it back, each through
    ''' CopyOfSquaredbRecord, and cmdOK_Click writes the edits into it.
    ''' </summary>
    Private MeRec As DatabaseCsdsX.SquaredbRecord
    ''' <summary>
    ''' The last perm that parsed. txtTextString may hold different typed text until MeReadPerm
    ''' accepts it.
    ''' </summary>
    Private MePerm4 As Integer
    Private DisplayRec As CSDS1.DisplayRecord

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub PutSqdbRec(ByRef Rec As DatabaseCsdsX.SquaredbRecord)
        MeRec = DatabaseCsdsX.CopyOfSquaredbRecord(Rec)
    End Sub

    Public Sub GetSqdbRec(ByRef Rec As DatabaseCsdsX.SquaredbRecord)
        Rec = DatabaseCsdsX.CopyOfSquaredbRecord(MeRec)
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        Try
            ' Example: OptionMask 1 for database GETOUT with RecIndex4 -1 gives "Add Record -
            ' GETOUT".
            Me.Text = If((OptionMask And 1) <> 0, "Add Record - ", "Edit Record - ") & DatabaseName & If(RecIndex4 > 0, " #" & CStr(RecIndex4), "")
            comboFormation.Items.Clear()
            For I = 1 To SqdbDisplayRecordX.SQDB_N_FORMATION
                ComboBoxRoutX.ComboBoxAddItem(comboFormation, SqdbDisplayRecordX.SqdbFormationName(I), I)
            Next I
            DisplayRec.LargeDancerSize = 32
            DisplayRec.HalfLargeDancerSize = 16
            MePerm4 = MeRec.Perm
            txtTextString.Text = SQDBROUTX.PermNumberToPermStr(MePerm4)
            Dim Lines() As String = SQDBROUTX.SqdbTextArrayFromSqdbRec(MeRec, 0)
            ' Element 0 of the text array is skipped, which matches cmdOK_Click, where an empty
            ' placeholder is put at index 0 before the real lines.
            txtText.Text = String.Join(vbCrLf, Lines, 1, Lines.Length - 1)
            txtLevel.Text = If(MeRec.LevelStr, "").Trim
            MeShowPerm()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeShowPerm()
        SqdbDisplayRecordX.SqdbUpdatePermDep(Me, DisplayRec, MePerm4, 1, 0)
    End Sub

    Private Function MeReadPerm() As Boolean
        Dim Perm4 As Integer
        Dim OkayFlag As Boolean
        ' On a parse failure MePerm4 and the typed text are both left unchanged, and False is
        ' returned.
        SQDBROUTX.PermStrToPermNumber(txtTextString.Text.Trim, Perm4, OkayFlag, 1)
        If OkayFlag Then
            MePerm4 = Perm4
            ' The text is rewritten in the form PermNumberToPermStr produces, so the comparison in
            ' the Leave and OK handlers finds no difference afterwards.
            txtTextString.Text = SQDBROUTX.PermNumberToPermStr(MePerm4)
            MeShowPerm()
        End If
        Return OkayFlag
    End Function

    Private Sub txtTextString_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTextString.Leave
        ' The text is re-parsed only when it differs from the shown form of the current perm.
        If SQDBROUTX.PermNumberToPermStr(MePerm4) <> txtTextString.Text.Trim Then MeReadPerm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim Lines As New List(Of String)
        Dim IER As Short
        Try
            ' Typed perm text that was never read must parse before saving. If it does not, the
            ' form stays open.
            If SQDBROUTX.PermNumberToPermStr(MePerm4) <> txtTextString.Text.Trim AndAlso Not MeReadPerm() Then Exit Sub
            ' Placeholder at index 0, so the real lines start at 1 and their count is Length - 1.
            ' Blank lines are dropped and trailing spaces are trimmed.
            Lines.Add("")
            For Each L As String In txtText.Lines
                If L.Trim.Length > 0 Then Lines.Add(L.TrimEnd)
            Next
            Dim TextArr() As String = Lines.ToArray
            SQDBROUTX.SqdbInsertText(MeRec, TextArr, TextArr.Length - 1, IER)
            ' A positive IER is the number of characters over the limit. A negative IER means no
            ' text was given.
            If IER > 0 Then
                MyMsgBox2X.MyMsgBoxExclamation("The text is " & CStr(IER) & " characters too long.")
                Exit Sub
            ElseIf IER < 0 Then
                MyMsgBox2X.MyMsgBoxExclamation("The record needs some text.")
                Exit Sub
            End If
            ' An empty level keeps the record's existing LevelStr. A non-empty level must resolve
            ' to an index above 0 and is stored in the form LevelIndToLevelStr gives.
            If txtLevel.Text.Trim.Length > 0 AndAlso LEVROUTX.LevelIndexFromLevelStr(txtLevel.Text.Trim) <= 0 Then
                MyMsgBox2X.MyMsgBoxExclamation("Unknown level: " & txtLevel.Text.Trim)
                Exit Sub
            End If
            MeRec.Perm = MePerm4
            If txtLevel.Text.Trim.Length > 0 Then MeRec.LevelStr = LEVROUTX.LevelIndToLevelStr(LEVROUTX.LevelIndexFromLevelStr(txtLevel.Text.Trim), 0)
            ' Set only after every check has passed, so the caller takes the record back only from
            ' this path.
            ModifiedFlag = True
            Me.Close()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class

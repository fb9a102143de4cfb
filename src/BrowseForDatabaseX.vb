Option Explicit On
Option Strict On
'-------------------------------------------------------------
Imports System.Windows.Forms
Module BrowseForDatabaseX
    '-----------------------------------------------------
    Sub BrowseForDatabase(ByRef DatabasePathname As String, ByVal FormCaption As String, ByVal RegHistoryListName As String, ByRef SelectedFlag As Boolean)
        ' Cleared first so an exception before the dialog returns leaves it False.
        SelectedFlag = False
        Try
            Using theDialog As New frmBrowseForDatabase
            theDialog.FormCaption = FormCaption
            theDialog.RegHistoryListName = RegHistoryListName
            theDialog.DatabasePathname = DatabasePathname
            theDialog.ShowDialog()
            SelectedFlag = theDialog.SelectedFlag
            ' The pathname is copied back whatever the outcome, so test SelectedFlag before using
            ' it.
            DatabasePathname = theDialog.DatabasePathname
            End Using
            DoEvents()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Module

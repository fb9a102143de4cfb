Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.OleDb
Imports System.Drawing.Image
Imports System.Runtime.CompilerServices
Module GetYearX
	'
	' Purpose:  Prompt user for new value.
	'
	'***************************************************************************************************************************

    Public Sub GetYear(ByRef SpecifiedYear As Integer, ByRef ModifiedFlag As Boolean)

        Try
            Dim f As New frmGetYear
            f.SpecifiedYear = SpecifiedYear
            f.ShowDialog()
            ModifiedFlag = f.ModifiedFlag
            ' The year is written back only when the dialog reports a change; otherwise the
            ' caller's value is kept.
            If ModifiedFlag Then SpecifiedYear = f.SpecifiedYear
            f = Nothing

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub


End Module

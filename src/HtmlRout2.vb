Option Strict On
Option Explicit On

Imports System.IO

Module HtmlRout2
	
    ''' <summary>
    ''' Writes an empty HTML page with a default body font. An existing file at BlankPathname is
    ''' left untouched.
    ''' </summary>
    Public Sub HtmlCreateBlankFile(ByVal BlankPathname As String, Optional ByVal CssPathname As String = "")
        Dim ErrorFlag As Boolean
        Dim fpout As TextWriter
		
		Try
            If NorleniaMisc.ExistFile(BlankPathname) Then Exit Sub

			fpout = TextWriterOpen(BlankPathname, ErrorFlag, 0)
			If ErrorFlag Then
				Exit Sub
			End If

            With fpout
                .WriteLine("<!DOCTYPE HTML>")
                .WriteLine("<HTML>")
                .WriteLine("<HEAD>")
                If Not String.IsNullOrEmpty(CssPathname) Then
                    .WriteLine("<LINK REL=""STYLESHEET"" TYPE=""text/css"" HREF=""file://" & CssPathname & """>")
                End If
                .WriteLine("</HEAD>")
                .WriteLine("<BODY STYLE=""font-family:Verdana, Arial, Helvetica, sans-serif; font-size:10pt;"">")
                .WriteLine("</BODY>")
                .WriteLine("</HTML>")

            End With
			TextWriterClose(fpout)
        Catch e As System.Exception
            ExceptionMessage(e, "")
        End Try
    End Sub

End Module

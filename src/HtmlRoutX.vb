Option Strict On
Option Explicit On

''' <summary>
''' Lookups share one entity table that is filled on first use. Failures go to ExceptionMessage and
''' are not rethrown, so callers get a fallback or partly processed value.
''' </summary>
Module HtmlRoutX
	
	''' <summary>
	''' Upper bound of the entity arrays. MePopulate loads 173 entries, so only two more fit before
	''' MeEntityPopulate refuses further ones.
	''' </summary>
	Const MAX_N_ITEM As Integer = 175
	
	Dim MePopulatedFlag As Boolean = False
	Dim NEntity As Integer = 0
	''' <summary>
	''' Both arrays are used from index 1 to NEntity; index 0 stays unused.
	''' </summary>
	Dim EntityStr(MAX_N_ITEM) As String
	Dim EntityCode(MAX_N_ITEM) As Short
	
	Public Function HtmlEntitiesRemove(ByVal PassedHtmlStr As String) As String
		Dim TailStr, HeadStr, FoundEntity As String
		Dim EntityCodeNum, ParseBeg, ParseEnd As Integer
		Dim StrLen2, ListItemLoc As Integer

		If String.IsNullOrEmpty(PassedHtmlStr) Then
			Return String.Empty
		End If
		
		If Not MePopulatedFlag Then
			MePopulate()
		End If
		' The function name is the working copy. If an exception is caught, the text decoded so
		' far is returned.
		HtmlEntitiesRemove = PassedHtmlStr
		
		Try
            ParseBeg = InStr(HtmlEntitiesRemove, "&")
			Do Until ParseBeg <= 0
                ' If there is no ';' after this '&', no later entity can be complete, so the loop
                ' ends below.
                ParseEnd = InStr(ParseBeg, HtmlEntitiesRemove, ";")
				If ParseEnd > 0 Then
					EntityCodeNum = -1
					StrLen2 = ParseEnd - ParseBeg + 1
                    FoundEntity = HtmlEntitiesRemove.Substring(ParseBeg - 1, StrLen2)
					' These five are matched first because they are not in the table.
					Select Case FoundEntity
						Case "&amp;"
							EntityCodeNum = 38
						Case "&lt;"
							EntityCodeNum = 60
						Case "&gt;"
							EntityCodeNum = 62
						Case "&#039;"
							EntityCodeNum = 39
						Case "&quot;"
							EntityCodeNum = 34
						Case Else
							For ListItemLoc = 1 To NEntity
								If (FoundEntity.Equals(EntityStr(ListItemLoc))) Then
									EntityCodeNum = EntityCode(ListItemLoc)
									Exit For
								End If
							Next 
							If EntityCodeNum = -1 Then
								If StrLen2 > 3 Then
                                    ' A numeric form keeps the text between the first two
                                    ' characters and the ';'. For example, "&#233;" has StrLen2 6,
                                    ' so Substring(2, 3) gives "233".
                                    FoundEntity = FoundEntity.Substring(2, StrLen2 - 3)
									If StrIsDecimalNumericX.StrIsDecimalNumeric(FoundEntity, 0) Then
                                        EntityCodeNum = NetMisc.ValInt32(FoundEntity)
									End If
								End If
							End If
					End Select
					' An unrecognised entity is left in the text unchanged.
					If EntityCodeNum <> -1 Then
                        If ParseBeg <= 1 Then
                            HeadStr = String.Empty
                        Else
                            HeadStr = HtmlEntitiesRemove.Substring(0, ParseBeg - 1)
                        End If
                        If ParseEnd >= HtmlEntitiesRemove.Length Then
                            TailStr = String.Empty
                        Else
                            TailStr = HtmlEntitiesRemove.Substring(ParseBeg + StrLen2 - 1)
                        End If
                        ' The entity is replaced in place by one character, or by a surrogate pair
                        ' for codes above 65535, so the text after it shifts left.
                        If EntityCodeNum > 65535 Then
                            If EntityCodeNum <= &H10FFFF Then
                                HtmlEntitiesRemove = HeadStr & Char.ConvertFromUtf32(EntityCodeNum) & TailStr
                            End If
                        Else
                            HtmlEntitiesRemove = HeadStr & ChrW(EntityCodeNum) & TailStr
                        End If
					End If
				Else
					Exit Do
				End If
                ' Searching resumes one past the inserted character, so an "&" produced by "&amp;"
                ' is not decoded again. "&amp;lt;" gives "&lt;", not "<".
                ParseBeg = InStr(ParseBeg + 1, HtmlEntitiesRemove, "&")
			Loop 
		Catch e As System.Exception
            ExceptionMessage(e, "")
        End Try
    End Function

    Public Function HtmlEntitiesAdd(ByVal PassedHtmlStr As String) As String
        Dim retHtmlEntitiesAdd As String = String.Empty
        If String.IsNullOrEmpty(PassedHtmlStr) Then
            HtmlEntitiesAdd = String.Empty
            Exit Function
        End If

        Try
            If Not MePopulatedFlag Then
                MePopulate()
            End If

            retHtmlEntitiesAdd = PassedHtmlStr
            ' The table holds only codes 128 and up, so this pass leaves ASCII characters as they
            ' are.
            For LineLoc As Integer = 1 To NEntity
                retHtmlEntitiesAdd = retHtmlEntitiesAdd.Replace(ChrW(EntityCode(LineLoc)), EntityStr(LineLoc))
            Next

            Dim NewEntityStr As New System.Text.StringBuilder
            ' Anything above 127 still left after the named pass becomes a decimal reference, e.g.
            ' code 256 becomes "&#256;". The named entities inserted above are ASCII and pass
            ' through unchanged.
            For StrLoc As Integer = 0 To retHtmlEntitiesAdd.Length - 1
                If (AscW(retHtmlEntitiesAdd.Chars(StrLoc)) > 127) Then
                    NewEntityStr.Append("&#" & AscW(retHtmlEntitiesAdd.Chars(StrLoc)).ToString & ";")
                Else
                    NewEntityStr.Append(retHtmlEntitiesAdd.Chars(StrLoc))
                End If
            Next
            retHtmlEntitiesAdd = NewEntityStr.ToString
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' After a caught exception this may hold only the result of the named-entity pass.
        Return retHtmlEntitiesAdd
    End Function

    'Bad Access Chars
	Public Function HtmlSubstituteBadChars(ByVal PassedHtmlStr As String) As String
		If String.IsNullOrEmpty(PassedHtmlStr) Then
			Return String.Empty
		End If
        Return PassedHtmlStr.Replace(Chr(197) & Chr(153), "r").Replace(Chr(195) & Chr(189), "&yacute;")
	End Function
	
	Public Function HtmlColorStrFromColor(ByVal PassedColor As System.Drawing.Color) As String
        Dim RedVal, GrnVal, BluVal As Integer
		
		ColorToRgb(PassedColor, RedVal, GrnVal, BluVal)
		' Each channel is written as a hex pair in "#RRGGBB" order. Alpha is not written.
		' Convert.ToByte throws for values outside 0 to 255.
		HtmlColorStrFromColor = "#" & Hex2(Convert.ToByte(RedVal)) & Hex2(Convert.ToByte(GrnVal)) & Hex2(Convert.ToByte(BluVal))
	End Function
	
	Public Function ColorFromHtmlColorStr(ByVal ColorStr As String) As System.Drawing.Color
        Dim BluVal, GrnVal, RedVal As Integer
		
		Try
			' Only the exact 7-character form is read, and the first character is not checked. Any
			' other length returns FromArgb(0), which has alpha 0.
			If ColorStr.Length = 7 Then
                ' For example, "#FF8000" gives 255, 128 and 0.
                RedVal = Convert.ToInt32(Val("&H" & ColorStr.Substring(1, 2)))
                GrnVal = Convert.ToInt32(Val("&H" & ColorStr.Substring(3, 2)))
                BluVal = Convert.ToInt32(Val("&H" & ColorStr.Substring(5, 2)))
                ColorFromHtmlColorStr = System.Drawing.Color.FromArgb(RedVal, GrnVal, BluVal)
                Exit Function
			End If
		Catch e As System.Exception
            ExceptionMessage(e, "")
        End Try
        ' Also reached when ColorStr is Nothing: the exception is reported and this value
        ' returned.
        Return System.Drawing.Color.FromArgb(0)
    End Function
	
	Public Function ColorValFromHtmlColorStr(ByVal ColorStr As String) As Integer
        Dim RedVal, GrnVal, BluVal As Integer
		
		Try
			If ColorStr.Length = 7 Then
                RedVal = Convert.ToInt32(Val("&H" & ColorStr.Substring(1, 2)))
                GrnVal = Convert.ToInt32(Val("&H" & ColorStr.Substring(3, 2)))
                BluVal = Convert.ToInt32(Val("&H" & ColorStr.Substring(5, 2)))
                ' RGB puts red in the low byte, so "#FF8000" gives &H0080FF = 33023. That is a
                ' different layout from Color.ToArgb.
                ColorValFromHtmlColorStr = RGB(RedVal, GrnVal, BluVal)
                Exit Function
			End If
		Catch e As System.Exception
            ExceptionMessage(e, "")
        End Try
		ColorValFromHtmlColorStr = 0
	End Function
	
	''' <summary>
	''' Removes each "&lt;TagName" ... "/TagName&gt;" block together with its contents. Matching
	''' ignores case. If a Nothing string is passed, it stays Nothing after the caught exception.
	''' </summary>
	Public Sub HtmlRemoveTag(ByRef ContentsStr As String, ByVal TagName As String)
        Dim HeadStr, TailStr, TagStr, EndTagStr As String
        Dim StrLoc, OpenLoc, CloseLoc As Integer
		Dim KeepGoing As Boolean
		
		Try
			KeepGoing = (ContentsStr.Length > 0)
            StrLoc = 1
			TagStr = "<" & TagName
			EndTagStr = "/" & TagName & ">"
			Do While KeepGoing
				KeepGoing = False
                OpenLoc = InStr(StrLoc, ContentsStr, TagStr, CompareMethod.Text)
				If OpenLoc > 0 Then
                    CloseLoc = InStr(OpenLoc, ContentsStr, EndTagStr, CompareMethod.Text)
					If CloseLoc > 0 Then
                        ' CloseLoc moves from the 1-based position of "/" to that of ">". That
                        ' number is also the 0-based index just after ">". Example: "a<b>x</b>c"
                        ' with "b" gives OpenLoc 2 and CloseLoc 7 + 1 + 1 = 9, so the result is
                        ' "a" & "c".
                        CloseLoc = CloseLoc + 1 + TagName.Length
                        If OpenLoc <= 1 Then
                            HeadStr = String.Empty
                        Else
                            HeadStr = ContentsStr.Substring(0, OpenLoc - 1)
                        End If
                        If CloseLoc >= ContentsStr.Length Then
                            TailStr = String.Empty
                        Else
                            TailStr = ContentsStr.Substring(CloseLoc)
                        End If
                        ContentsStr = HeadStr & TailStr
					End If
                    ' After a removal the search resumes at the same position. When no closing tag
                    ' follows, the opening tag stays and the search moves past it.
                    StrLoc = OpenLoc + If(CloseLoc > 0, 0, 1)
                    KeepGoing = (StrLoc < ContentsStr.Length)
				End If
			Loop 
		Catch e As System.Exception
			ExceptionMessage(e, "")
		End Try
    End Sub

    ''' <summary>
    ''' First removes every opening tag up to its first "&gt;", then every closing tag, keeping the
    ''' text between them.
    ''' </summary>
    Public Sub HtmlRemoveTagKeepInsides(ByRef ContentsStr As String, ByVal TagName As String)
        Dim HeadStr, TailStr, TagStr, EndTagStr As String
        Dim StrLoc, OpenLoc, CloseLoc As Integer
        Dim KeepGoing As Boolean

        Try
            KeepGoing = (ContentsStr.Length > 0)
            StrLoc = 1
            TagStr = "<" & TagName
            Do While KeepGoing
                KeepGoing = False
                OpenLoc = InStr(StrLoc, ContentsStr, TagStr, CompareMethod.Text)
                If OpenLoc > 0 Then
                    CloseLoc = InStr(OpenLoc, ContentsStr, ">", CompareMethod.Text)
                    If CloseLoc > 0 Then
                        If OpenLoc <= 1 Then
                            HeadStr = String.Empty
                        Else
                            HeadStr = ContentsStr.Substring(0, OpenLoc - 1)
                        End If
                        If CloseLoc >= ContentsStr.Length Then
                            TailStr = String.Empty
                        Else
                            TailStr = ContentsStr.Substring(CloseLoc)
                        End If
                        ContentsStr = HeadStr & TailStr
                    End If
                    ' The search resumes where the removed tag began, so a tag that now starts at
                    ' that position is found next. An opening tag with no ">" stays and is passed.
                    StrLoc = OpenLoc + If(CloseLoc > 0, 0, 1)
                    KeepGoing = (StrLoc < ContentsStr.Length)
                End If
            Loop

            KeepGoing = (ContentsStr.Length > 0)
            StrLoc = 1
            EndTagStr = "/" & TagName & ">"
            Do While KeepGoing
                KeepGoing = False
                OpenLoc = InStr(StrLoc, ContentsStr, EndTagStr, CompareMethod.Text)
                If OpenLoc > 0 Then
                    ' CloseLoc walks left from the "/" to the "<". OpenLoc now holds the 1-based
                    ' position of ">", which is the 0-based start of the tail.
                    CloseLoc = OpenLoc
                    OpenLoc = OpenLoc + EndTagStr.Length - 1
                    Do Until (CloseLoc <= 1) Or (ContentsStr.Chars(CloseLoc - 1) = "<")
                        CloseLoc -= 1
                    Loop
                    ' Example: "ax</b>c" has "/" at 4, so OpenLoc is 6 and CloseLoc stops at 3,
                    ' giving "ax" & "c". If no "<" is found, KeepGoing stays False and later
                    ' closing tags remain.
                    If ContentsStr.Chars(CloseLoc - 1) = "<"c Then
                        If CloseLoc <= 1 Then
                            HeadStr = String.Empty
                        Else
                            HeadStr = ContentsStr.Substring(0, CloseLoc - 1)
                        End If
                        If OpenLoc >= ContentsStr.Length Then
                            TailStr = String.Empty
                        Else
                            TailStr = ContentsStr.Substring(OpenLoc)
                        End If
                        ContentsStr = HeadStr & TailStr
                        StrLoc = CloseLoc
                        KeepGoing = (StrLoc < ContentsStr.Length)
                    End If
                End If
            Loop
        Catch e As System.Exception
            ExceptionMessage(e, "")
        End Try
    End Sub

    Public Function HtmlRemoveBoldAndItalicTags(ByVal ContentsStr As String) As String
        If String.IsNullOrEmpty(ContentsStr) Then
            Return String.Empty
        End If
        ' Replace is case-sensitive, so only these exact uppercase forms are removed; lowercase
        ' tags and tags with attributes stay.
        Return ContentsStr.Replace("<B>", "").Replace("</B>", "").Replace("<EM>", "").Replace("</EM>", "")
    End Function

	Private Sub MePopulate()
		MeEntityPopulate(8364, "&euro;")
		MeEntityPopulate(8218, "&sbquo;")
		MeEntityPopulate(402, "&fnof;")
		MeEntityPopulate(8222, "&bdquo;")
		MeEntityPopulate(8230, "&hellip;")
		MeEntityPopulate(8224, "&dagger;")
		MeEntityPopulate(8225, "&Dagger;")
		MeEntityPopulate(710, "&circ;")
		MeEntityPopulate(8240, "&permil;")
		MeEntityPopulate(352, "&Scaron;")
		MeEntityPopulate(8249, "&lsaquo;")
		MeEntityPopulate(338, "&OElig;")
		MeEntityPopulate(8216, "&lsquo;")
		MeEntityPopulate(8217, "&rsquo;")
		MeEntityPopulate(8220, "&ldquo;")
		MeEntityPopulate(8221, "&rdquo;")
		MeEntityPopulate(8226, "&bull;")
		MeEntityPopulate(8211, "&ndash;")
		MeEntityPopulate(8212, "&mdash;")
		MeEntityPopulate(732, "&tilde;")
		MeEntityPopulate(8482, "&trade;")
		MeEntityPopulate(353, "&scaron;")
		MeEntityPopulate(8250, "&rsaquo;")
		MeEntityPopulate(339, "&oelig;")
		MeEntityPopulate(376, "&Yuml;")
		MeEntityPopulate(160, "&nbsp;")
		MeEntityPopulate(161, "&iexcl;")
		MeEntityPopulate(162, "&cent;")
		MeEntityPopulate(163, "&pound;")
		MeEntityPopulate(164, "&curren;")
		MeEntityPopulate(165, "&yen;")
		MeEntityPopulate(166, "&brvbar;")
		MeEntityPopulate(167, "&sect;")
		MeEntityPopulate(168, "&uml;")
		MeEntityPopulate(169, "&copy;")
		MeEntityPopulate(170, "&ordf;")
		MeEntityPopulate(171, "&laquo;")
		MeEntityPopulate(172, "&not;")
		MeEntityPopulate(173, "&shy;")
		MeEntityPopulate(174, "&reg;")
		MeEntityPopulate(175, "&macr;")
		MeEntityPopulate(176, "&deg;")
		MeEntityPopulate(177, "&plusmn;")
		MeEntityPopulate(178, "&sup2;")
		MeEntityPopulate(179, "&sup3;")
		MeEntityPopulate(180, "&acute;")
		MeEntityPopulate(181, "&micro;")
		MeEntityPopulate(182, "&para;")
		MeEntityPopulate(183, "&middot;")
		MeEntityPopulate(184, "&cedil;")
		MeEntityPopulate(185, "&sup1;")
		MeEntityPopulate(186, "&ordm;")
		MeEntityPopulate(187, "&raquo;")
		MeEntityPopulate(188, "&frac14;")
		MeEntityPopulate(189, "&frac12;")
		MeEntityPopulate(190, "&frac34;")
		MeEntityPopulate(191, "&iquest;")
		MeEntityPopulate(192, "&Agrave;")
		MeEntityPopulate(193, "&Aacute;")
		MeEntityPopulate(194, "&Acirc;")
		MeEntityPopulate(195, "&Atilde;")
		MeEntityPopulate(196, "&Auml;")
		MeEntityPopulate(197, "&Aring;")
		MeEntityPopulate(198, "&AElig;")
		MeEntityPopulate(199, "&Ccedil;")
		MeEntityPopulate(200, "&Egrave;")
		MeEntityPopulate(201, "&Eacute;")
		MeEntityPopulate(202, "&Ecirc;")
		MeEntityPopulate(203, "&Euml;")
		MeEntityPopulate(204, "&Igrave;")
		MeEntityPopulate(205, "&Iacute;")
		MeEntityPopulate(206, "&Icirc;")
		MeEntityPopulate(207, "&Iuml;")
		MeEntityPopulate(208, "&ETH;")
		MeEntityPopulate(209, "&Ntilde;")
		MeEntityPopulate(210, "&Ograve;")
		MeEntityPopulate(211, "&Oacute;")
		MeEntityPopulate(212, "&Ocirc;")
		MeEntityPopulate(213, "&Otilde;")
		MeEntityPopulate(214, "&Ouml;")
		MeEntityPopulate(215, "&times;")
		MeEntityPopulate(216, "&Oslash;")
		MeEntityPopulate(217, "&Ugrave;")
		MeEntityPopulate(218, "&Uacute;")
		MeEntityPopulate(219, "&Ucirc;")
		MeEntityPopulate(220, "&Uuml;")
		MeEntityPopulate(221, "&Yacute;")
		MeEntityPopulate(222, "&THORN;")
		MeEntityPopulate(223, "&szlig;")
		MeEntityPopulate(224, "&agrave;")
		MeEntityPopulate(225, "&aacute;")
		MeEntityPopulate(226, "&acirc;")
		MeEntityPopulate(227, "&atilde;")
		MeEntityPopulate(228, "&auml;")
		MeEntityPopulate(229, "&aring;")
		MeEntityPopulate(230, "&aelig;")
		MeEntityPopulate(231, "&ccedil;")
		MeEntityPopulate(232, "&egrave;")
		MeEntityPopulate(233, "&eacute;")
		MeEntityPopulate(234, "&ecirc;")
		MeEntityPopulate(235, "&euml;")
		MeEntityPopulate(236, "&igrave;")
		MeEntityPopulate(237, "&iacute;")
		MeEntityPopulate(238, "&icirc;")
		MeEntityPopulate(239, "&iuml;")
		MeEntityPopulate(240, "&eth;")
		MeEntityPopulate(241, "&ntilde;")
		MeEntityPopulate(242, "&ograve;")
		MeEntityPopulate(243, "&oacute;")
		MeEntityPopulate(244, "&ocirc;")
		MeEntityPopulate(245, "&otilde;")
		MeEntityPopulate(246, "&ouml;")
		MeEntityPopulate(247, "&divide;")
		MeEntityPopulate(248, "&oslash;")
		MeEntityPopulate(249, "&ugrave;")
		MeEntityPopulate(250, "&uacute;")
		MeEntityPopulate(251, "&ucirc;")
		MeEntityPopulate(252, "&uuml;")
		MeEntityPopulate(253, "&yacute;")
		MeEntityPopulate(254, "&thorn;")
		MeEntityPopulate(255, "&yuml;")
		MeEntityPopulate(913, "&Alpha;")
		MeEntityPopulate(914, "&Beta;")
		MeEntityPopulate(915, "&Gamma;")
		MeEntityPopulate(916, "&Delta;")
		MeEntityPopulate(917, "&Epsilon;")
		MeEntityPopulate(918, "&Zeta;")
		MeEntityPopulate(919, "&Eta;")
		MeEntityPopulate(920, "&Theta;")
		MeEntityPopulate(921, "&Iota;")
		MeEntityPopulate(922, "&Kappa;")
		MeEntityPopulate(923, "&Lambda;")
		MeEntityPopulate(924, "&Mu;")
		MeEntityPopulate(925, "&Nu;")
		MeEntityPopulate(926, "&Xi;")
		MeEntityPopulate(927, "&Omicron;")
		MeEntityPopulate(928, "&Pi;")
		MeEntityPopulate(929, "&Rho;")
		MeEntityPopulate(931, "&Sigma;")
		MeEntityPopulate(932, "&Tau;")
		MeEntityPopulate(933, "&Upsilon;")
		MeEntityPopulate(934, "&Phi;")
		MeEntityPopulate(935, "&Chi;")
		MeEntityPopulate(936, "&Psi;")
		MeEntityPopulate(937, "&Omega;")
		MeEntityPopulate(945, "&alpha;")
		MeEntityPopulate(946, "&beta;")
		MeEntityPopulate(947, "&gamma;")
		MeEntityPopulate(948, "&delta;")
		MeEntityPopulate(949, "&epsilon;")
		MeEntityPopulate(950, "&zeta;")
		MeEntityPopulate(951, "&eta;")
		MeEntityPopulate(952, "&theta;")
		MeEntityPopulate(953, "&iota;")
		MeEntityPopulate(954, "&kappa;")
		MeEntityPopulate(955, "&lambda;")
		MeEntityPopulate(956, "&mu;")
		MeEntityPopulate(957, "&nu;")
		MeEntityPopulate(958, "&xi;")
		MeEntityPopulate(959, "&omicron;")
		MeEntityPopulate(960, "&pi;")
		MeEntityPopulate(961, "&rho;")
		MeEntityPopulate(962, "&sigmaf;")
		MeEntityPopulate(963, "&sigma;")
		MeEntityPopulate(964, "&tau;")
		MeEntityPopulate(965, "&upsilon;")
		MeEntityPopulate(966, "&phi;")
		MeEntityPopulate(967, "&chi;")
		MeEntityPopulate(968, "&psi;")
		MeEntityPopulate(969, "&omega;")
		MeEntityPopulate(977, "&thetasym;")
		MeEntityPopulate(978, "&upsih;")
		MeEntityPopulate(982, "&piv;")
		MePopulatedFlag = True
	End Sub
	
	Private Sub MeEntityPopulate(ByVal PassedCode As Short, ByVal PassedStr As String)
        Dim ErrStr As String
		
		Try
			If NEntity >= MAX_N_ITEM Then
				ErrStr = "MeEntityPopulate error, NEntity=" & CStr(NEntity) & vbCrLf & "Code = " & CStr(PassedCode) & vbCrLf & "Entity = " & PassedStr
				MsgBox(ErrStr)
				Exit Sub
			End If
			NEntity = NEntity + 1
			EntityCode(NEntity) = PassedCode
			EntityStr(NEntity) = PassedStr
		Catch e As System.Exception
			ExceptionMessage(e, "")
		End Try
	End Sub
	
	''' <summary>
	''' Returns the value of the first FieldName="..." found, matching the name without regard to
	''' case. Returns an empty string when there is no match or no closing quote.
	''' </summary>
	Public Function HtmlFieldNameToValueStr(ByVal StrToSearch As String, ByVal FieldName As String) As String
        Dim StrLoc, FoundLoc, EndLoc As Integer
		
		Try
			StrLoc = InStr(1, StrToSearch, FieldName & "=""", CompareMethod.Text)
			If StrLoc > 0 Then
				' The 2 skips the '=' and the opening quote. For example, in <a href="x.htm"> with
				' "href", StrLoc is 4 and FoundLoc is 10, the first character of the value.
				FoundLoc = StrLoc + FieldName.Length + 2
                EndLoc = InStr(FoundLoc, StrToSearch, """", CompareMethod.Text)
                If EndLoc > 0 Then
                    ' The length is EndLoc - FoundLoc, 15 - 10 = 5 in that example, giving
                    ' "x.htm".
                    HtmlFieldNameToValueStr = StrToSearch.Substring(FoundLoc - 1, EndLoc - 1 - FoundLoc + 1)
                    Exit Function
                End If
            End If
		Catch e As System.Exception
			ExceptionMessage(e, "")
        End Try
        Return String.Empty

    End Function

    Public Function HtmlUrlEncode(ByVal PassedHtmlStr As String) As String
        Dim StrLoc As Integer
        Dim NewStr As New System.Text.StringBuilder

        Try
            If String.IsNullOrEmpty(PassedHtmlStr) Then
                HtmlUrlEncode = String.Empty
                Exit Function
            End If

            For StrLoc = 0 To PassedHtmlStr.Length - 1
                Select Case PassedHtmlStr.Chars(StrLoc)
                    ' Only ASCII letters and digits are copied as they are. Every other character
                    ' becomes "%" and the hex of its Asc value; space (32) gives "%20".
                    Case "0"c To "9"c
                    Case "A"c To "Z"c
                    Case "a"c To "z"c
                    Case Else
                        NewStr.Append("%"c)
                        ' Asc uses the system ANSI code page, not UTF-8.
                        NewStr.Append(Hex2(Convert.ToInt16(Asc(PassedHtmlStr.Chars(StrLoc)))))
                        Continue For
                End Select
                NewStr.Append(PassedHtmlStr.Chars(StrLoc))
            Next
        Catch ex As Exception
            Dim TempStr = "PassedHtmlStr=" & PassedHtmlStr
            ExceptionMessage(ex, TempStr)
        End Try
        ' After a caught exception, only the part encoded so far is returned.
        Return NewStr.ToString
    End Function

End Module

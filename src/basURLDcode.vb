' Decodes percent-encoded URL text into Unicode strings and strips control characters from text.
' urlDecode walks its input one character at a time and matches each run of %XX escapes against
' the hex ranges of a one- to six-byte UTF-8 sequence. It passes each matched run whole to
' utf8ToUnicode, which rebuilds the code point through a string of binary digits. urlDecodeNew
' instead decodes one query value with the JScript decodeURIComponent function. The functions
' share no state.
Option Strict Off
Option Explicit On
Imports Microsoft.JScript
Imports System.Web
Module basURLDcode

	''' <summary>
	''' Takes one whole encoded sequence such as "%E4%B8%AD" and returns its character. Each hex
	''' digit becomes four binary digits, and the length-marker bits are dropped. The remaining bits
	''' are regrouped into hex and read as a number.
	''' </summary>
	Public Function utf8ToUnicode(ByVal strUtf8 As String) As String
		Dim a, w, u As String
		Dim i, intLen As Integer
		Dim strResult As String
		Dim strSource As String
		strResult = String.Empty
		w = String.Empty
		u = String.Empty
		intLen = Len(strUtf8)
		' Only the digits listed here add bits, and the percent signs fall through the Select.
		' Three escapes therefore give 24 bits.
		For i = 1 To intLen
			strSource = Mid(strUtf8, i, 1)
			Select Case strSource
				Case "0"
					strResult = strResult & "0000"
				Case "1"
					strResult = strResult & "0001"
				Case "2"
					strResult = strResult & "0010"
				Case "3"
					strResult = strResult & "0011"
				Case "4"
					strResult = strResult & "0100"
				Case "5"
					strResult = strResult & "0101"
				Case "6"
					strResult = strResult & "0110"
				Case "7"
					strResult = strResult & "0111"
				Case "8"
					strResult = strResult & "1000"
				Case "9"
					strResult = strResult & "1001"
				Case "A"
					strResult = strResult & "1010"
				Case "B"
					strResult = strResult & "1011"
				Case "C"
					strResult = strResult & "1100"
				Case "D"
					strResult = strResult & "1101"
				Case "E"
					strResult = strResult & "1110"
				Case "F"
					strResult = strResult & "1111"
			End Select
		Next

		' A single byte keeps all eight bits. In a sequence of n bytes the lead byte's top n + 1
		' bits mark the length, so it gives the 7 - n bits after them, and each byte after it six.
		Select Case Len(strResult)
			Case 8
				w = strResult
			Case Else
				' For "%E4%B8%AD" the 24 bits mean three bytes, so the lead byte yields "0100"
				' from position 5. The loop then takes "111000" and "101101" from positions 11 and
				' 19.
				w = Mid(strResult, Len(strResult) \ 8 + 2, 7 - Len(strResult) \ 8)
				For i = 9 To Len(strResult) - 7 Step 8
					w = w & Mid(strResult, i + 2, 6)
				Next
		End Select

		' The bits are read four at a time, so zeros in front fill the first group.
		w = StrDup((4 - Len(w) Mod 4) Mod 4, "0") & w
		' For "%C3%A9" w holds eleven bits, "00011101001". One zero is added, and the groups
		' "0000", "1110" and "1001" give "0E9".
		For i = 1 To Len(w) - 3 Step 4
			a = Mid(w, i, 4)
			Select Case a
				Case "0000"
					u = u & "0"
				Case "0001"
					u = u & "1"
				Case "0010"
					u = u & "2"
				Case "0011"
					u = u & "3"
				Case "0100"
					u = u & "4"
				Case "0101"
					u = u & "5"
				Case "0110"
					u = u & "6"
				Case "0111"
					u = u & "7"
				Case "1000"
					u = u & "8"
				Case "1001"
					u = u & "9"
				Case "1010"
					u = u & "A"
				Case "1011"
					u = u & "B"
				Case "1100"
					u = u & "C"
				Case "1101"
					u = u & "D"
				Case "1110"
					u = u & "E"
				Case "1111"
					u = u & "F"
			End Select
		Next
		' A code point past four hex digits lies beyond U+FFFF and becomes a surrogate pair.
		If Len(u) > 4 Then
			utf8ToUnicode = Char.ConvertFromUtf32(CInt(Val("&H" & u)))
		Else
			' For "%E4%B8%AD" u is "4E2D", four digits, so ChrW builds the single character with
			' that code.
			utf8ToUnicode = ChrW(CInt(Val("&H" & u)))
		End If
	End Function


	''' <summary>
	''' Each "%" is tested against the patterns for one- to six-byte sequences in turn. The first
	''' pattern that fits sends the whole run to utf8ToUnicode, and raising i inside the For loop
	''' skips the rest of that run.
	''' </summary>
	Public Function urlDecode(ByVal strUrl As String) As String
		Dim i As Integer
		Dim tmpStr As String
		tmpStr = String.Empty
		' A plain plus sign means a space. This runs before decoding, so %2B stays a plus sign.
		strUrl = Replace(strUrl, "+", Space(1))
		For i = 1 To Len(strUrl)
			If Mid(strUrl, i, 1) <> "%" Then
				tmpStr = tmpStr & Mid(strUrl, i, 1)
			Else
				If i + 2 <= Len(strUrl) Then
					If (Mid(strUrl, i + 1, 1) >= "0" And Mid(strUrl, i + 1, 1) <= "7") And (Mid(strUrl, i + 2, 1) >= "0" And Mid(strUrl, i + 2, 1) <= "F") Then
						tmpStr = tmpStr & utf8ToUnicode(Mid(strUrl, i, 3))
						i = i + 2
					ElseIf i + 5 <= Len(strUrl) Then
						' A lead byte from C0 to DF with one continuation byte from 80 to BF fits
						' here. "%C3%A9" passes and becomes the character with code E9.
						If (Mid(strUrl, i + 1, 1) >= "C" And Mid(strUrl, i + 1, 1) <= "D") And (Mid(strUrl, i + 2, 1) >= "0" And Mid(strUrl, i + 2, 1) <= "F") And Mid(strUrl, i + 3, 1) = "%" And (Mid(strUrl, i + 4, 1) >= "8" And Mid(strUrl, i + 4, 1) <= "B") And (Mid(strUrl, i + 5, 1) >= "0" And Mid(strUrl, i + 5, 1) <= "F") Then
							tmpStr = tmpStr & utf8ToUnicode(Mid(strUrl, i, 6))
							i = i + 5
						ElseIf i + 8 <= Len(strUrl) Then
							If Mid(strUrl, i + 1, 1) = "E" And (Mid(strUrl, i + 2, 1) >= "0" And Mid(strUrl, i + 2, 1) <= "F") And Mid(strUrl, i + 3, 1) = "%" And (Mid(strUrl, i + 4, 1) >= "8" And Mid(strUrl, i + 4, 1) <= "B") And (Mid(strUrl, i + 5, 1) >= "0" And Mid(strUrl, i + 5, 1) <= "F") And Mid(strUrl, i + 6, 1) = "%" And (Mid(strUrl, i + 7, 1) >= "8" And Mid(strUrl, i + 7, 1) <= "B") And (Mid(strUrl, i + 8, 1) >= "0" And Mid(strUrl, i + 8, 1) <= "F") Then
								tmpStr = tmpStr & utf8ToUnicode(Mid(strUrl, i, 9))
								i = i + 8
							ElseIf i + 11 <= Len(strUrl) Then
								If Mid(strUrl, i + 1, 1) = "F" And (Mid(strUrl, i + 2, 1) >= "0" And Mid(strUrl, i + 2, 1) <= "7") And Mid(strUrl, i + 3, 1) = "%" And (Mid(strUrl, i + 4, 1) >= "8" And Mid(strUrl, i + 4, 1) <= "B") And (Mid(strUrl, i + 5, 1) >= "0" And Mid(strUrl, i + 5, 1) <= "F") And Mid(strUrl, i + 6, 1) = "%" And (Mid(strUrl, i + 7, 1) >= "8" And Mid(strUrl, i + 7, 1) <= "B") And (Mid(strUrl, i + 8, 1) >= "0" And Mid(strUrl, i + 8, 1) <= "F") And Mid(strUrl, i + 9, 1) = "%" And (Mid(strUrl, i + 10, 1) >= "8" And Mid(strUrl, i + 10, 1) <= "B") And (Mid(strUrl, i + 11, 1) >= "0" And Mid(strUrl, i + 11, 1) <= "F") Then
									tmpStr = tmpStr & utf8ToUnicode(Mid(strUrl, i, 12))
									i = i + 11
								ElseIf i + 14 <= Len(strUrl) Then
									If Mid(strUrl, i + 1, 1) = "F" And (Mid(strUrl, i + 2, 1) >= "8" And Mid(strUrl, i + 2, 1) <= "B") And Mid(strUrl, i + 3, 1) = "%" And (Mid(strUrl, i + 4, 1) >= "8" And Mid(strUrl, i + 4, 1) <= "B") And (Mid(strUrl, i + 5, 1) >= "0" And Mid(strUrl, i + 5, 1) <= "F") And Mid(strUrl, i + 6, 1) = "%" And (Mid(strUrl, i + 7, 1) >= "8" And Mid(strUrl, i + 7, 1) <= "B") And (Mid(strUrl, i + 8, 1) >= "0" And Mid(strUrl, i + 8, 1) <= "F") And Mid(strUrl, i + 9, 1) = "%" And (Mid(strUrl, i + 10, 1) >= "8" And Mid(strUrl, i + 10, 1) <= "B") And (Mid(strUrl, i + 11, 1) >= "0" And Mid(strUrl, i + 11, 1) <= "F") And Mid(strUrl, i + 12, 1) = "%" And (Mid(strUrl, i + 13, 1) >= "8" And Mid(strUrl, i + 13, 1) <= "B") And (Mid(strUrl, i + 14, 1) >= "0" And Mid(strUrl, i + 14, 1) <= "F") Then
										tmpStr = tmpStr & utf8ToUnicode(Mid(strUrl, i, 15))
										i = i + 14
									ElseIf i + 17 <= Len(strUrl) Then
										If Mid(strUrl, i + 1, 1) = "F" And (Mid(strUrl, i + 2, 1) >= "C" And Mid(strUrl, i + 2, 1) <= "D") And Mid(strUrl, i + 3, 1) = "%" And (Mid(strUrl, i + 4, 1) >= "8" And Mid(strUrl, i + 4, 1) <= "B") And (Mid(strUrl, i + 5, 1) >= "0" And Mid(strUrl, i + 5, 1) <= "F") And Mid(strUrl, i + 6, 1) = "%" And (Mid(strUrl, i + 7, 1) >= "8" And Mid(strUrl, i + 7, 1) <= "B") And (Mid(strUrl, i + 8, 1) >= "0" And Mid(strUrl, i + 8, 1) <= "F") And Mid(strUrl, i + 9, 1) = "%" And (Mid(strUrl, i + 10, 1) >= "8" And Mid(strUrl, i + 10, 1) <= "B") And (Mid(strUrl, i + 11, 1) >= "0" And Mid(strUrl, i + 11, 1) <= "F") And Mid(strUrl, i + 12, 1) = "%" And (Mid(strUrl, i + 13, 1) >= "8" And Mid(strUrl, i + 13, 1) <= "B") And (Mid(strUrl, i + 14, 1) >= "0" And Mid(strUrl, i + 14, 1) <= "F") And Mid(strUrl, i + 15, 1) = "%" And (Mid(strUrl, i + 16, 1) >= "8" And Mid(strUrl, i + 16, 1) <= "B") And (Mid(strUrl, i + 17, 1) >= "0" And Mid(strUrl, i + 17, 1) <= "F") Then
											tmpStr = tmpStr & utf8ToUnicode(Mid(strUrl, i, 18))
											i = i + 17
										Else
											tmpStr = tmpStr & Mid(strUrl, i, 1)
										End If
									Else
										tmpStr = tmpStr & Mid(strUrl, i, 1)
									End If
								Else
									tmpStr = tmpStr & Mid(strUrl, i, 1)
								End If
							Else
								tmpStr = tmpStr & Mid(strUrl, i, 1)
							End If
						Else
							tmpStr = tmpStr & Mid(strUrl, i, 1)
						End If
					Else
						tmpStr = tmpStr & Mid(strUrl, i, 1)
					End If
				Else
					tmpStr = tmpStr & Mid(strUrl, i, 1)
				End If
			End If
		Next
		urlDecode = tmpStr
	End Function


	''' <summary>
	''' Trims spaces from both ends, then drops every character whose Asc code is 0 to 31, such as
	''' tabs and line breaks. Negative codes and codes from a space upward are kept. Trimming runs
	''' first, so for a tab followed by " x" the tab is removed but the space stays, giving " x".
	''' </summary>
	Public Function cleanText(ByVal strString As String) As String
		Dim i As Integer
		Dim tmpStr As String, tmpChr As String
		strString = Trim(strString)
		tmpStr = String.Empty
		For i = 1 To Len(strString)
			tmpChr = Mid(strString, i, 1)
			If Asc(tmpChr) < 0 Or Asc(tmpChr) >= Asc(" ") Then
				tmpStr = tmpStr & tmpChr
			End If
		Next
		cleanText = tmpStr
	End Function


	''' <summary>
	''' Builds the result from the scheme and host followed directly by the decoded value of the
	''' first parameter. The path and the text up to that parameter's "=" are left out.
	''' </summary>
	Public Function urlDecodeNew(ByVal strLongUrl As String) As String
		Dim intInsert, intEnd As Integer
		Dim intStart As Integer
		Dim intHostEnd As Integer
		Dim strPreUrl As String, strEncodeSrc As String, strDecodeSrc As String
		' Because the Catch is empty, this value is returned whenever any step throws, for example
		' when decodeURIComponent rejects a malformed escape.
		urlDecodeNew = "#N/A"
		Try
			intStart = InStr(strLongUrl, "://", CompareMethod.Text) + 2
			intHostEnd = InStr(Mid(strLongUrl, intStart + 1, Len(strLongUrl) - intStart), "/", CompareMethod.Text)
			strPreUrl = Left(strLongUrl, intStart + intHostEnd - 1)
			intInsert = InStr(strLongUrl, "=", CompareMethod.Text)
			' The value runs from the first "=" to the next "&" after it, or to the end.
			intEnd = InStr(intInsert + 1, strLongUrl, "&", CompareMethod.Text)
			If intEnd = 0 Then intEnd = Len(strLongUrl) + 1
			strEncodeSrc = Mid(strLongUrl, intInsert + 1, intEnd - intInsert - 1)
			strDecodeSrc = GlobalObject.decodeURIComponent(strEncodeSrc)
			urlDecodeNew = strPreUrl & strDecodeSrc
		Catch ex As Exception
		End Try
	End Function



End Module

''' <summary>
''' Checks a 16-character serial number against a user name and the version held in GlobalVars.
''' Characters 1–6 hold the major and minor version as three digits each. Characters 7–12 must match
''' EncodeName of the name, and 13–16 are a checksum over characters 1–12. Each rule number 1–6
''' pairs a digit-to-character mapping in EncodeRules with its inverse in DecodeRules, and a
''' character's position picks its rule.
''' </summary>
Module cLic
	' Purpose   : Registration Logic
	' ------------------------------------------------------------------
	Public Function GetProdMajor(ByVal strSN As String) As Integer
		' Gets product Major Version
		Dim zPart As Integer
		Dim nCharVal As Integer
		Dim TempVal1 As Integer
		' Positions 1–3 use rules 1–3 as hundreds, tens and units, so codes 66, 88 and 108 decode
		' to 1, 2 and 1, giving 121; any out-of-range character returns -1.
		For zPart = 1 To 3
			nCharVal = DecodeRules(zPart, CType(Mid(strSN, zPart, 1), Char))
			If nCharVal < 0 Then
				GetProdMajor = -1
				Exit Function
			End If
			If zPart = 1 Then TempVal1 = (nCharVal * 100)
			If zPart = 2 Then TempVal1 = TempVal1 + (nCharVal * 10)
			If zPart = 3 Then TempVal1 = TempVal1 + nCharVal
		Next
		GetProdMajor = TempVal1
	End Function

	Public Function GetProdMinor(ByVal strSN As String) As Integer
		' Gets product Minor Version
		Dim zPart As Integer
		Dim nCharVal As Integer
		Dim TempVal1 As Integer
		' Same scheme on positions 4–6 with rules 4–6, so the result is 0–999 or -1.
		For zPart = 4 To 6
			nCharVal = DecodeRules(zPart, CType(Mid(strSN, zPart, 1), Char))
			If nCharVal < 0 Then
				GetProdMinor = -1
				Exit Function
			End If
			If zPart = 4 Then TempVal1 = (nCharVal * 100)
			If zPart = 5 Then TempVal1 = TempVal1 + (nCharVal * 10)
			If zPart = 6 Then TempVal1 = TempVal1 + nCharVal
		Next
		GetProdMinor = TempVal1
	End Function

	''' <summary>
	''' Returns the digit for a character under a rule, or the negated rule number when the code
	''' falls outside that rule's ten-value range. Rule 6 accepts codes 98–116, but odd codes give
	''' 0. Rules outside 1–6 return 0.
	''' </summary>
	Public Function DecodeRules(ByVal Rules As Integer, ByVal myChar As Char) As Integer
		If Rules = 1 Then
			If Asc(myChar) - 65 < 0 Or Asc(myChar) - 65 > 9 Then
				DecodeRules = -1
			Else
				DecodeRules = Asc(myChar) - 65
			End If
		End If
		If Rules = 2 Then
			If Asc(myChar) < 81 Or Asc(myChar) > 90 Then
				DecodeRules = -2
			Else
				DecodeRules = 90 - Asc(myChar)
			End If
		End If
		If Rules = 3 Then
			If Asc(myChar) < 107 Or Asc(myChar) > 116 Then
				DecodeRules = -3
			Else
				DecodeRules = Asc(myChar) - 107
			End If
		End If
		If Rules = 4 Then
			If Asc(myChar) < 105 Or Asc(myChar) > 114 Then
				DecodeRules = -4
			Else
				DecodeRules = 114 - Asc(myChar)
			End If
		End If
		If Rules = 5 Then
			If Asc(myChar) < 75 Or Asc(myChar) > 84 Then
				DecodeRules = -5
			Else
				DecodeRules = 84 - Asc(myChar)
			End If
		End If
		If Rules = 6 Then
			If Asc(myChar) < 98 Or Asc(myChar) > 116 Then
				DecodeRules = -6
			Else
				If (Asc(myChar) Mod 2) <> 0 Then
					DecodeRules = 0
				Else
					DecodeRules = (Asc(myChar) / 2) - 49
				End If
			End If
		End If
	End Function

	''' <summary>
	''' Val turns the digit character into a number, which each rule shifts or mirrors into its
	''' range; for example, rule 6 with '3' gives code 104.
	''' </summary>
	Public Function EncodeRules(ByVal Rules As Integer, ByVal myChar As Char) As Char
		Dim iTempVal As Integer
		iTempVal = Val(myChar)
		If Rules = 1 Then
			EncodeRules = Chr(iTempVal + 65)
			Exit Function
		End If
		If Rules = 2 Then
			EncodeRules = Chr(90 - iTempVal)
			Exit Function
		End If
		If Rules = 3 Then
			EncodeRules = Chr(iTempVal + 107)
			Exit Function
		End If
		If Rules = 4 Then
			EncodeRules = Chr(114 - iTempVal)
			Exit Function
		End If
		If Rules = 5 Then
			EncodeRules = Chr(84 - iTempVal)
			Exit Function
		End If
		If Rules = 6 Then
			EncodeRules = Chr(98 + (iTempVal * 2))
			Exit Function
		End If
	End Function

	Public Function EncodeName(ByVal cName As String) As String
		Dim WorkName As String
		Dim TotalASC As Integer
		Dim zPart As Integer
		Dim ASCedName As String
		Dim eChar As String

		TotalASC = 0
		WorkName = ""
		ASCedName = ""
		eChar = ""

		For zPart = 1 To Len(cName)
			TotalASC = TotalASC + Asc(Mid(cName, zPart, 1))
		Next
		' The sum's decimal text is padded by appending 1, 2, 3… and then cut to six digits, so a
		' code sum of 131 becomes 131123.
		zPart = 1
		WorkName = CType(TotalASC, String)
		Do While Len(WorkName) < 6
			WorkName = WorkName & CType(zPart, String)
			zPart = zPart + 1
		Loop
		If Len(WorkName) > 6 Then
			WorkName = Left(WorkName, 6)
		End If

		' Position p uses rule 7−p, so the first digit takes rule 6 and the last takes rule 1.
		For zPart = 1 To Len(WorkName)
			eChar = EncodeRules(7 - zPart, CType(Mid(WorkName, zPart, 1), Char))
			ASCedName = ASCedName & eChar
		Next zPart
		EncodeName = ASCedName
	End Function

	Public Function VerifySN(ByVal strName As String, ByVal strSN As String) As Boolean
		Dim TotalASC As Integer
		Dim zPart As Integer
		Dim EncodedName As String
		Dim eChar As String

		TotalASC = 0
		EncodedName = ""
		eChar = ""

		' Each early exit leaves the Boolean result at its default, False.
		If strName = "" Then
			Exit Function
		End If
		If Len(strSN) <> 16 Then
			Exit Function
		End If
		For zPart = 1 To 12
			TotalASC = TotalASC + Asc(Mid(strSN, zPart, 1))
		Next zPart
		Do While Len(TotalASC) < 4
			TotalASC = TotalASC & zPart
			zPart = zPart + 1
		Loop
		If Len(TotalASC) > 4 Then
			TotalASC = Left(TotalASC, 4)
		End If

		' Each digit of the sum is encoded with the rule equal to its position and compared with
		' characters 13–16.
		For zPart = 1 To Len(TotalASC)
			EncodedName = EncodeRules(zPart, CType(Mid(CType(TotalASC, String), zPart, 1), Char))
			eChar = eChar & EncodedName
		Next
		If eChar <> Mid(strSN, 13, 4) Then
			Exit Function
		End If
		' The name check comes next, then the major and minor version checks; all must pass to
		' return True.
		If EncodeName(strName) <> Mid(strSN, 7, 6) Then
			Exit Function
		End If
		If GetProdMajor(strSN) <> giProdMajor Then
			Exit Function
		End If
		If GetProdMinor(strSN) <> giProdMinor Then
			Exit Function
		End If
		VerifySN = True
	End Function

End Module

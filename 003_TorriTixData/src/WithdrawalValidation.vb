' Decides from a species name in the local language whether a medicine withdrawal period type
' applies to it. For Norwegian or Danish country codes it also decides whether a species counts as
' livestock or needs a producer number. SpeciesValidiationForWithdrawal is the entry point. It
' branches on the configured enterprise country code: Swedish names are matched against
' GlossaryRes strings and Danish names are matched exactly. Any other country maps the period type
' to a numeric rule for SpeciesValidiation, which compares only the first three lowercase letters.
' A null or empty species yields False in every method, and no state is kept between calls.
Imports Torritix.Common
Imports Torritix.Common.Resources


Public Class WithdrawalValidation

	''' <summary>
	''' Rules 1 and 2 share one list and rule 3 accepts only "sto". Rules 4, 5 and 6 are the meat,
	''' milk and other rules chosen by SpeciesValidiationForWithdrawal. Any other rule number falls
	''' through to False.
	''' </summary>
	Public Shared Function SpeciesValidiation(pSpecies As String, pValidationRule As Integer) As Boolean
		If String.IsNullOrEmpty(pSpecies) Then
			Return False
		Else
			Dim lSpecies As String = pSpecies.ToLower()
			' Only a three-letter prefix is compared, so "Sauer" becomes "sau". A one- or
			' two-character name stays whole and can match no case.
			If pSpecies.Length > 2 Then lSpecies = pSpecies.Substring(0, 3).ToLower()

			If pValidationRule = 1 Or pValidationRule = 2 Then
				Select Case lSpecies
					Case "sau", "gei", "sto", "gri", "svi"
						Return True
				End Select
			ElseIf pValidationRule = 3 Then
				Select Case lSpecies
					Case "sto"
						Return True
				End Select
			ElseIf pValidationRule = 4 Then
				Select Case lSpecies
					Case "sau", "gei", "gri", "svi", "sto", "hes", "fjo", "fjø", "kan", "lam", "rei", "kvæ"
						Return True
				End Select
			ElseIf pValidationRule = 5 Then
				Select Case lSpecies
					Case "gei", "sto"
						Return True
					Case "fjo", "fjø"
						' For the milk rule, poultry names are rejected when the full lowercased
						' name contains "slakte" or "kalkun" anywhere, not just in the prefix. For
						' example, "Fjørfe slakte" gives False.
						If Not (pSpecies.ToLower().Contains("slakte") Or pSpecies.ToLower().Contains("kalkun")) Then
							Return True
						End If
				End Select
			ElseIf pValidationRule = 6 Then
				Select Case lSpecies
					Case "hes"
						Return True
				End Select
			End If

			' Reached when no branch returned True, including poultry names rejected by the milk
			' rule.
			Return False
		End If
	End Function

	''' <summary>
	''' Only the exact codes "no" and "dk" are recognised, and any other country code returns False.
	''' </summary>
	Public Shared Function IsLivestock(pSpecieInCountryLanguage As String, pCountryCode As String) As Boolean
		If String.IsNullOrEmpty(pSpecieInCountryLanguage) OrElse String.IsNullOrEmpty(pCountryCode) Then
			Return False
		Else
			Select Case pCountryCode
				Case "no"
					Dim lSpecie As String = If(pSpecieInCountryLanguage.Length > 3, pSpecieInCountryLanguage.Substring(0, 3).ToLower(), pSpecieInCountryLanguage.ToLower())
					' A name whose first three characters are blank, such as "   geit", is
					' rejected here.
					If String.IsNullOrWhiteSpace(lSpecie) Then Return False
					Select Case lSpecie
						Case "sau", "gei", "gri", "svi", "sto", "hes", "fjo", "fjø", "kan", "lam", "rei"
							Return True
					End Select
					Return False
				Case "dk"
					Dim lSpecie As String = If(pSpecieInCountryLanguage.Length > 3, pSpecieInCountryLanguage.Substring(0, 3).ToLower(), pSpecieInCountryLanguage.ToLower())
					If String.IsNullOrWhiteSpace(lSpecie) Then Return False
					Select Case lSpecie
						Case "svi", "kvæ", "ged", "får", "fje", "høn"
							Return True
					End Select
					Return False
			End Select

			Return False
		End If
	End Function

	''' <summary>
	''' Uses the same lists as IsLivestock, except that "hes" is missing for Norway. Horses
	''' therefore count as livestock but need no producer number, and the Danish list is identical.
	''' </summary>
	Public Shared Function RequiresProducerNo(pSpecieInCountryLanguage As String, pCountryCode As String) As Boolean
		If String.IsNullOrEmpty(pSpecieInCountryLanguage) OrElse String.IsNullOrEmpty(pCountryCode) Then
			Return False
		Else
			Select Case pCountryCode
				Case "no"
					Dim lSpecie As String = If(pSpecieInCountryLanguage.Length > 3, pSpecieInCountryLanguage.Substring(0, 3).ToLower(), pSpecieInCountryLanguage.ToLower())
					If String.IsNullOrWhiteSpace(lSpecie) Then Return False
					Select Case lSpecie
						Case "sau", "gei", "gri", "svi", "sto", "fjo", "fjø", "kan", "lam", "rei"
							Return True
					End Select
					Return False
				Case "dk"
					Dim lSpecie As String = If(pSpecieInCountryLanguage.Length > 3, pSpecieInCountryLanguage.Substring(0, 3).ToLower(), pSpecieInCountryLanguage.ToLower())
					If String.IsNullOrWhiteSpace(lSpecie) Then Return False
					Select Case lSpecie
						Case "svi", "kvæ", "ged", "får", "fje", "høn"
							Return True
					End Select
					Return False
			End Select

			Return False
		End If
	End Function

	''' <summary>
	''' Compares the whole lowercased name against lowercased GlossaryRes strings. Dog and cat pass
	''' only for Other, horse for Other or Meat, and pig or reindeer only for Meat.
	''' </summary>
	Public Shared Function SpeciesValidiationSE(pSpecies As String, pMedicineWithdrawalPeriodType As DevTypes.MedicineWithdrawalPeriodType) As Boolean
		If String.IsNullOrEmpty(pSpecies) Then
			Return False
		Else
			Dim lSpecies As String = pSpecies.ToLower()

			' Select Case True takes the first case whose expression is True, so a name equal to
			' several resources uses the earliest branch.
			Select Case True
				Case lSpecies.Equals(GlossaryRes.Dog.ToLower()), lSpecies.Equals(GlossaryRes.Cat.ToLower())
					If pMedicineWithdrawalPeriodType = DevTypes.MedicineWithdrawalPeriodType.Other Then Return True
				Case lSpecies.ToLower().Equals(GlossaryRes.Horse.ToLower())
					If pMedicineWithdrawalPeriodType = DevTypes.MedicineWithdrawalPeriodType.Other Or pMedicineWithdrawalPeriodType = DevTypes.MedicineWithdrawalPeriodType.Meat Then Return True
				Case lSpecies.Equals(GlossaryRes.Bird.ToLower()), lSpecies.Equals(GlossaryRes.Poultry.ToLower()), lSpecies.Equals(GlossaryRes.Duck.ToLower()), lSpecies.Equals(GlossaryRes.Hen.ToLower()), lSpecies.Equals(GlossaryRes.OtherPoultry.ToLower()), lSpecies.Equals(GlossaryRes.Ostrich.ToLower()), lSpecies.Equals(GlossaryRes.Goat.ToLower()), lSpecies.Equals(GlossaryRes.Donkey.ToLower()), lSpecies.Equals(GlossaryRes.Cattle.ToLower()), lSpecies.Equals(GlossaryRes.Sheep.ToLower())
					If pMedicineWithdrawalPeriodType = DevTypes.MedicineWithdrawalPeriodType.Milk Or pMedicineWithdrawalPeriodType = DevTypes.MedicineWithdrawalPeriodType.Meat Then Return True
				Case lSpecies.Equals(GlossaryRes.Pig.ToLower()), lSpecies.Equals(GlossaryRes.Reindeer.ToLower())
					If pMedicineWithdrawalPeriodType = DevTypes.MedicineWithdrawalPeriodType.Meat Then Return True
			End Select

			Return False
		End If
	End Function

	''' <summary>
	''' Danish names must match whole, so "hunde" is not "hund", unlike the prefix matching of the
	''' other rules.
	''' </summary>
	Private Shared Function SpeciesValidiationDN(pSpecies As String, pMedicineWithdrawalPeriodType As DevTypes.MedicineWithdrawalPeriodType) As Boolean
		If String.IsNullOrEmpty(pSpecies) Then
			Return False
		Else
			Dim lSpecies As String = pSpecies.ToLower()

			Select Case lSpecies
				Case "hund", "kat"
					If pMedicineWithdrawalPeriodType = DevTypes.MedicineWithdrawalPeriodType.Other Then Return True
				Case "hest"
					If pMedicineWithdrawalPeriodType = DevTypes.MedicineWithdrawalPeriodType.Other Or pMedicineWithdrawalPeriodType = DevTypes.MedicineWithdrawalPeriodType.Meat Then Return True
				Case "kvæg", "fugl", "ged", "får"
					If pMedicineWithdrawalPeriodType = DevTypes.MedicineWithdrawalPeriodType.Milk Or pMedicineWithdrawalPeriodType = DevTypes.MedicineWithdrawalPeriodType.Meat Then Return True
				Case "svin"
					If pMedicineWithdrawalPeriodType = DevTypes.MedicineWithdrawalPeriodType.Meat Then Return True
			End Select

			Return False
		End If
	End Function

	Public Shared Function SpeciesValidiationForWithdrawal(pSpecies As String, pType As DevTypes.MedicineWithdrawalPeriodType) As Boolean
		Dim lValidationRule As Integer

		' Sweden and Denmark return here and never reach the numeric rules.
		Select Case Torritix.AppConfig.Settings.Enterprise.CountryCode
			Case "se"
				Return SpeciesValidiationSE(pSpecies, pType)
			Case "dk"
				Return SpeciesValidiationDN(pSpecies, pType)
		End Select

		' An unlisted period type leaves lValidationRule at 0, which SpeciesValidiation matches to
		' no rule, so the result is False.
		Select Case pType
			Case DevTypes.MedicineWithdrawalPeriodType.Meat
				lValidationRule = 4
			Case DevTypes.MedicineWithdrawalPeriodType.Milk
				lValidationRule = 5
			Case DevTypes.MedicineWithdrawalPeriodType.Other
				lValidationRule = 6
		End Select

		' For example, "Storfe" with Milk becomes rule 5 and prefix "sto", which returns True.
		Return SpeciesValidiation(pSpecies, lValidationRule)
	End Function

End Class

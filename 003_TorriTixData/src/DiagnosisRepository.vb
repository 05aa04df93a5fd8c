' Reads and writes diagnosis records, their synonyms and their location rows through a single data
' context handed to the constructor, and also offers a fixed in-memory code list that needs no
' database. The three tree builders each filter location rows by register type enum ID, group them
' by register type name and flatten them into one list of DiagnosisLocation nodes. In that list
' each node points to its parent through Key and Parent, with "0" as the root. The upsert methods
' look up an existing row by its natural key, insert a new one if none is found, copy the incoming
' values onto it and submit at once, so each call is its own save.
Imports CommonBll

Public Class DiagnosisRepository

	''' <summary>
	''' Shared by every instance method; queries returned as IQueryable or built lazily below run
	''' against it, so it must stay open until their results are enumerated.
	''' </summary>
	Private ReadOnly Context As TorriTixDataContext

	Sub New(DbContext As TorriTixDataContext)
		Context = DbContext
	End Sub

	''' <summary>
	''' Builds a new dictionary on each call, keyed by the bare code (three letters or three digits)
	''' with a label made of that code, a dash and a description; letter-code labels carry a leading
	''' space while digit-code labels do not. Dictionary.Add throws on a repeated key, so a
	''' duplicated code here would make every call fail.
	''' </summary>
	Public Shared Function GetDiagnosisMTCodes() As Dictionary(Of String, String)

		Dim Codes As Dictionary(Of String, String) = New Dictionary(Of String, String)

		Codes.Add("AND", " AND - Andre sykdommer av vesentlig omfang/betydning.")
		Codes.Add("BEV", " BEV - Skjelett, ledd, bånd, sener og muskulatur")
		Codes.Add("BFD", " BFD - Behandling av friske dyr.")
		Codes.Add("BRY", " BRY - Brysthuleorganer og bloddannende organer")
		Codes.Add("FRD", " FRD - Fordøyelsesorganer med lever, bukspyttkjertel")
		Codes.Add("HUD", " HUD - Hud og hudorganer, inkl. klauv, klo, hov, nebb")
		Codes.Add("IOT", " IOT - Ikke organrelaterte tilstander")
		Codes.Add("JUR", " JUR - Jur og spener")
		Codes.Add("KOB", " KOB - Kjønnsorganer - obstetrikk")
		Codes.Add("KRU", " KRU - Kjønnsorganer – Reproduksjon – Urinveier")
		Codes.Add("NER", " NER - Nervesystem og sanseorganer inkl. øye og øre")
		Codes.Add("100", "100 - Chlamydiainfeksjoner hos småfe og fjørfe")
		Codes.Add("102", "102 - Leptospirose")
		Codes.Add("104", "104 - Paratuberkulose")
		Codes.Add("105", "105 - Ringorm hos storfe forårsaket av Trichophyton verrucosum")
		Codes.Add("106", "106 - Salmonellainfeksjoner")
		Codes.Add("108", "108 - Trikinose")
		Codes.Add("109", "109 - Tuberkulose forårsaket av Mycobacterium bovis eller M. tuberculosis")
		Codes.Add("110", "110 - Ekinokokkose/Hydatidose")
		Codes.Add("120", "120 - Virusencefalomyelitt - Eastern equine enchepalitis, Western equine encephalitis, Venezuelan equine encephalitis (EEE, WEE, VEE) ")
		Codes.Add("122", "122 - Kverke")
		Codes.Add("124", "124 - Infeksiøs anemi")
		Codes.Add("130", "130 - Bovin herpevirus-1-infeksjon IBR/IPV")
		Codes.Add("131", "131 - Bovin virusdiaré/Mucosal disease (BVD/MD)")
		Codes.Add("134", "134 - Smittsom leukose hos storfe (EBL)")
		Codes.Add("136", "136 - Bovin spongiform encefalopati (BSE)")
		Codes.Add("137", "137 - Infeksjon med Campylobacter fetus subsp. venerealis")
		Codes.Add("138", "138 - Bovin trichomoniasis")
		Codes.Add("139", "139 - Spongiform enceph. unntatt BSE og skrapesjuke")
		Codes.Add("140", "140 - Border disease")
		Codes.Add("141", "141 - Mædi/Visna")
		Codes.Add("142", "142 - Skrapesjuke")
		Codes.Add("143", "143 - Smittsom klauvsjuke - fotråte hos sau")
		Codes.Add("145", "145 - Lungeadenomatose")
		Codes.Add("146", "146 - Infeksiøs agalakti")
		Codes.Add("147", "147 - Smittsom pleuropneumoni hos geit - CCPP")
		Codes.Add("150", "150 - Influensa")
		Codes.Add("151", "151 - Nekrotiserende enteritt, gris - infeksjon med Clostridium perfringens type C")
		Codes.Add("154", "154 - Porcine respiratory and reproductive syndrom (PRRS)")
		Codes.Add("155", "155 - Infeksjon med porcine respiratory coronavirus (PRRV)")
		Codes.Add("157", "157 - Porcine epidemic diarrhoea (PED)")
		Codes.Add("160", "160 - Hønsekolera")
		Codes.Add("161", "161 - Infeksiøs bronkitt (IB) hos høns")
		Codes.Add("162", "162 - Tuberkulose forårsaket av Mycobacterium avium subsp. avium")
		Codes.Add("163", "163 - Infeksjoner forårsaket av Mycoplasma gallisepticum og M. meleagridis.")
		Codes.Add("164", "164 - Paramy1ovirusinfeksjon hos duer unntatt Newcastle disease (ND)")
		Codes.Add("165", "165 - Aviær rhinotrakeitt (ART)")
		Codes.Add("166", "166 - Virusenteritt hos and")
		Codes.Add("167", "167 - Virushepatitt hos and")
		Codes.Add("168", "168 - Egg dropp syndrom (EDS) hos fjørfe")
		Codes.Add("170", "170 - Apekopper - Monkey pox")
		Codes.Add("171", "171 - European brown hare syndrome ")
		Codes.Add("172", "172 - Leishmaniose ")
		Codes.Add("173", "173 - Myxomatose ")
		Codes.Add("174", "174 - Sarcoptesskabb hos rev i fangenskap ")
		Codes.Add("175", "175 - Valpesjuke - distemper ")
		Codes.Add("176", "176 - Viral hemorrhagisk sjukdom hos kanin ")
		Codes.Add("177", "177 - Virusenteritt hos mink ")
		Codes.Add("180", "180 - Liten kubebille (Aethina tumida) - Small Hive Beetle (Aethina tumida) ")
		Codes.Add("181", "181 - Lukket yngelråte - American foulbrood ")
		Codes.Add("182", "182 - Steinyngel - Stonebrood ")
		Codes.Add("183", "183 - Tropilaelaps-midd (Tropilaelaps ssp.) - Tropilaelaps mite (Tropilaelaps ssp.) ")
		Codes.Add("184", "184 - åpen yngelråte - European foulbrood ")
		Codes.Add("185", "185 - Nosemasjuke hos bier - Nosemosis")
		Codes.Add("186", "186 - Varroainfeksjon hos bier - Varroosis")
		Codes.Add("187", "187 - Trakémiddinfeksjon hos bier - Acarapiosis ")
		Codes.Add("201", "201 - Artritt-encefalitt hos geit (CAE)")
		Codes.Add("202", "202 - Cysticerose")
		Codes.Add("204", "204 - Aviær encefalomyelitt (AE)")
		Codes.Add("205", "205 - Postweaning Multisystemic Wasting Syndrome (PMWS)")
		Codes.Add("206", "206 - Godartet smittsom grise- lammelse - virusencefalomyelitter - unntatt Teschen disease")
		Codes.Add("207", "207 - Gumboro disease - Infectious bursal disease (IBD)")
		Codes.Add("209", "209 - Smittsom equin metritt (CEM)")
		Codes.Add("210", "210 - Clostridieinfeksjoner - unntatt 151 - Nekrotiserende enteritt hos gris.")
		Codes.Add("211", "211 - Listeriose")
		Codes.Add("212", "212 - Louping-ill")
		Codes.Add("213", "213 - Lymfoid leukose hos høns")
		Codes.Add("214", "214 - Munnskurv hos småfe, rein og moskus")
		Codes.Add("215", "215 - Ondartet katarrfeber")
		Codes.Add("217", "217 - Parvovirusinfeksjon unntatt virusenteritt hos mink.")
		Codes.Add("218", "218 - Pasteurellose")
		Codes.Add("219", "219 - Ringorm - unntatt 105")
		Codes.Add("221", "221 - Sjodogg")
		Codes.Add("224", "224 - Smittsom hønselammelse - Marek's disease")
		Codes.Add("225", "225 - Smittsom øyebetennelse hos småfe - unntatt 352 - øyebetennelse")
		Codes.Add("226", "226 - Svinedysenteri")
		Codes.Add("227", "227 - Tarmadenomatose hos gris")
		Codes.Add("228", "228 - Toksoplasmoe")
		Codes.Add("229", "229 - Aviær tuberkulose hos pattedyr")
		Codes.Add("230", "230 - Tularemi")
		Codes.Add("231", "231 - Virusenteritt hos hest - Equine viral artheritis (EVA)")
		Codes.Add("233", "233 - Smittsom nysesjuke - atrofisk rhinitt")
		Codes.Add("234", "234 - Byllesjuke hos småfe forårsaket av Actinobacillus ligniersii eller Corynebacterium pseudotuberculosis")
		Codes.Add("235", "235 - Chlamydieinfeksjoner unntatt de som er nevnt under B-sjukdommer")
		Codes.Add("236", "236 - Godartet besjelersjuke - Equine coital e1anthema.")
		Codes.Add("237", "237 - Lever- og hjernebetennelse hos rev og hund - Fo1 encephalitis - HCC")
		Codes.Add("238", "238 - Mykoplasmainfeksjoner hos fjørfe - unntatt Mycoplasma gallisepticum eller Mycoplasma meleagridis")
		Codes.Add("239", "239 - Piroplasmose/babesiose")
		Codes.Add("240", "240 - Q-feber")
		Codes.Add("241", "241 - Aviær infeksiøs anemi - blåvingesjuke")
		Codes.Add("242", "242 - Kopper og koppeliknende sjukdommer - unntatt saue-/geitekopper")
		Codes.Add("244", "244 - Parafilariose")
		Codes.Add("245", "245 - Smittsom diaré (f.eks. Coronavirus)")
		Codes.Add("246", "246 - Smittsomme luftveisinfeksjoner (f.eks. BRSV eller smittsom grisehoste)")
		Codes.Add("247", "247 - Rhinopneumonitt/virusabort hos hest")
		Codes.Add("248", "248 - Hesteinfluensa")

		Return Codes

	End Function

	''' <summary>
	''' Returns a deferred, unordered query matching rows whose skilled-diagnosis text or code
	''' contains the search text anywhere, since LINQ to SQL turns Contains into a LIKE pattern;
	''' nothing runs until the caller enumerates it.
	''' </summary>
	Public Function GetDiagnosisBySearchText(pSearchText As String) As IQueryable(Of tbl_Diagnosi)

		Dim searchText As String = pSearchText
		Return From d In Context.tbl_Diagnosis Where d.col_SkilledDiagnosis.Contains(searchText) Or d.col_Code.Contains(searchText) Select d

	End Function

	''' <summary>
	''' Builds a two-level tree for one diagnosis code from location rows whose enum ID is 7 to 10.
	''' Each distinct register type becomes a category node keyed "Cat" plus a zero-based counter
	''' and hung under "0", followed directly by its rows, whose Parent points back to that key. For
	''' example, types A and B give Cat0, then A's rows, then Cat1, then B's rows.
	''' </summary>
	Public Function GetDiagnosisData(pCode As String) As List(Of DiagnosisLocation)

		Dim TaxonomyList As List(Of DiagnosisLocation) = New List(Of DiagnosisLocation)
		' LocationList stays a query, so it is run again against the database for each register
		' type in the loop below.
		Dim LocationList = From d In Context.tbl_DiagnosisLocations Where d.col_RegisterTypeEnumID >= 7 And d.col_RegisterTypeEnumID <= 10 AndAlso d.col_DiagnosisCode = pCode
		Dim DiagnosisList = (From t In LocationList Select t.col_RegisterType).Distinct.ToList

		' Starts at 0 and advances once per register type; it feeds both the category Id and the
		' Cat key, which keeps the two in step.
		Dim i As Integer
		For Each item In DiagnosisList
			Dim CatAdded = From f In LocationList Where f.col_RegisterType = item
			Dim cl As DiagnosisLocation = New DiagnosisLocation With {.Name = item, .Id = i, .Code = "", .Key = CStr("Cat" + CStr(i)), .Parent = "0", .IsCategory = True}
			TaxonomyList.Add(cl)

			For Each myitem In CatAdded
				' Row keys join code, diagnosis code and register type with dashes, so the same
				' location code under two register types gives two distinct keys.
				Dim dl As DiagnosisLocation = New DiagnosisLocation With {.Name = myitem.col_Name, .Id = myitem.col_ID, .Code = myitem.col_Code, .Key = myitem.col_Code + "-" + myitem.col_DiagnosisCode + "-" + myitem.col_RegisterType, .Parent = CStr("Cat" + CStr(i)), .IsCategory = False, .Type = myitem.col_RegisterTypeEnumID}
				TaxonomyList.Add(dl)
			Next
			i = i + 1
		Next

		Return TaxonomyList

	End Function

	''' <summary>
	''' Builds the tree of enum-ID-1 location rows for just one registry, chosen from the prefix of
	''' the given code. Rows with two-character codes become root categories and every other row is
	''' hung under a parent code derived from its own code.
	''' </summary>
	Public Function GetDiagnosisTaxonomyCodes(pCode As String) As List(Of DiagnosisLocation)

		Dim DiagnosisList As List(Of DiagnosisLocation) = New List(Of DiagnosisLocation)
		Dim LocationList = From d In Context.tbl_DiagnosisLocations Where d.col_RegisterTypeEnumID = 1
		Dim TypeList = (From t In LocationList Select t.col_RegisterType).Distinct.ToList
		Dim DiagnosisLocationTypeToSearchOn As Common.DevTypes.DiagnosisLocationRegistryType = Common.DevTypes.DiagnosisLocationRegistryType.unspecified

		' "DA" is tested before "L" and "S"; any other prefix, or a null or empty code, leaves the
		' type unspecified.
		If Not String.IsNullOrEmpty(pCode) Then
			Select Case True
				Case pCode.StartsWith("DA")
					DiagnosisLocationTypeToSearchOn = Common.DevTypes.DiagnosisLocationRegistryType.Diagnosis
				Case pCode.StartsWith("L")
					DiagnosisLocationTypeToSearchOn = Common.DevTypes.DiagnosisLocationRegistryType.LPR
				Case pCode.StartsWith("S")
					DiagnosisLocationTypeToSearchOn = Common.DevTypes.DiagnosisLocationRegistryType.S100
			End Select
		End If

		' Without a recognised prefix the caller gets an empty list rather than every register
		' type.
		If DiagnosisLocationTypeToSearchOn = Common.DevTypes.DiagnosisLocationRegistryType.unspecified Then
			Return DiagnosisList
		End If

		For Each item In TypeList
			' Register type names are compared as text with the enum member name, so a stored name
			' must spell the member exactly, including case, to be included.
			If item.ToString <> DiagnosisLocationTypeToSearchOn.ToString Then
				Continue For
			End If

			Dim CatAdded = From f In LocationList Where f.col_RegisterType = item
			For Each myitem In CatAdded
				Dim dl As DiagnosisLocation = New DiagnosisLocation
				dl.Name = myitem.col_Name
				dl.Id = myitem.col_ID
				dl.Code = myitem.col_Code
				' Two-character codes are the roots: the node takes the register type as its name
				' and sits under "0".
				If myitem.col_Code.Length = 2 Then
					dl.Key = myitem.col_Code
					dl.Name = item
					dl.Parent = "0"
					dl.IsCategory = True
				Else
					dl.Key = myitem.col_Code
					' Two prefixes have fixed parents; every other code drops its last three
					' characters, so "AB.01.02" hangs under "AB.01". A three-character code gets
					' an empty parent, and a code of one or zero characters makes Remove throw
					' because the start index goes negative.
					If myitem.col_Code.StartsWith("TA.03.") Then
						dl.Parent = "TA"
					ElseIf myitem.col_Code.StartsWith("TO.01.01") Then
						dl.Parent = "TO.01"
					Else
						dl.Parent = myitem.col_Code.Remove(CInt(myitem.col_Code.Length - 3))
					End If

					dl.IsCategory = False
				End If

				DiagnosisList.Add(dl)
			Next
		Next

		Return DiagnosisList

	End Function

	''' <summary>
	''' Builds the tree of enum-ID-2 rows. Each distinct register type gets a synthetic number from
	''' a counter that starts at 10000000 and advances after every type, so the first type's
	''' category uses 10000001 and the next 10000002. Categories use that number as Id and Key;
	''' other rows use their own ID as Key and the number as Parent. Category keys stay apart from
	''' row keys only while row IDs stay below 10000001.
	''' </summary>
	Public Function GetDiagnosisTerminiCodes() As List(Of DiagnosisLocation)

		Dim DiagnosisTerminiList As List(Of DiagnosisLocation) = New List(Of DiagnosisLocation)
		Dim LocationList = From d In Context.tbl_DiagnosisLocations Where d.col_RegisterTypeEnumID = 2
		Dim TypeList = (From t In LocationList Select t.col_RegisterType).Distinct.ToList
		Dim BaseKey As Integer = 10000000

		For Each item In TypeList
			Dim CatAdded = From f In LocationList Where f.col_RegisterType = item
			For Each myitem In CatAdded
				Dim dl As DiagnosisLocation = New DiagnosisLocation
				dl.Code = myitem.col_Code
				' A two-character code marks the category row; its node is added wherever that row
				' falls in query order, and child rows point at the synthetic key whether or not
				' such a row exists for the type.
				If myitem.col_Code.Length = 2 Then
					dl.Id = CInt(BaseKey + 1)
					dl.Name = myitem.col_RegisterType
					dl.IsCategory = True
					dl.Parent = "0"
					dl.Key = CInt(BaseKey + 1).ToString
				Else
					dl.Id = myitem.col_ID
					dl.Name = myitem.col_Name
					dl.IsCategory = False
					dl.Parent = CInt(BaseKey + 1).ToString
					dl.Key = myitem.col_ID.ToString
				End If

				DiagnosisTerminiList.Add(dl)
			Next
			BaseKey = BaseKey + 1
		Next

		Return DiagnosisTerminiList

	End Function

	''' <summary>
	''' The delete runs straight against the database. A null category needs IS NULL because SQL =
	''' NULL matches no rows, and a non-null value is passed as the {0} parameter rather than placed
	''' in the command text. SubmitChanges afterwards flushes any other changes pending in the
	''' context.
	''' </summary>
	Public Sub DeleteByCategory(pCategory As String)

		If pCategory Is Nothing Then
			Context.ExecuteCommand("DELETE FROM tbl_Diagnosis WHERE col_Category IS NULL")
		Else
			Context.ExecuteCommand("DELETE FROM tbl_Diagnosis WHERE col_Category = {0}", pCategory)
		End If
		Context.SubmitChanges()

	End Sub

	''' <summary>
	''' Upserts one diagnosis keyed on category plus code, then upserts its synonyms.
	''' </summary>
	Public Sub AddOrUpdateDiagnosis(pDiagnosi As tbl_Diagnosi)

		' The extra null branch lets a diagnosis with no category match a stored row with no
		' category, which a plain SQL equality against NULL would not.
		Dim myDiagnosi = (From f In Context.tbl_Diagnosis Where (f.col_Category = pDiagnosi.col_Category OrElse (pDiagnosi.col_Category Is Nothing AndAlso f.col_Category Is Nothing)) AndAlso f.col_Code = pDiagnosi.col_Code).FirstOrDefault

		If myDiagnosi Is Nothing Then
			' The registration date is set only on insert, so updates keep the first date.
			myDiagnosi = New tbl_Diagnosi With {.col_RDate = Date.Now}
			Context.tbl_Diagnosis.InsertOnSubmit(myDiagnosi)
		End If

		myDiagnosi.col_Code = pDiagnosi.col_Code
		myDiagnosi.col_Category = pDiagnosi.col_Category
		myDiagnosi.col_Info = pDiagnosi.col_Info
		myDiagnosi.col_IsTerminal = pDiagnosi.col_IsTerminal
		myDiagnosi.col_PopDiagnosis = pDiagnosi.col_PopDiagnosis
		myDiagnosi.col_LastUpdated = pDiagnosi.col_LastUpdated
		myDiagnosi.col_SortCode = pDiagnosi.col_SortCode
		myDiagnosi.col_TogetherCode = pDiagnosi.col_TogetherCode
		myDiagnosi.col_SkilledDiagnosis = pDiagnosi.col_SkilledDiagnosis
		' The user comes from the current security context, not from the incoming entity.
		myDiagnosi.col_UserID = Security.User.UserId

		' Each synonym call submits on its own, so a newly inserted diagnosis is already saved by
		' the first synonym; the final SubmitChanges covers the case with no synonyms.
		If pDiagnosi.Synonyms.Any Then
			For Each Synonym In pDiagnosi.Synonyms
				AddOrUpdateSynonym(Synonym)
			Next
		End If

		Context.SubmitChanges()

	End Sub

	''' <summary>
	''' A synonym is identified by its code and text together, so on a match only col_LastUpdated
	''' can change, and a different text for the same code is added as a new row.
	''' </summary>
	Public Sub AddOrUpdateSynonym(pSynonym As tbl_DiagnosisSynonym)

		Dim mySynonym = (From f In Context.tbl_DiagnosisSynonyms Where f.col_Code = pSynonym.col_Code AndAlso f.col_Synonym = pSynonym.col_Synonym).FirstOrDefault

		If mySynonym Is Nothing Then
			mySynonym = New tbl_DiagnosisSynonym
			Context.tbl_DiagnosisSynonyms.InsertOnSubmit(mySynonym)
		End If

		mySynonym.col_Code = pSynonym.col_Code
		mySynonym.col_Synonym = pSynonym.col_Synonym
		mySynonym.col_LastUpdated = pSynonym.col_LastUpdated

		Context.SubmitChanges()

	End Sub

	''' <summary>
	''' Locations are matched on code alone, so a row with the same code but a different diagnosis
	''' code or register type overwrites the stored one instead of adding a second.
	''' </summary>
	Public Sub AddOrUpdateLocation(pLocation As tbl_DiagnosisLocation)

		Dim mylocation = (From f In Context.tbl_DiagnosisLocations Where f.col_Code = pLocation.col_Code).FirstOrDefault

		If mylocation Is Nothing Then
			mylocation = New tbl_DiagnosisLocation
			Context.tbl_DiagnosisLocations.InsertOnSubmit(mylocation)
		End If

		mylocation.col_Code = pLocation.col_Code
		mylocation.col_Name = pLocation.col_Name
		mylocation.col_RegisterType = pLocation.col_RegisterType
		mylocation.col_UpdateDate = pLocation.col_UpdateDate
		mylocation.col_DiagnosisCode = pLocation.col_DiagnosisCode
		mylocation.col_RegisterTypeEnumID = pLocation.col_RegisterTypeEnumID

		Context.SubmitChanges()

	End Sub

End Class

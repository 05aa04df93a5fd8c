Public Enum TranslationType

	''' <summary>
	''' Values run 1 to 21, then blocks start at 30, 50, 60, 70, 80, 200 and 301.
	''' </summary>
	Species = 1
	Breed = 2
	Sex = 3
	Color = 4
	Department = 5
	Location = 6
	Company = 7
	CaseStatus = 8
	JournalGroup = 9
	ContactType = 10
	JournalType = 11
	VisitType = 12
	ProductType = 13
	ProductStatus = 14
	AnimalInactiveDueTo = 15
	ContactLogType = 16
	Enums = 17
	AnimalState = 18
	CaseType = 19
	DeviceType = 20
	JournalLogGroup = 21

	AlternativeAddress = 30 'velkid velja listi nafn. mundi eiga ad vera commentline
	ContactPerson = 31
	State = 32
	MacroRegion = 33
	Animal = 34

	JournalPriority = 50
	Priority = 51

	'Attachment types
	JournalGroupAttachmentType = 60 'Tegund viðhengis á dagbókargruppu

	'Inventory states
	InventoryState = 70
	InventoryType = 71
	VatType = 72

	'Alert Message log
	AlertMessageLogType = 80

	''' <summary>
	''' AllTranslations and All are separate members, 200 and 201.
	''' </summary>
	AllTranslations = 200
	All = 201 'Samanstendur af öllum þýðingum nema All (ekki í notkun)

	'Somatic cell count bonus
	SomaticCellCountBonusFilter = 301


End Enum

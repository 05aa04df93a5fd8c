''' <summary>
''' Table identifiers usable only inside this assembly, numbered 0 to 15, with None = 0 as the unset
''' default.
''' </summary>
Friend Enum TranslationTable
	None = 0
	Breed = 1
	Color = 2
	Gender = 3
	Species = 4
	ContactTypes = 5
	CustomerTypes = 6
	AnimalInactveDueTo = 7
	Companies = 8
	ContactLogType = 9
	Enums = 10
	AnimalStatus = 11
	JournalStatus = 12
	JournalAttachmentTypes = 13
	UserTypes = 14
	UserTitle = 15
End Enum

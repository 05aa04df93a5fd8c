''' <summary>
''' Values are 1, 3 and 4; 0 and 2 match no member.
''' </summary>
Public Enum OperationEnum
	' Created a new record
	Created = 1

	' Updated an existing record
	Updated = 3

	'Delete an existing record
	Deleted = 4
End Enum

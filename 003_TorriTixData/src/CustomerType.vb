''' <summary>
''' Customer record (0, the default) versus address record (1).
''' </summary>
Public Enum CustomerType
	Customer = 0
	Address = 1
End Enum

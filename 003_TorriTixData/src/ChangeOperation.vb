''' <summary>
''' Pairs an item with the kind of change applied to it.
''' </summary>
Public Class ChangeOperation(Of T)
	Property Item As T
	Property Operation As OperationEnum

	Sub New()

	End Sub

	Sub New(item As T, operation As OperationEnum)
		Me.Item = item
		Me.Operation = operation
	End Sub
End Class

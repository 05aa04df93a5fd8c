''' <summary>
''' Thin wrapper: each public call passes straight to the repository with the same arguments and
''' returns its result unchanged.
''' </summary>
Public Class CustomerService : Implements IDisposable
	Private mCustomerRepository As ICustomerRepository

	Sub New()
		' The concrete CustomerRepository is always created here, so callers cannot supply another
		' ICustomerRepository.
		mCustomerRepository = New CustomerRepository
	End Sub

	Public Function GetById(ByVal pId As Integer) As Customer
		Return mCustomerRepository.GetById(pId)
	End Function

	''' <summary>
	''' pZipCodeId may be Nothing; it is passed on as is.
	''' </summary>
	Public Function DoesCustomerExists(ByVal pFirstName As String, ByVal pLastName As String, ByVal pAddress As String, ByVal pZipCodeId As Integer?) As Boolean
		Return mCustomerRepository.CheckIfCustomerExists(pFirstName, pLastName, pAddress, pZipCodeId)
	End Function

	Public Function CheckContactValueForDuplicates(ByVal pValue As String, pType As Common.DevTypes.ContactTypeCode) As Boolean
		Return mCustomerRepository.CheckContactValueForDuplicates(pValue, pType)
	End Function

#Region "IDisposable Support"
	Private disposedValue As Boolean ' To detect redundant calls

	' IDisposable
	Protected Overridable Sub Dispose(disposing As Boolean)
		If Not Me.disposedValue Then
		End If
		Me.disposedValue = True
	End Sub

	' This code added by Visual Basic to correctly implement the disposable pattern.
	Public Sub Dispose() Implements IDisposable.Dispose
		' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
		Dispose(True)
	End Sub
#End Region

End Class

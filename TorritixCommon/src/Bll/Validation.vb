Namespace Torritix.Common.Bll

    ''' <summary>An entity that checks its own values before LINQ to SQL writes it; Validate records the errors it finds.</summary>
    Public Interface ILinqToSqlValidate
        Sub Validate()
    End Interface

    ''' <summary>Thrown when a record has validation errors; Message holds the errors.</summary>
    Public Class ValidationException
        Inherits Torritix.Common.TorriTixException
        Public Sub New()
            MyBase.New(Torritix.Common.Resources.StringsRes.FormRecordErrorsExistPleaseCorrect)
        End Sub
        Public Sub New(pMessage As String)
            MyBase.New(pMessage)
        End Sub
    End Class

    ''' <summary>Thrown when a record cannot be deleted because other records refer to it; Message says which.</summary>
    Public Class RelatedRecordsException
        Inherits Torritix.Common.TorriTixException
        Public Sub New(pMessage As String)
            MyBase.New(pMessage)
        End Sub
    End Class

    ''' <summary>Thrown when a bill was changed by someone else since it was read.</summary>
    Public Class BillChangeConflictException
        Inherits Torritix.Common.TorriTixException
        Public Sub New(pMessage As String)
            MyBase.New(pMessage)
        End Sub
    End Class

End Namespace

Namespace Torritix.Common

    ''' <summary>An error of the program's own rules, shown to the user rather than crashing the program.</summary>
    Public Class TorriTixException
        Inherits ApplicationException
        Public Sub New()
        End Sub
        Public Sub New(pMessage As String)
            MyBase.New(pMessage)
        End Sub
        Public Sub New(pMessage As String, pInner As Exception)
            MyBase.New(pMessage, pInner)
        End Sub
    End Class

End Namespace

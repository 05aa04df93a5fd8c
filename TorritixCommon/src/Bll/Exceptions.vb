Namespace Torritix.Common.Bll.Exceptions

    ''' <summary>A medical record cannot be opened: the animal is in hospital.</summary>
    Public Class AnimalIsHospitalizedException
        Inherits Torritix.Common.TorriTixException
        Public Sub New(pMessage As String)
            MyBase.New(pMessage)
        End Sub
    End Class

    ''' <summary>A medical record cannot be opened: the animal has open records.</summary>
    Public Class AnimalHasOpenRecordsException
        Inherits Torritix.Common.TorriTixException
        Public Sub New(pMessage As String)
            MyBase.New(pMessage)
        End Sub
    End Class

    ''' <summary>A medical record cannot be opened: the animal is not active.</summary>
    Public Class AnimalIsInactiveException
        Inherits Torritix.Common.TorriTixException
        Public Sub New(pMessage As String)
            MyBase.New(pMessage)
        End Sub
    End Class

    ''' <summary>The signed-in user is not the one responsible for the record.</summary>
    Public Class NotResponsibleUserException
        Inherits Torritix.Common.TorriTixException
        Public Sub New(pMessage As String)
            MyBase.New(pMessage)
        End Sub
    End Class

End Namespace

Namespace Torritix.Common.Bll

    ''' <summary>A contact value is already used; Duplicates holds the ids of the customers that have it.</summary>
    Public Class ContactDuplicateException
        Inherits Torritix.Common.TorriTixException
        Public Sub New(pMessage As String, pDuplicates As List(Of Integer))
            MyBase.New(pMessage)
            Duplicates = If(pDuplicates, New List(Of Integer))
        End Sub
        Public ReadOnly Property Duplicates As List(Of Integer)
    End Class

    ''' <summary>A bill's debit and credit sums differ.</summary>
    Public Class DebitNotEqualCreditException
        Inherits Torritix.Common.TorriTixException
        Public Sub New(pMessage As String)
            MyBase.New(pMessage)
        End Sub
    End Class

End Namespace

Namespace Torritix.Common

    ''' <summary>A record breaks one of the program's rules.</summary>
    Public Class TorriTixValidationException
        Inherits TorriTixException
        Public Sub New(pMessage As String)
            MyBase.New(pMessage)
        End Sub
    End Class

End Namespace

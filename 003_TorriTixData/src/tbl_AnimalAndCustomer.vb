' Pairs one animal with one customer in a single plain object.
Imports Torritix.Business.Rules

Public Class tbl_AnimalAndCustomer

    Public Property Animal As tbl_Animal
    Public Property Customer As tbl_Customer

End Class

Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_MailMergeCustomerSearch, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_MailMergeCustomerSearch")>
Partial Public Class tbl_MailMergeCustomerSearch
    Inherits EntityBase

    ''' <summary>
    ''' The class has four optional parents and no child sets, so it needs no constructor. Each
    ''' EntityRef's Entity is Nothing until it is loaded or assigned.
    ''' </summary>
    Private _tbl_Animal As EntityRef(Of tbl_Animal)
    Private _tbl_Customer As EntityRef(Of tbl_Customer)
    Private _tbl_RosterAppointment As EntityRef(Of tbl_RosterAppointment)
    Private _tbl_Journal As EntityRef(Of tbl_Journal)

    ''' <summary>
    ''' Gives EntityBase the key, which is 0 until the insert writes the identity back through
    ''' AutoSync.OnInsert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' All four keys are nullable Int columns, so a row may point at any mix of animal, customer,
    ''' appointment and journal, or at none of them.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_AnimalID As Integer?

    <Column(DbType:="Int")>
    Public Property col_CustomerID As Integer?

    <Column(DbType:="Int")>
    Public Property col_RosterAppointmentID As Integer?

    <Column(DbType:="Int")>
    Public Property col_JournalID As Integer?

    <Association(Name:="tbl_Animal_tbl_MailMergeCustomerSearch", Storage:="_tbl_Animal", ThisKey:="col_AnimalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Animal As tbl_Animal
        Get
            Return _tbl_Animal.Entity
        End Get
        Set(value As tbl_Animal)
            ' Assigning an animal with col_ID 8 sets col_AnimalID to 8, and assigning Nothing sets
            ' it to Nothing. p.tbl_MailMergeCustomerSearches is the parent's collection for this
            ' link.
            EntityAssociation.AssignParent(Me, _tbl_Animal, value, Function(p) p.tbl_MailMergeCustomerSearches, Sub(p) If p IsNot Nothing Then col_AnimalID = p.col_ID Else col_AnimalID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_Customer_tbl_MailMergeCustomerSearch", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Customer As tbl_Customer
        Get
            Return _tbl_Customer.Entity
        End Get
        Set(value As tbl_Customer)
            ' The lambda has the same shape for customers: col_CustomerID follows the assigned
            ' customer's col_ID and is cleared with it.
            EntityAssociation.AssignParent(Me, _tbl_Customer, value, Function(p) p.tbl_MailMergeCustomerSearches, Sub(p) If p IsNot Nothing Then col_CustomerID = p.col_ID Else col_CustomerID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_RosterAppointment_tbl_MailMergeCustomerSearch", Storage:="_tbl_RosterAppointment", ThisKey:="col_RosterAppointmentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_RosterAppointment As tbl_RosterAppointment
        Get
            Return _tbl_RosterAppointment.Entity
        End Get
        Set(value As tbl_RosterAppointment)
            ' Only col_RosterAppointmentID changes here. Setting the appointment leaves the
            ' animal, customer and journal keys as they were.
            EntityAssociation.AssignParent(Me, _tbl_RosterAppointment, value, Function(p) p.tbl_MailMergeCustomerSearches, Sub(p) If p IsNot Nothing Then col_RosterAppointmentID = p.col_ID Else col_RosterAppointmentID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_MailMergeCustomerSearch", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Journal As tbl_Journal
        Get
            Return _tbl_Journal.Entity
        End Get
        Set(value As tbl_Journal)
            ' The journal link updates col_JournalID the same way. Each of the four setters
            ' touches only its own key column.
            EntityAssociation.AssignParent(Me, _tbl_Journal, value, Function(p) p.tbl_MailMergeCustomerSearches, Sub(p) If p IsNot Nothing Then col_JournalID = p.col_ID Else col_JournalID = Nothing)
        End Set
    End Property
End Class

' Maps the dbo.tbl_Account table for LINQ to SQL and adds two tax lookups on top of the mapped
' columns. Each column setter checks for a real change, raises PropertyChanging before writing its
' backing field and PropertyChanged after, which is how the data context learns of edits. Child
' collections are EntitySets whose attach and detach callbacks set the child's back-reference, so
' adding or removing a child updates both sides of the link. The tax group link is an EntityRef
' kept in step with col_TaxGroupID. GetTaxRate and GetAccountInfo each open their own
' TorriTixDataContext and query it directly instead of walking loaded relations.
Option Explicit On
Option Strict On
Imports Torritix.Common
Imports Torritix.Common.Common
Imports Torritix.Common.Security
Imports System.Linq.Dynamic

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Account")>
Partial Public Class tbl_Account
    Inherits EntityBase

    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged


#Region "Members"

    ''' <summary>
    ''' Primary key. It stays 0 on a new instance until an insert is submitted, when the identity
    ''' value generated by the database is copied back.
    ''' </summary>
    Private _col_ID As Integer

    Private _col_MainAccountID As System.Nullable(Of Integer)

    Private _col_TaxGroupID As System.Nullable(Of Integer)

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_Description As String

    Private _col_IsDefaultAccount As Integer

    Private _col_Name As String

    Private _col_Number As String

    ''' <summary>
    ''' GetAccountInfo compares this with the literal 108 to pick the account whose name and number
    ''' it reports as the tax account of a tax group.
    ''' </summary>
    Private _col_AccountKeyEnumID As Integer

    ''' <summary>
    ''' Each EntitySet below is created in the constructor with attach and detach callbacks. The
    ''' field itself is never replaced; its contents are replaced through Assign.
    ''' </summary>
    Private _tbl_AccountClientAccountDeviations As Global.System.Data.Linq.EntitySet(Of tbl_AccountClientAccountDeviation)

    Private _tbl_SaleItems As Global.System.Data.Linq.EntitySet(Of tbl_SaleItem)

    Private _tbl_PriceJournals As Global.System.Data.Linq.EntitySet(Of tbl_PriceJournal)

    ''' <summary>
    ''' The three PriceJournal sets hold the same child type. They differ in the foreign key column
    ''' they follow (col_AccountIDFee, col_AccountIDMedicine, col_AccountIDEquipment) and in which
    ''' back-reference property their callbacks set.
    ''' </summary>
    Private _tbl_PriceJournals1 As Global.System.Data.Linq.EntitySet(Of tbl_PriceJournal)

    Private _tbl_PriceJournals2 As Global.System.Data.Linq.EntitySet(Of tbl_PriceJournal)

    Private _tbl_AccountClientAccountSumDeviations As Global.System.Data.Linq.EntitySet(Of tbl_AccountClientAccountSumDeviation)

    ''' <summary>
    ''' Follows col_AccountSumID, while the set above follows col_AccountID on the same child type.
    ''' </summary>
    Private _tbl_AccountClientAccountSumDeviations1 As Global.System.Data.Linq.EntitySet(Of tbl_AccountClientAccountSumDeviation)

    ''' <summary>
    ''' Its HasLoadedOrAssignedValue flag decides whether col_TaxGroupID may still be written
    ''' directly.
    ''' </summary>
    Private _tbl_TaxGroup As Global.System.Data.Linq.EntityRef(Of tbl_TaxGroup)

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging raise, so no
    ''' event args are allocated per edit. Listeners cannot tell from it which property is about to
    ''' change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

#End Region

#Region "Utilities"

    ''' <summary>
    ''' Returns the key for EntityBase callers, which is 0 for an account not yet inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Joins number and name for display. For example, number "1234" and name "Sales" give "1234 -
    ''' Sales". A Nothing part concatenates as an empty string, so a missing name gives "1234 - ".
    ''' </summary>
    Public ReadOnly Property AccountNoName As String
        Get
            Return col_Number & " - " & col_Name
        End Get
    End Property

    ''' <summary>
    ''' Get record from table tbl_TaxGroupPeriod and with actual Tax information.
    ''' </summary>
    Public Function GetTaxRate() As Nullable(Of Decimal)
        'Gets the current TaxRate, or the last TaxRate by valid from date.
        If Me.tbl_TaxGroup IsNot Nothing Then
            ' A separate context is opened and disposed here, so the query does not depend on
            ' which context, if any, loaded this entity.
            Using dx As New TorriTixDataContext
                ' Takes the period of this account's tax group with the latest col_ValidFrom
                ' strictly before the current time. For periods starting at times 10 and 40 with
                ' now at 50, the one from 40 wins, and one starting at 60 is ignored. col_ValidTo
                ' plays no part here.
                Dim p = (From t In dx.tbl_TaxGroupPeriods
                         Where t.col_ValidFrom < Now And t.tbl_TaxGroup.col_ID = Me.tbl_TaxGroup.col_ID
                         Order By t.col_ValidFrom Descending).FirstOrDefault

                If p IsNot Nothing Then
                    Return p.col_Rate
                End If

            End Using
        End If

        ' Reached when the account has no tax group or none of its periods has started yet;
        ' callers get a Nullable without a value.
        Return Nothing
    End Function

    ''' <summary> Gets an AccountInfo object with account information and taxcode from given IncomeAccountId.
    ''' </summary>
    Public Function GetAccountInfo(ByVal pAccountId As Integer) As AccountInfo

        ' Tax fields left unset keep their defaults, and that is what callers see when no tax data
        ' is found.
        Dim info As New AccountInfo

        Using dx As New TorriTixDataContext

            ' Looks the account up by pAccountId in a fresh context; none of this instance's own
            ' fields are read.
            Dim q = From f In dx.tbl_Accounts Where f.col_ID = pAccountId
                    Select f

            Dim z = q.FirstOrDefault

            If z IsNot Nothing Then
                Dim taxCode As Integer = 0

                info.col_AccountKey = z.col_AccountKeyEnumID
                info.col_AccountName = z.col_Name
                info.col_AccountNo = z.col_Number

                taxCode = 0
                ' Zero stands for "no tax group", so an account whose col_TaxGroupID has no value
                ' skips the whole tax lookup below.
                If z.col_TaxGroupID.HasValue Then
                    taxCode = z.col_TaxGroupID.Value
                End If

                ' The period used is the first one of the group with no col_ValidTo, that is, an
                ' open-ended period. Unlike GetTaxRate, col_ValidFrom is not checked. Without such
                ' a period the tax fields stay empty, even if the group has periods with an end.
                If taxCode > 0 Then

                    'Get the account period by taxcode
                    Dim p = (From f In dx.tbl_TaxGroupPeriods
                            Where f.col_ValidTo = Nothing And f.col_TaxGroupID = taxCode
                            Select f).FirstOrDefault

                    If p IsNot Nothing Then

                        ' if existing, get the current account for the tax
                        Dim a = (From f In dx.tbl_Accounts
                                Where f.col_TaxGroupID.HasValue AndAlso (f.col_TaxGroupID.Value = taxCode And f.col_AccountKeyEnumID = 108)
                                Select f).FirstOrDefault

                        ' The tax account is the first account in the same tax group whose
                        ' col_AccountKeyEnumID is 108, and it may be the looked-up account itself.
                        ' Name, number, rate and code are filled together only when both the
                        ' period and that account exist. For example, group 5 with an open period
                        ' at rate 25 and a 108 account numbered "2700" gives "2700", 25 and code
                        ' 5.
                        If a IsNot Nothing Then
                            info.col_TaxAccountName = a.col_Name
                            info.col_TaxAccountNo = a.col_Number
                            info.col_TaxRate = p.col_Rate
                            info.col_TaxCode = taxCode
                        End If
                    End If

                End If
            Else

                ' A missing account is raised as an error rather than returned as an empty result;
                ' the message text comes from the shared error resources.
                Throw New TorriTixException(Torritix.Common.Resources.ErrorsRes.SaleItemNoAccountIdNorDefaultAccountError)
            End If

        End Using

        Return info
    End Function


#End Region

    ''' <summary>
    ''' Wiring the callbacks here makes Add and Remove on each collection set or clear the child's
    ''' back-reference.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_AccountClientAccountDeviations = New Global.System.Data.Linq.EntitySet(Of tbl_AccountClientAccountDeviation)(AddressOf Me.attach_tbl_AccountClientAccountDeviations, AddressOf Me.detach_tbl_AccountClientAccountDeviations)
        Me._tbl_SaleItems = New Global.System.Data.Linq.EntitySet(Of tbl_SaleItem)(AddressOf Me.attach_tbl_SaleItems, AddressOf Me.detach_tbl_SaleItems)
        Me._tbl_PriceJournals = New Global.System.Data.Linq.EntitySet(Of tbl_PriceJournal)(AddressOf Me.attach_tbl_PriceJournals, AddressOf Me.detach_tbl_PriceJournals)
        Me._tbl_PriceJournals1 = New Global.System.Data.Linq.EntitySet(Of tbl_PriceJournal)(AddressOf Me.attach_tbl_PriceJournals1, AddressOf Me.detach_tbl_PriceJournals1)
        Me._tbl_PriceJournals2 = New Global.System.Data.Linq.EntitySet(Of tbl_PriceJournal)(AddressOf Me.attach_tbl_PriceJournals2, AddressOf Me.detach_tbl_PriceJournals2)
        Me._tbl_AccountClientAccountSumDeviations = New Global.System.Data.Linq.EntitySet(Of tbl_AccountClientAccountSumDeviation)(AddressOf Me.attach_tbl_AccountClientAccountSumDeviations, AddressOf Me.detach_tbl_AccountClientAccountSumDeviations)
        Me._tbl_AccountClientAccountSumDeviations1 = New Global.System.Data.Linq.EntitySet(Of tbl_AccountClientAccountSumDeviation)(AddressOf Me.attach_tbl_AccountClientAccountSumDeviations1, AddressOf Me.detach_tbl_AccountClientAccountSumDeviations1)
        ' Sets the EntityRef to its default value, which has nothing loaded or assigned.
        ' col_TaxGroupID can therefore be set directly until the tax group is loaded or assigned.
        Me._tbl_TaxGroup = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_TaxGroup))
    End Sub

    ''' <summary>
    ''' AutoSync OnInsert writes the database-generated identity back into col_ID after insert.
    ''' Because of IsDbGenerated, any value set before insert is not sent.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Events fire only on a real change, so assigning the current value raises nothing.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MainAccountID", DbType:="Int")>
    Public Property col_MainAccountID() As System.Nullable(Of Integer)
        Get
            Return Me._col_MainAccountID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal and an empty value as different
            ' from any number, so going from Nothing to 0 does notify.
            If (Me._col_MainAccountID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MainAccountID = value
                Me.SendPropertyChanged("col_MainAccountID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TaxGroupID", DbType:="Int")>
    Public Property col_TaxGroupID() As System.Nullable(Of Integer)
        Get
            Return Me._col_TaxGroupID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_TaxGroupID.Equals(value) = False) Then
                ' Once the tax group has been loaded or assigned, the key may only change through
                ' the tbl_TaxGroup property. Writing the ID directly then throws, so the reference
                ' and the key cannot disagree.
                If Me._tbl_TaxGroup.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_TaxGroupID = value
                Me.SendPropertyChanged("col_TaxGroupID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Description", DbType:="NVarChar(MAX)")>
    Public Property col_Description() As String
        Get
            Return Me._col_Description
        End Get
        Set(ByVal value As String)
            ' String.Equals treats Nothing and an empty string as different, so switching between
            ' them counts as a change.
            If (String.Equals(Me._col_Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsDefaultAccount", DbType:="Int NOT NULL")>
    Public Property col_IsDefaultAccount() As Integer
        Get
            Return Me._col_IsDefaultAccount
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsDefaultAccount = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsDefaultAccount = value
                Me.SendPropertyChanged("col_IsDefaultAccount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter itself checks neither length nor Nothing; the 50-character, non-null limits come
    ''' from the mapping only.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only four characters are mapped, which bounds the number part shown by AccountNoName.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Number", DbType:="NVarChar(4) NOT NULL", CanBeNull:=False)>
    Public Property col_Number() As String
        Get
            Return Me._col_Number
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Number, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Number = value
                Me.SendPropertyChanged("col_Number")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountKeyEnumID", DbType:="Int NOT NULL")>
    Public Property col_AccountKeyEnumID() As Integer
        Get
            Return Me._col_AccountKeyEnumID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AccountKeyEnumID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AccountKeyEnumID = value
                Me.SendPropertyChanged("col_AccountKeyEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the children whose col_AccountID matches this col_ID. The setter replaces the contents
    ''' of the existing set rather than the field.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Account_tbl_AccountClientAccountDeviation", Storage:="_tbl_AccountClientAccountDeviations", ThisKey:="col_ID", OtherKey:="col_AccountID")>
    Public Property tbl_AccountClientAccountDeviations() As Global.System.Data.Linq.EntitySet(Of tbl_AccountClientAccountDeviation)
        Get
            Return Me._tbl_AccountClientAccountDeviations
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_AccountClientAccountDeviation))
            Me._tbl_AccountClientAccountDeviations.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Account_tbl_SaleItem", Storage:="_tbl_SaleItems", ThisKey:="col_ID", OtherKey:="col_AccountID")>
    Public Property tbl_SaleItems() As Global.System.Data.Linq.EntitySet(Of tbl_SaleItem)
        Get
            Return Me._tbl_SaleItems
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_SaleItem))
            Me._tbl_SaleItems.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Fee link: children point here through col_AccountIDFee and reach this account through their
    ''' tbl_Account property.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Account_tbl_PriceJournal", Storage:="_tbl_PriceJournals", ThisKey:="col_ID", OtherKey:="col_AccountIDFee")>
    Public Property tbl_PriceJournals() As Global.System.Data.Linq.EntitySet(Of tbl_PriceJournal)
        Get
            Return Me._tbl_PriceJournals
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_PriceJournal))
            Me._tbl_PriceJournals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Medicine link through col_AccountIDMedicine; the callbacks set the child's tbl_Account1.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Account_tbl_PriceJournal1", Storage:="_tbl_PriceJournals1", ThisKey:="col_ID", OtherKey:="col_AccountIDMedicine")>
    Public Property tbl_PriceJournals1() As Global.System.Data.Linq.EntitySet(Of tbl_PriceJournal)
        Get
            Return Me._tbl_PriceJournals1
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_PriceJournal))
            Me._tbl_PriceJournals1.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Equipment link through col_AccountIDEquipment; the callbacks set the child's tbl_Account2.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Account_tbl_PriceJournal2", Storage:="_tbl_PriceJournals2", ThisKey:="col_ID", OtherKey:="col_AccountIDEquipment")>
    Public Property tbl_PriceJournals2() As Global.System.Data.Linq.EntitySet(Of tbl_PriceJournal)
        Get
            Return Me._tbl_PriceJournals2
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_PriceJournal))
            Me._tbl_PriceJournals2.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Account_tbl_AccountClientAccountSumDeviation", Storage:="_tbl_AccountClientAccountSumDeviations", ThisKey:="col_ID", OtherKey:="col_AccountID")>
    Public Property tbl_AccountClientAccountSumDeviations() As Global.System.Data.Linq.EntitySet(Of tbl_AccountClientAccountSumDeviation)
        Get
            Return Me._tbl_AccountClientAccountSumDeviations
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_AccountClientAccountSumDeviation))
            Me._tbl_AccountClientAccountSumDeviations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Sum link through col_AccountSumID; the callbacks set the child's tbl_Account1 rather than
    ''' tbl_Account.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Account_tbl_AccountClientAccountSumDeviation1", Storage:="_tbl_AccountClientAccountSumDeviations1", ThisKey:="col_ID", OtherKey:="col_AccountSumID")>
    Public Property tbl_AccountClientAccountSumDeviations1() As Global.System.Data.Linq.EntitySet(Of tbl_AccountClientAccountSumDeviation)
        Get
            Return Me._tbl_AccountClientAccountSumDeviations1
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_AccountClientAccountSumDeviation))
            Me._tbl_AccountClientAccountSumDeviations1.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_TaxGroup_tbl_Account", Storage:="_tbl_TaxGroup", ThisKey:="col_TaxGroupID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_TaxGroup() As tbl_TaxGroup
        Get
            Return Me._tbl_TaxGroup.Entity
        End Get
        Set(ByVal value As tbl_TaxGroup)
            Dim previousValue As tbl_TaxGroup = Me._tbl_TaxGroup.Entity
            ' Also runs when the value is unchanged but nothing has been loaded or assigned yet.
            ' The first assignment, even of Nothing, therefore marks the reference as assigned and
            ' resets the key.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_TaxGroup.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The old group is cleared from the EntityRef before this account is removed from
                ' its collection. If that removal sets tbl_TaxGroup back to Nothing, this setter
                ' sees no change and does not run again.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_TaxGroup.Entity = Nothing
                    previousValue.tbl_Accounts.Remove(Me)
                End If
                Me._tbl_TaxGroup.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_Accounts.Add(Me)
                    ' The key is copied from the group's col_ID, so assigning group 5 leaves
                    ' col_TaxGroupID at 5 without going through the guarded col_TaxGroupID setter.
                    Me._col_TaxGroupID = New System.Nullable(Of Integer)(value.col_ID)
                Else
                    ' Clearing the group clears the key too, and GetAccountInfo then treats the
                    ' account as tax code 0.
                    Me._col_TaxGroupID = New System.Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_TaxGroup")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised before every field write and every attach or detach, so the LINQ to SQL change
    ''' tracker can keep the original values before they are overwritten.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Raised after the write with the property's name. The listener check avoids building event
    ''' args when nobody is subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Called by the EntitySet when a child is added; setting the child's back-reference links it
    ''' to this account from the child side as well.
    ''' </summary>
    Private Sub attach_tbl_AccountClientAccountDeviations(ByVal entity As tbl_AccountClientAccountDeviation)
        Me.SendPropertyChanging()
        entity.tbl_Account = Me
    End Sub

    ''' <summary>
    ''' Called on removal. Only the child's reference is cleared; the child itself is not deleted.
    ''' </summary>
    Private Sub detach_tbl_AccountClientAccountDeviations(ByVal entity As tbl_AccountClientAccountDeviation)
        Me.SendPropertyChanging()
        entity.tbl_Account = Nothing
    End Sub

    Private Sub attach_tbl_SaleItems(ByVal entity As tbl_SaleItem)
        Me.SendPropertyChanging()
        entity.tbl_Account = Me
    End Sub

    Private Sub detach_tbl_SaleItems(ByVal entity As tbl_SaleItem)
        Me.SendPropertyChanging()
        entity.tbl_Account = Nothing
    End Sub

    Private Sub attach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_Account = Me
    End Sub

    Private Sub detach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_Account = Nothing
    End Sub

    ''' <summary>
    ''' This set links through tbl_Account1, not tbl_Account, matching the col_AccountIDMedicine
    ''' association.
    ''' </summary>
    Private Sub attach_tbl_PriceJournals1(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_Account1 = Me
    End Sub

    Private Sub detach_tbl_PriceJournals1(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_Account1 = Nothing
    End Sub

    ''' <summary>
    ''' This set links through tbl_Account2, matching the col_AccountIDEquipment association.
    ''' </summary>
    Private Sub attach_tbl_PriceJournals2(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_Account2 = Me
    End Sub

    Private Sub detach_tbl_PriceJournals2(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_Account2 = Nothing
    End Sub

    Private Sub attach_tbl_AccountClientAccountSumDeviations(ByVal entity As tbl_AccountClientAccountSumDeviation)
        Me.SendPropertyChanging()
        entity.tbl_Account = Me
    End Sub

    Private Sub detach_tbl_AccountClientAccountSumDeviations(ByVal entity As tbl_AccountClientAccountSumDeviation)
        Me.SendPropertyChanging()
        entity.tbl_Account = Nothing
    End Sub

    ''' <summary>
    ''' The second sum-deviation set uses the child's tbl_Account1, matching the col_AccountSumID
    ''' association.
    ''' </summary>
    Private Sub attach_tbl_AccountClientAccountSumDeviations1(ByVal entity As tbl_AccountClientAccountSumDeviation)
        Me.SendPropertyChanging()
        entity.tbl_Account1 = Me
    End Sub

    Private Sub detach_tbl_AccountClientAccountSumDeviations1(ByVal entity As tbl_AccountClientAccountSumDeviation)
        Me.SendPropertyChanging()
        entity.tbl_Account1 = Nothing
    End Sub

End Class

' Maps one row of dbo.tbl_MedicinePackage through LINQ to SQL and adds package arithmetic, pricing
' and save-time rules on top of the mapped columns. Column properties store values in backing
' fields and raise PropertyChanging/PropertyChanged only when a value really changes. Association
' properties keep both sides of each relation in step and rewrite the matching foreign-key field.
' The computed properties turn the multipliers, package size and the medicine's first price entry
' into a display string, a gross quantity and a per-unit price. OnValidate runs during
' SubmitChanges: it stamps audit fields, calls Validate, rejects invalid rows, and on insert
' attaches a new price journal bound to a medicine account.
Imports System.Data.Linq
Imports TorriTix.Common

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_MedicinePackage")> _
Partial Public Class tbl_MedicinePackage
    Inherits EntityBase
    Implements TorriTix.Common.Bll.ILinqToSqlValidate, Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Backing store for col_OnUse; Nothing stands for a NULL column value.
    ''' </summary>
    Private _col_OnUse As System.Nullable(Of Integer)

    ''' <summary>
    ''' Returns the identity key for EntityBase. Before an insert has been submitted this is still
    ''' the Integer default 0, because AutoSync only fills col_ID after the insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

#Region " Added functionality "

    ''' <summary>
    ''' Builds the label from the outer multiplier, the inner multiplier, the size and the unit
    ''' name. For example, Multiplier2=2, Multiplier1=Nothing, size 10 and unit "ml" give "2 x 1 x
    ''' 10 - ml". With Multiplier2=Nothing and Multiplier1=3 the result is "3 x 10 - ml".
    ''' tbl_MedicineUnit must be set before this is read, because its name is read with no null
    ''' check.
    ''' </summary>
    Public ReadOnly Property col_PackageDisplayed() As String
        Get
            ' A stored 0 in Multiplier2 still counts as present here, so it prints as "0 x ...".
            ' This differs from col_GrossPackage, which ignores values of zero or less.
            If Me.col_Multiplier2 IsNot Nothing Then
                Return Me.col_Multiplier2.ToString + " x " + Me.col_PackageMultiplier1.ToString + " x " + Me.col_PackageSize.ToString + " - " + Me.tbl_MedicineUnit.col_MedicineUnit
            Else
                Return Me.col_PackageMultiplier1.ToString + " x " + Me.col_PackageSize.ToString + " - " + Me.tbl_MedicineUnit.col_MedicineUnit
            End If
        End Get
    End Property

    ''' <summary>
    ''' Total amount in one package, found by multiplying the size by each multiplier that is
    ''' greater than zero. With size 10: M2=2 and M1=3 give 60; M2=2 and M1=Nothing give 20; M2=0 or
    ''' Nothing and M1=3 give 30; with neither set the result is 10.
    ''' </summary>
    Public ReadOnly Property col_GrossPackage() As Single
        Get
            If Me.col_Multiplier2 IsNot Nothing Then

                ' When Multiplier2 is zero or negative, no value is returned here and control
                ' falls through to the Multiplier1-only check below.
                If Me.col_Multiplier2 > 0 Then

                    If Me.col_Multiplier1 IsNot Nothing AndAlso Me.col_Multiplier1 > 0 Then
                        ' The two integer multipliers are multiplied as Integer first and only
                        ' then converted to Single for the size product.
                        Return CType(Me.col_Multiplier2 * Me.col_Multiplier1, Single) * Me.col_PackageSize
                    Else
                        Return CType(Me.col_Multiplier2, Single) * Me.col_PackageSize
                    End If

                End If
            End If
            If Me.col_Multiplier1 IsNot Nothing AndAlso Me.col_Multiplier1 > 0 Then
                Return CType(Me.col_Multiplier1, Single) * Me.col_PackageSize
            End If
            Return Me.col_PackageSize
        End Get
    End Property

    ''' <summary>
    ''' Non-nullable view of col_Multiplier1 that reads a missing value as 1. The setter always
    ''' writes, so assigning 1 stores 1 rather than Nothing.
    ''' </summary>
    Property col_PackageMultiplier1() As Integer
        Get
            If Me.col_Multiplier1 IsNot Nothing Then
                Return Me.col_Multiplier1
            Else
                Return 1
            End If
        End Get
        Set(ByVal Value As Integer)
            Me.col_Multiplier1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Price per priced unit: the medicine price from TotalPriceUB divided by PriceUnitNumber. For
    ''' example, a price of 60 with a litre unit, M1=3, M2=Nothing and size 10 gives 60 / 30 = 2.
    ''' The result is 0 when no price unit is chosen.
    ''' </summary>
    Public ReadOnly Property col_PriceByUnit() As Decimal
        Get
            If col_PriceUnitEnumID Is Nothing Then
                Return 0.0
            Else
                Dim priceByPackage As Decimal = 0.0

                Dim u As Decimal = Me.PriceUnitNumber
                ' Decimal division by zero throws, so a unit count of 0 returns 0 before the
                ' division. A count of 0 comes from an unknown unit enum or from a stored
                ' multiplier of 0.
                If u = 0 Then
                    Return 0.0
                Else
                    ' PriceUnitNumber is evaluated again here, so the divisor is recomputed from
                    ' the same fields rather than taken from u.
                    priceByPackage = Me.TotalPriceUB / Me.PriceUnitNumber
                End If

                Return priceByPackage

            End If
        End Get
    End Property

    ''' <summary>
    ''' Number of priced units in one package, chosen by col_PriceUnitEnumID. For KG it is M1*M2 and
    ''' the size is ignored. For L it is M1*M2*size. Any other value gives 0. With M1=3, M2=Nothing
    ''' and size 10, KG gives 3 and L gives 30.
    ''' </summary>
    Public ReadOnly Property PriceUnitNumber() As Decimal
        Get
            If Me.col_PriceUnitEnumID Is Nothing Then
                Return 0.0
            Else
                If Me.col_PriceUnitEnumID = PriceUB.UNIT.KG Then
                    ' GetValueOrDefault(1) replaces only Nothing. A stored 0 multiplier makes the
                    ' product 0, unlike col_GrossPackage, which skips non-positive multipliers.
                    Return (Me.col_Multiplier1.GetValueOrDefault(1) * Me.col_Multiplier2.GetValueOrDefault(1))

                ElseIf Me.col_PriceUnitEnumID = PriceUB.UNIT.L Then
                    Return (Me.col_Multiplier1.GetValueOrDefault(1) * Me.col_Multiplier2.GetValueOrDefault(1) * Me.col_PackageSize)
                Else
                    Return 0.0
                End If

            End If
        End Get

    End Property

    ''' <summary>
    ''' Reads the medicine price from the owning medicine's first tbl_MedicinePrices entry, taken
    ''' from its linked price journal, and does not look at this package's own tbl_PriceJournal. The
    ''' result is 0 when there is no medicine, the price unit is Nothing or 0, the price list is
    ''' empty, or col_PriceMedicine is NULL.
    ''' </summary>
    Public ReadOnly Property TotalPriceUB() As Decimal
        Get
            Dim total As Decimal = 0.0
            Dim lastPrice As tbl_MedicinePrice = Nothing
            Dim m As tbl_Medicine = Me.tbl_Medicine
            If m Is Nothing Then Return 0.0

            If Me.col_PriceUnitEnumID.GetValueOrDefault(0) = 0 Then Return 0.0

            If (m.tbl_MedicinePrices IsNot Nothing AndAlso m.tbl_MedicinePrices.Count > 0) Then
                ' ElementAt(0) takes whichever entry the EntitySet yields first. No ordering is
                ' applied here.
                lastPrice = m.tbl_MedicinePrices.ElementAt(0)
                ' lastPrice.tbl_PriceJournal is dereferenced directly, so each price entry is
                ' expected to carry a loaded journal.
                total = lastPrice.tbl_PriceJournal.col_PriceMedicine.GetValueOrDefault(0.0)
                Return total
            Else
                Return 0.0
            End If

        End Get
    End Property

    ''' <summary>
    ''' Resets the error list and then records at most one required-field error. The checks run in
    ''' order: size, then unit, then package type. Because of the ElseIf chain only the first
    ''' failing field is reported. A size of 0, below 0 or NaN fails the first check.
    ''' </summary>
    Public Sub Validate() Implements TorriTix.Common.Bll.ILinqToSqlValidate.Validate

        Me.ClearAllErrors()

        If Not Me.col_PackageSize > 0 Then
            Me.AddRequiredField(MemberInfo.GetPropertyName(Of tbl_MedicinePackage, Single)(Function(w) w.col_PackageSize))
        ElseIf Not Me.col_MedicineUnitID.GetValueOrDefault() > 0 Then
            Me.AddRequiredField(MemberInfo.GetPropertyName(Of tbl_MedicinePackage, Integer?)(Function(w) w.col_MedicineUnitID))
        ElseIf Me.col_MedicinePackageTypeID Is Nothing Then
            Me.AddRequiredField(MemberInfo.GetPropertyName(Of tbl_MedicinePackage, Integer?)(Function(w) w.col_MedicinePackageTypeID))
        End If

    End Sub

    ''' <summary>
    ''' LINQ to SQL validation hook, run for each pending change during SubmitChanges. It fills
    ''' audit fields on insert and update, enforces Validate on insert, update and delete, and on
    ''' insert attaches a fresh price journal.
    ''' </summary>
    Private Sub OnValidate(ByVal action As ChangeAction)
        Dim accID As Integer

        Dim j As TorriTix.Journal.Bll.VoucherDataSet

        If (action = ChangeAction.Insert Or action = ChangeAction.Update) Then

            ' A UserID of -1 marks an imported row: it keeps -1 and sets both flags to 1. Any
            ' other value, including Nothing, overwrites the user with the current user and clears
            ' IsImported. When col_UserID is Nothing, the comparison yields Nothing and VB treats
            ' that as False.
            If Me.col_UserID = -1 Then
                Me.col_IsImported = 1
                Me.col_IsUpdatedByUser = 1
            Else
                Me.col_UserID = Torritix.Security.User.UserId
                Me.col_IsImported = 0
            End If

            If action = ChangeAction.Update Then
                ' The update timestamp is set only on updates, so a newly inserted row keeps
                ' whatever col_Udate the caller gave it.
                Me.col_Udate = Now()
            End If

            Me.Validate()

            ' Audit fields are written before this check, so they are already changed on the
            ' entity even when the exception then aborts the submit.
            Me.ThrowExceptionOnValidationError()

        End If

        If action = ChangeAction.Insert Then
            ' Each inserted package gets its own new journal, titled with the medicine name, so
            ' tbl_Medicine must already be assigned at insert time.
            Dim prj As New tbl_PriceJournal
            accID = 0.0
            prj.col_PriceText = Me.tbl_Medicine.col_Medicine

            'medicine
            j = New TorriTix.Journal.Bll.VoucherDataSet
            Try
                ' Account lookup prefers the default account for the medicine key and falls back
                ' to the first account with that key. If neither query returns a row, the insert
                ' fails with an exception.
                j.FillAccountByDefaultAndKey(PriceUB.ACC.MEDICINE)
                If j.tbl_Account.Rows.Count > 0 Then
                    accID = j.tbl_Account.Item(0).col_ID
                Else
                    j.FillFirstAccountByKey(PriceUB.ACC.MEDICINE)
                    If j.tbl_Account.Rows.Count > 0 Then
                        accID = j.tbl_Account.Item(0).col_ID
                    Else
                        Throw New TorriTixException("Medicine account missing!")
                    End If
                End If
            Finally
                ' The dataset is disposed on every path, including when the missing-account
                ' exception is thrown.
                If j IsNot Nothing Then j.Dispose()
            End Try

            prj.col_AccountIDMedicine = accID
            ' Assigning through the association setter also adds this package to the journal's
            ' tbl_MedicinePackages and copies the journal's col_ID into _col_PriceJournalID.
            Me.tbl_PriceJournal = prj

        End If

        If action = ChangeAction.Delete Then
            ' Deletes are validated too, so a row whose current values fail Validate cannot be
            ' deleted until it is corrected.
            Me.Validate()
            Me.ThrowExceptionOnValidationError()
        End If


    End Sub

#End Region

    ''' <summary>
    ''' A single shared instance is passed with every PropertyChanging event, so listeners receive
    ''' an empty property name and cannot tell which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
        ' Each reference starts as a default EntityRef that has no loaded or assigned value. This
        ' is what lets the foreign-key setters below accept changes until an entity is attached.
        Me._tbl_Medicine = CType(Nothing, EntityRef(Of tbl_Medicine))
        Me._tbl_MedicinePackageType = CType(Nothing, EntityRef(Of tbl_MedicinePackageType))
        Me._tbl_MedicineUnit = CType(Nothing, EntityRef(Of tbl_MedicineUnit))
        Me._tbl_PriceJournal = CType(Nothing, EntityRef(Of tbl_PriceJournal))
    End Sub

    ''' <summary>
    ''' Database identity primary key; AutoSync.OnInsert copies the generated value back after the
    ''' insert. Like the other column setters, it raises notifications only when the new value
    ''' differs from the stored one.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value -1 has a special meaning to OnValidate, which treats it as an imported row. Every
    ''' other value is replaced by the current user on save.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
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

    ''' <summary>
    ''' Required link to the owning medicine. Once tbl_Medicine is loaded or assigned, changing the
    ''' raw id throws, so the owner must be changed through the tbl_Medicine property.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineID", DbType:="Int NOT NULL")> _
    Public Property col_MedicineID() As Integer
        Get
            Return Me._col_MedicineID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_MedicineID = value) = False) Then
                ' This guard keeps the raw key from drifting away from the referenced entity. The
                ' association setters bypass it by writing the backing field directly.
                If Me._tbl_Medicine.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineID = value
                Me.SendPropertyChanged("col_MedicineID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicinePackageTypeID", DbType:="Int")> _
    Public Property col_MedicinePackageTypeID() As System.Nullable(Of Integer)
        Get
            Return Me._col_MedicinePackageTypeID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable.Equals treats two Nothing values as equal, so setting Nothing over Nothing
            ' raises no events.
            If (Me._col_MedicinePackageTypeID.Equals(value) = False) Then
                If Me._tbl_MedicinePackageType.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicinePackageTypeID = value
                Me.SendPropertyChanged("col_MedicinePackageTypeID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Inner count used by the display, gross-quantity and price-unit calculations. A NULL value is
    ''' read as 1 by those calculations.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Multiplier1", DbType:="Int")> _
    Public Property col_Multiplier1() As System.Nullable(Of Integer)
        Get
            Return Me._col_Multiplier1
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_Multiplier1.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Multiplier1 = value
                Me.SendPropertyChanged("col_Multiplier1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Outer count. Whether it is Nothing decides the display format, and only values above 0
    ''' affect col_GrossPackage.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Multiplier2", DbType:="Int")> _
    Public Property col_Multiplier2() As System.Nullable(Of Integer)
        Get
            Return Me._col_Multiplier2
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_Multiplier2.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Multiplier2 = value
                Me.SendPropertyChanged("col_Multiplier2")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as a real, so sizes are Single with floating-point precision. Validate rejects values
    ''' that are not greater than 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PackageSize", DbType:="Real NOT NULL")> _
    Public Property col_PackageSize() As Single
        Get
            Return Me._col_PackageSize
        End Get
        Set(ByVal value As Single)
            If ((Me._col_PackageSize = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PackageSize = value
                Me.SendPropertyChanged("col_PackageSize")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PrescriptionPrice", DbType:="Money")> _
    Public Property col_PrescriptionPrice() As System.Nullable(Of Decimal)
        Get
            Return Me._col_PrescriptionPrice
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_PrescriptionPrice.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PrescriptionPrice = value
                Me.SendPropertyChanged("col_PrescriptionPrice")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Compared against PriceUB.UNIT.KG and PriceUB.UNIT.L. Nothing, 0 or any other value disables
    ''' the per-unit price calculations.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceUnitEnumID", DbType:="Int")> _
    Public Property col_PriceUnitEnumID() As System.Nullable(Of Integer)
        Get
            Return Me._col_PriceUnitEnumID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_PriceUnitEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceUnitEnumID = value
                Me.SendPropertyChanged("col_PriceUnitEnumID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ProductNumber", DbType:="NVarChar(50)")> _
    Public Property col_ProductNumber() As String
        Get
            Return Me._col_ProductNumber
        End Get
        Set(ByVal value As String)
            ' String.Equals accepts Nothing on either side, so clearing an already empty reference
            ' raises no events.
            If (String.Equals(Me._col_ProductNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ProductNumber = value
                Me.SendPropertyChanged("col_ProductNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Validate requires this id to be greater than 0. Like the other foreign keys, it is locked
    ''' once tbl_MedicineUnit is loaded or assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineUnitID", DbType:="Int")> _
    Public Property col_MedicineUnitID() As System.Nullable(Of Integer)
        Get
            Return Me._col_MedicineUnitID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_MedicineUnitID.Equals(value) = False) Then
                If Me._tbl_MedicineUnit.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineUnitID = value
                Me.SendPropertyChanged("col_MedicineUnitID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Written by OnValidate with the local time on every update.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Udate", DbType:="DateTime")> _
    Public Property col_Udate() As System.Nullable(Of Date)
        Get
            Return Me._col_Udate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_Udate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Udate = value
                Me.SendPropertyChanged("col_Udate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsUpdatedByUser", DbType:="Int")> _
    Public Property col_IsUpdatedByUser() As System.Nullable(Of Integer)
        Get
            Return Me._col_IsUpdatedByUser
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_IsUpdatedByUser.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsUpdatedByUser = value
                Me.SendPropertyChanged("col_IsUpdatedByUser")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceText", DbType:="NVarChar(50)")> _
    Public Property col_PriceText() As String
        Get
            Return Me._col_PriceText
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PriceText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceText = value
                Me.SendPropertyChanged("col_PriceText")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Normally filled through the tbl_PriceJournal association, which OnValidate sets on insert.
    ''' It is locked once that association holds a value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceJournalID", DbType:="Int")> _
    Public Property col_PriceJournalID() As System.Nullable(Of Integer)
        Get
            Return Me._col_PriceJournalID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_PriceJournalID.Equals(value) = False) Then
                If Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PriceJournalID = value
                Me.SendPropertyChanged("col_PriceJournalID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL flag that OnValidate always overwrites on insert and update: 1 when UserID is -1,
    ''' otherwise 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsImported", DbType:="Int NOT NULL")> _
    Public Property col_IsImported() As Integer
        Get
            Return Me._col_IsImported
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsImported = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsImported = value
                Me.SendPropertyChanged("col_IsImported")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable integer flag mapped straight to its column, with no logic of its own in this class.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsDivisible", DbType:="Int")> _
    Public Property col_IsDivisible() As System.Nullable(Of Integer)
        Get
            Return Me._col_IsDivisible
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_IsDivisible.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsDivisible = value
                Me.SendPropertyChanged("col_IsDivisible")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain nullable column; it is not read by any calculation in this class.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_OnUse", DbType:="Int")> _
    Public Property col_OnUse() As System.Nullable(Of Integer)
        Get
            Return Me._col_OnUse
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_OnUse.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_OnUse = value
                Me.SendPropertyChanged("col_OnUse")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Owning medicine relation. DeleteOnNull means that setting it to Nothing marks this package
    ''' for deletion on SubmitChanges, and the database deletes packages in cascade with their
    ''' medicine.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Medicine_tbl_MedicinePackage", Storage:="_tbl_Medicine", ThisKey:="col_MedicineID", OtherKey:="col_ID", IsForeignKey:=True, DeleteOnNull:=True, DeleteRule:="CASCADE")> _
    Public Property tbl_Medicine() As tbl_Medicine
        Get
            Return Me._tbl_Medicine.Entity
        End Get
        Set(ByVal value As tbl_Medicine)
            Dim previousValue As tbl_Medicine = Me._tbl_Medicine.Entity
            ' The second condition lets the very first assignment run even when it equals the
            ' current value, including Nothing, so the reference becomes marked as assigned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Medicine.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The old parent's collection is detached before the new reference is stored, so
                ' the package never appears under two medicines.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Medicine.Entity = Nothing
                    previousValue.tbl_MedicinePackages.Remove(Me)
                End If
                Me._tbl_Medicine.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MedicinePackages.Add(Me)
                    Me._col_MedicineID = value.col_ID
                Else
                    ' Because the key column is a non-nullable Integer, clearing the medicine
                    ' resets the key to 0 rather than NULL.
                    Me._col_MedicineID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Medicine")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter follows the same detach-then-attach steps as tbl_Medicine, but a cleared
    ''' reference leaves the nullable key empty and does not delete the row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicinePackageType_tbl_MedicinePackage", Storage:="_tbl_MedicinePackageType", ThisKey:="col_MedicinePackageTypeID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_MedicinePackageType() As tbl_MedicinePackageType
        Get
            Return Me._tbl_MedicinePackageType.Entity
        End Get
        Set(ByVal value As tbl_MedicinePackageType)
            Dim previousValue As tbl_MedicinePackageType = Me._tbl_MedicinePackageType.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_MedicinePackageType.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_MedicinePackageType.Entity = Nothing
                    previousValue.tbl_MedicinePackages.Remove(Me)
                End If
                Me._tbl_MedicinePackageType.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MedicinePackages.Add(Me)
                    Me._col_MedicinePackageTypeID = value.col_ID
                Else
                    ' Clearing the package type empties the key, which makes Validate report
                    ' col_MedicinePackageTypeID as required.
                    Me._col_MedicinePackageTypeID = New System.Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_MedicinePackageType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The unit whose name col_PackageDisplayed prints. Assigning it also sets col_MedicineUnitID,
    ''' the field Validate checks.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineUnit_tbl_MedicinePackage", Storage:="_tbl_MedicineUnit", ThisKey:="col_MedicineUnitID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_MedicineUnit() As tbl_MedicineUnit
        Get
            Return Me._tbl_MedicineUnit.Entity
        End Get
        Set(ByVal value As tbl_MedicineUnit)
            Dim previousValue As tbl_MedicineUnit = Me._tbl_MedicineUnit.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_MedicineUnit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_MedicineUnit.Entity = Nothing
                    previousValue.tbl_MedicinePackages.Remove(Me)
                End If
                Me._tbl_MedicineUnit.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MedicinePackages.Add(Me)
                    Me._col_MedicineUnitID = value.col_ID
                Else
                    ' Clearing the unit empties the key, so the next Validate reports
                    ' col_MedicineUnitID as required.
                    Me._col_MedicineUnitID = New System.Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_MedicineUnit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Links the package to its price journal. OnValidate assigns a new journal here on insert, and
    ''' the setter keeps the journal's package collection in step.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_MedicinePackage", Storage:="_tbl_PriceJournal", ThisKey:="col_PriceJournalID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_PriceJournal() As tbl_PriceJournal
        Get
            Return Me._tbl_PriceJournal.Entity
        End Get
        Set(ByVal value As tbl_PriceJournal)
            Dim previousValue As tbl_PriceJournal = Me._tbl_PriceJournal.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_PriceJournal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_PriceJournal.Entity = Nothing
                    previousValue.tbl_MedicinePackages.Remove(Me)
                End If
                Me._tbl_PriceJournal.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MedicinePackages.Add(Me)
                    Me._col_PriceJournalID = value.col_ID
                Else
                    Me._col_PriceJournalID = New System.Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_PriceJournal")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChangingEvent is the compiler-provided backing field of the event, so nothing is
    ''' raised when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing event, each call creates new event arguments that carry the actual
    ''' property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

' Maps one row of dbo.tbl_InsuranceClaimConnectedBillRows as a LINQ to SQL entity built on
' EntityBase. Every column setter first checks that the value really differs, then raises
' PropertyChanging, stores the value and raises PropertyChanged with the column's property name,
' so change tracking only sees real edits. Two foreign keys tie a row to a parent:
' col_JournalAttachmentID, which is required, and col_JournalId, which is nullable. Each key has
' an EntityRef association whose setter keeps the parent's tbl_InsuranceClaimConnectedBillRows
' collection and the key column in step. Once a reference has been loaded or assigned, the raw key
' setter refuses changes, so the association is the way to move a row to another parent.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Data.Linq.SqlClient

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InsuranceClaimConnectedBillRows")> _
Public Class tbl_InsuranceClaimConnectedBillRow
    Inherits Global.Torritix.Data.EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' A single shared instance with an empty property name is reused for every PropertyChanging
    ''' raise, so subscribers are not told which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_JournalAttachmentID As Integer

    Private _col_AccountKeyEnumId As Nullable(Of Integer)

    Private _col_AccountNumber As String

    Private _col_AccountName As String

    Private _col_Amount As Decimal

    Private _col_Date As Date

    Private _col_Discount As Nullable(Of Decimal)

    Private _col_PriceCode As Nullable(Of Integer)

    Private _col_PricePrUnit As Decimal

    Private _col_RowNumber As Integer

    Private _col_SumIncludingTaxes As Decimal

    Private _col_TaxCode As String

    Private _col_TaxRate As Nullable(Of Decimal)

    Private _col_Text As String

    Private _col_UserId As Integer

    Private _col_JournalId As Nullable(Of Integer)

    Private _col_RefBillSubId As Nullable(Of Integer)

    ''' <summary>
    ''' Holds the loaded or assigned parent attachment; its HasLoadedOrAssignedValue flag decides
    ''' whether col_JournalAttachmentID may still be set directly.
    ''' </summary>
    Private _tbl_JournalAttachment As EntityRef(Of tbl_JournalAttachment)

    ''' <summary>
    ''' Same role for the optional journal parent and col_JournalId.
    ''' </summary>
    Private _tbl_Journal As EntityRef(Of tbl_Journal)

    ''' <summary>
    ''' Returns the identity key, which reads 0 for a row that has not been inserted until AutoSync
    ''' writes back the generated value.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

#Region "Extensibility Method Definitions"
    ''' <summary>
    ''' Whatever the action, this sets col_UserId to Security.User.UserId, replacing any value
    ''' assigned earlier; the setter raises events only if the id actually differs.
    ''' </summary>
    Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
        col_UserId = Security.User.UserId
    End Sub

#End Region
    ''' <summary>
    ''' Starts both references empty, neither loaded nor assigned, so the key setters accept values
    ''' until an association is used.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_JournalAttachment = New EntityRef(Of tbl_JournalAttachment)()
        Me._tbl_Journal = New EntityRef(Of tbl_Journal)()
    End Sub


    ''' <summary>
    ''' Database-generated identity; AutoSync.OnInsert copies the generated value into _col_ID after
    ''' an insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' The equality guard means that assigning the current value raises no events and
            ' records no change.
            If (Me._col_ID <> value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalAttachmentID", DbType:="Int NOT NULL")> _
    Public Property col_JournalAttachmentID() As Integer
        Get
            Return Me._col_JournalAttachmentID
        End Get
        Set(ByVal value As Integer)
            ' Throws ForeignKeyReferenceAlreadyHasValueException once tbl_JournalAttachment has
            ' been loaded or assigned; in that state only the association setter can change this
            ' key.
            If (Me._col_JournalAttachmentID <> value) Then
                If Me._tbl_JournalAttachment.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalAttachmentID = value
                Me.SendPropertyChanged("col_JournalAttachmentID")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountKeyEnumId", DbType:="Int")> _
    Public Property col_AccountKeyEnumId() As Nullable(Of Integer)
        Get
            Return Me._col_AccountKeyEnumId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats Nothing and Nothing as equal but Nothing and 0 as different,
            ' so going from Nothing to 0 counts as a change.
            If Not Me._col_AccountKeyEnumId.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_AccountKeyEnumId = value
                Me.SendPropertyChanged("col_AccountKeyEnumId")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountNumber", DbType:="NVarChar(10)")> _
    Public Property col_AccountNumber() As String
        Get
            Return Me._col_AccountNumber
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' Nothing versus "" and "A" versus "a" both count as changes.
            If Not String.Equals(Me._col_AccountNumber, value) Then
                Me.SendPropertyChanging()
                Me._col_AccountNumber = value
                Me.SendPropertyChanged("col_AccountNumber")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountName", DbType:="NVarChar(50)")> _
    Public Property col_AccountName() As String
        Get
            Return Me._col_AccountName
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._col_AccountName, value) Then
                Me.SendPropertyChanging()
                Me._col_AccountName = value
                Me.SendPropertyChanged("col_AccountName")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Amount", DbType:="Money NOT NULL")> _
    Public Property col_Amount() As Decimal
        Get
            Return Me._col_Amount
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores scale, so replacing 1.0 with 1.00 raises no events and the
            ' stored scale stays 1.0.
            If (Me._col_Amount <> value) Then
                Me.SendPropertyChanging()
                Me._col_Amount = value
                Me.SendPropertyChanged("col_Amount")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime NOT NULL")> _
    Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As Date)
            ' Date equality compares ticks only, so a value that differs only in Kind is treated
            ' as unchanged and not stored.
            If (Me._col_Date <> value) Then
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Discount", DbType:="Decimal(18,4)")> _
    Public Property col_Discount() As Nullable(Of Decimal)
        Get
            Return Me._col_Discount
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Not Me._col_Discount.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_Discount = value
                Me.SendPropertyChanged("col_Discount")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceCode", DbType:="Int")> _
    Public Property col_PriceCode() As Nullable(Of Integer)
        Get
            Return Me._col_PriceCode
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not Me._col_PriceCode.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_PriceCode = value
                Me.SendPropertyChanged("col_PriceCode")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PricePrUnit", DbType:="Money NOT NULL")> _
    Public Property col_PricePrUnit() As Decimal
        Get
            Return Me._col_PricePrUnit
        End Get
        Set(ByVal value As Decimal)
            If (Me._col_PricePrUnit <> value) Then
                Me.SendPropertyChanging()
                Me._col_PricePrUnit = value
                Me.SendPropertyChanged("col_PricePrUnit")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RowNumber", DbType:="Int NOT NULL")> _
    Public Property col_RowNumber() As Integer
        Get
            Return Me._col_RowNumber
        End Get
        Set(ByVal value As Integer)
            If (Me._col_RowNumber <> value) Then
                Me.SendPropertyChanging()
                Me._col_RowNumber = value
                Me.SendPropertyChanged("col_RowNumber")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SumIncludingTaxes", DbType:="Money NOT NULL")> _
    Public Property col_SumIncludingTaxes() As Decimal
        Get
            Return Me._col_SumIncludingTaxes
        End Get
        Set(ByVal value As Decimal)
            ' No code here derives this sum from col_Amount, col_PricePrUnit, col_Discount or
            ' col_TaxRate; each column is set on its own.
            If (Me._col_SumIncludingTaxes <> value) Then
                Me.SendPropertyChanging()
                Me._col_SumIncludingTaxes = value
                Me.SendPropertyChanged("col_SumIncludingTaxes")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TaxCode", DbType:="NVarChar(50)")> _
    Public Property col_TaxCode() As String
        Get
            Return Me._col_TaxCode
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._col_TaxCode, value) Then
                Me.SendPropertyChanging()
                Me._col_TaxCode = value
                Me.SendPropertyChanged("col_TaxCode")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TaxRate", DbType:="Decimal(18,4)")> _
    Public Property col_TaxRate() As Nullable(Of Decimal)
        Get
            Return Me._col_TaxRate
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Not Me._col_TaxRate.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_TaxRate = value
                Me.SendPropertyChanged("col_TaxRate")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Text", DbType:="NVarChar(250)")> _
    Public Property col_Text() As String
        Get
            Return Me._col_Text
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._col_Text, value) Then
                Me.SendPropertyChanging()
                Me._col_Text = value
                Me.SendPropertyChanged("col_Text")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserId", DbType:="Int NOT NULL")> _
    Public Property col_UserId() As Integer
        Get
            Return Me._col_UserId
        End Get
        Set(ByVal value As Integer)
            ' A value set here is overwritten with Security.User.UserId whenever OnValidate runs.
            If (Me._col_UserId <> value) Then
                Me.SendPropertyChanging()
                Me._col_UserId = value
                Me.SendPropertyChanged("col_UserId")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalId", DbType:="Int")> _
    Public Property col_JournalId() As Nullable(Of Integer)
        Get
            Return Me._col_JournalId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not Me._col_JournalId.Equals(value) Then
                ' Same lock as col_JournalAttachmentID: the key is frozen once the journal
                ' reference has been loaded or assigned.
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalId = value
                Me.SendPropertyChanged("col_JournalId")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RefBillSubId", DbType:="Int")> _
    Public Property col_RefBillSubId() As Nullable(Of Integer)
        Get
            Return Me._col_RefBillSubId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not Me._col_RefBillSubId.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_RefBillSubId = value
                Me.SendPropertyChanged("col_RefBillSubId")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalAttachment_tbl_InsuranceClaimConnectedBillRow", Storage:="_tbl_JournalAttachment", ThisKey:="col_JournalAttachmentID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_JournalAttachment() As tbl_JournalAttachment
        Get
            Return Me._tbl_JournalAttachment.Entity
        End Get
        Set(ByVal value As tbl_JournalAttachment)
            Dim previousValue As tbl_JournalAttachment = Me._tbl_JournalAttachment.Entity
            ' The body also runs when the values are equal but the reference was never loaded or
            ' assigned, so a first assignment of Nothing still marks it as assigned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_JournalAttachment.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' Entity is cleared before Remove, so a re-entrant assignment of Nothing
                    ' during Remove matches the current value and does nothing.
                    Me._tbl_JournalAttachment.Entity = Nothing
                    previousValue.tbl_InsuranceClaimConnectedBillRows.Remove(Me)
                End If
                Me._tbl_JournalAttachment.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InsuranceClaimConnectedBillRows.Add(Me)
                    ' Writes the backing field directly, skipping the key setter's lock and its
                    ' separate change events. If the parent is not inserted yet, its col_ID is 0
                    ' and that 0 is copied here.
                    Me._col_JournalAttachmentID = value.col_ID
                Else
                    ' Detaching sets the key to 0 because the column is Int NOT NULL and cannot
                    ' hold Nothing.
                    Me._col_JournalAttachmentID = 0
                End If
                Me.SendPropertyChanged("tbl_JournalAttachment")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Journal_tbl_InsuranceClaimConnectedBillRow", Storage:="_tbl_Journal", ThisKey:="col_JournalId", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set(ByVal value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            ' Same rule as the attachment association: runs on a real change or on the first
            ' assignment.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Journal.Entity = Nothing
                    previousValue.tbl_InsuranceClaimConnectedBillRows.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InsuranceClaimConnectedBillRows.Add(Me)
                    ' Copies the journal's col_ID into the backing field without raising a
                    ' col_JournalId change event.
                    Me._col_JournalId = value.col_ID
                Else
                    ' The key column is nullable, so detaching sets it back to Nothing rather than
                    ' 0.
                    Me._col_JournalId = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises only when there are subscribers and always passes the shared empty-name args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Creates fresh args with the given name; association setters pass the association name, so a
    ''' key updated through an association raises no event under the key column's name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

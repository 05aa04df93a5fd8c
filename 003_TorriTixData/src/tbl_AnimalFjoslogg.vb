' Maps one row of dbo.tbl_AnimalFjoslogg to a LINQ to SQL entity that holds dated cattle records
' such as cell counts, calving, insemination, pregnancy tests and teat sampling, with an optional
' link to a customer. Every column property setter follows the same pattern. It compares the new
' value with the stored one, calls SendPropertyChanging, writes the backing field and calls
' SendPropertyChanged with the property name. A data context watching these events can therefore
' track which rows changed and need updating. The customer is held twice, as the col_CustomerID
' key and as an EntityRef. The tbl_Customer setter keeps both in step and also updates the
' customer's tbl_AnimalFjosloggs collection.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel


<Table(Name:="dbo.tbl_AnimalFjoslogg")> _
Public Class tbl_AnimalFjoslogg
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Returns the identity key so that code working through EntityBase can read the row ID without
    ''' knowing this type; it stays 0 for a new row until the insert sets it.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging event
    ''' on every row, so no arguments object is allocated per change and listeners cannot learn
    ''' which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Backing fields are named in the Column attributes' Storage setting, so LINQ to SQL writes
    ''' them directly when loading rows, without running the setters or raising change events.
    ''' </summary>
    Private _col_ID As Integer

    ''' <summary>
    ''' Nullable fields match columns that allow NULL; Nothing here is saved as NULL, not as 0 or an
    ''' empty date.
    ''' </summary>
    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_AgeInMonthsHeifers As System.Nullable(Of Integer)

    Private _col_AnimalId As String

    Private _col_AnimalName As String

    Private _col_AssessmentDate As System.Nullable(Of Date)

    Private _col_BirthDateHeifers As System.Nullable(Of Date)

    Private _col_CellCount1Date As System.Nullable(Of Date)

    Private _col_CellCount1Result As System.Nullable(Of Integer)

    Private _col_CellCount2Date As System.Nullable(Of Date)

    Private _col_CellCount2Result As System.Nullable(Of Integer)

    Private _col_CellCount3Date As System.Nullable(Of Date)

    Private _col_CellCount3Result As System.Nullable(Of Integer)

    Private _col_CustomerID As System.Nullable(Of Integer)

    Private _col_DaysSinceLastCalfing As System.Nullable(Of Integer)

    Private _col_ExpectedCalfingDate As System.Nullable(Of Date)

    Private _col_FjosloggRequestId As System.Nullable(Of Integer)

    Private _col_InseminationPossibleFromDate As System.Nullable(Of Date)

    Private _col_LactationNrCows As System.Nullable(Of Integer)

    Private _col_LastCalfDateCow As System.Nullable(Of Date)

    Private _col_LastHealthEventDate As System.Nullable(Of Date)

    Private _col_LastHealthEventDiagnosesCode As System.Nullable(Of Integer)

    Private _col_LastInseminationDate As System.Nullable(Of Date)

    Private _col_PlannedDryCowDate As System.Nullable(Of Date)

    Private _col_PregnancyTestDate As System.Nullable(Of Date)

    Private _col_PregnancyTestFromDate As System.Nullable(Of Date)

    ''' <summary>
    ''' String fields default to Nothing, which is saved as NULL; an empty string is a different,
    ''' non-null value.
    ''' </summary>
    Private _col_PregnancyTestResult As String

    Private _col_ReInseminated As System.Nullable(Of Boolean)

    Private _col_TeatSamplingDate As System.Nullable(Of Date)

    Private _col_TeatSamplingLastDate As System.Nullable(Of Date)

    Private _col_TeatSamplingResult As String

    Private _col_OriginMarking As String

    ''' <summary>
    ''' Holds the loaded or assigned customer; it starts empty, and col_CustomerID cannot be changed
    ''' once it has a value.
    ''' </summary>
    Private _tbl_Customer As EntityRef(Of tbl_Customer)

    Public Sub New()
        MyBase.New()
        ' The EntityRef is created here so that HasLoadedOrAssignedValue and Entity can be read
        ' even on a row that was never given a customer.
        Me._tbl_Customer = New EntityRef(Of tbl_Customer)()
    End Sub

    ''' <summary>
    ''' The database creates the value on insert, and AutoSync OnInsert copies it back into _col_ID
    ''' after saving, so GetID returns the new key only after the insert has run.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Only a real change raises events, so assigning the same number twice leaves the row
            ' unmarked.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and Nothing versus any number as
            ' different, so changing 5 to Nothing counts as a change while Nothing to Nothing does
            ' not.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AgeInMonthsHeifers", DbType:="Int")>
    Public Property col_AgeInMonthsHeifers() As System.Nullable(Of Integer)
        Get
            Return Me._col_AgeInMonthsHeifers
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Same Nullable comparison as col_UserID; the setter does no range check on the age.
            If (Me._col_AgeInMonthsHeifers.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AgeInMonthsHeifers = value
                Me.SendPropertyChanged("col_AgeInMonthsHeifers")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The NVarChar length limits are not checked by the setters, so a string that is too long is
    ''' only found when the database receives it.
    ''' </summary>
    <Column(Storage:="_col_AnimalId", DbType:="NVarChar(4)")>
    Public Property col_AnimalId() As String
        Get
            Return Me._col_AnimalId
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and is ordinal and
            ' case-sensitive, so changing "Abc" to "abc" counts as a change, while Nothing to
            ' Nothing does not.
            If (String.Equals(Me._col_AnimalId, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AnimalId = value
                Me.SendPropertyChanged("col_AnimalId")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AnimalName", DbType:="NVarChar(100)")>
    Public Property col_AnimalName() As String
        Get
            Return Me._col_AnimalName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_AnimalName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AnimalName = value
                Me.SendPropertyChanged("col_AnimalName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime columns cannot hold dates before 1753, although a .NET Date can, so such a value is
    ''' accepted here and fails only when saved.
    ''' </summary>
    <Column(Storage:="_col_AssessmentDate", DbType:="DateTime")>
    Public Property col_AssessmentDate() As System.Nullable(Of Date)
        Get
            Return Me._col_AssessmentDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_AssessmentDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AssessmentDate = value
                Me.SendPropertyChanged("col_AssessmentDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_BirthDateHeifers", DbType:="DateTime")>
    Public Property col_BirthDateHeifers() As System.Nullable(Of Date)
        Get
            Return Me._col_BirthDateHeifers
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_BirthDateHeifers.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BirthDateHeifers = value
                Me.SendPropertyChanged("col_BirthDateHeifers")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The three cell-count readings are stored as independent date and result pairs; nothing ties
    ''' a result to its date, so either one can be set without the other.
    ''' </summary>
    <Column(Storage:="_col_CellCount1Date", DbType:="DateTime")>
    Public Property col_CellCount1Date() As System.Nullable(Of Date)
        Get
            Return Me._col_CellCount1Date
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_CellCount1Date.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CellCount1Date = value
                Me.SendPropertyChanged("col_CellCount1Date")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Results are plain integers with no unit or range enforced by the setter.
    ''' </summary>
    <Column(Storage:="_col_CellCount1Result", DbType:="Int")>
    Public Property col_CellCount1Result() As System.Nullable(Of Integer)
        Get
            Return Me._col_CellCount1Result
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_CellCount1Result.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CellCount1Result = value
                Me.SendPropertyChanged("col_CellCount1Result")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CellCount2Date", DbType:="DateTime")>
    Public Property col_CellCount2Date() As System.Nullable(Of Date)
        Get
            Return Me._col_CellCount2Date
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_CellCount2Date.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CellCount2Date = value
                Me.SendPropertyChanged("col_CellCount2Date")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CellCount2Result", DbType:="Int")>
    Public Property col_CellCount2Result() As System.Nullable(Of Integer)
        Get
            Return Me._col_CellCount2Result
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_CellCount2Result.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CellCount2Result = value
                Me.SendPropertyChanged("col_CellCount2Result")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CellCount3Date", DbType:="DateTime")>
    Public Property col_CellCount3Date() As System.Nullable(Of Date)
        Get
            Return Me._col_CellCount3Date
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_CellCount3Date.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CellCount3Date = value
                Me.SendPropertyChanged("col_CellCount3Date")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CellCount3Result", DbType:="Int")>
    Public Property col_CellCount3Result() As System.Nullable(Of Integer)
        Get
            Return Me._col_CellCount3Result
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_CellCount3Result.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CellCount3Result = value
                Me.SendPropertyChanged("col_CellCount3Result")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The key is stored directly only while no customer entity is loaded or assigned; after that,
    ''' changing the customer has to go through tbl_Customer.
    ''' </summary>
    <Column(Storage:="_col_CustomerID", DbType:="Int")>
    Public Property col_CustomerID() As System.Nullable(Of Integer)
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' The exception check runs only when the value really differs, so setting the same ID
            ' again is allowed even when a customer is loaded.
            If (Me._col_CustomerID.Equals(value) = False) Then
                If Me._tbl_Customer.HasLoadedOrAssignedValue Then
                    ' Throwing instead of updating stops the key from pointing at one customer
                    ' while the reference still holds another, which would leave the association
                    ' inconsistent.
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                ' Change events are raised only after the guard, so a rejected change leaves no
                ' partial notification.
                Me.SendPropertyChanging()
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DaysSinceLastCalfing", DbType:="Int")>
    Public Property col_DaysSinceLastCalfing() As System.Nullable(Of Integer)
        Get
            Return Me._col_DaysSinceLastCalfing
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_DaysSinceLastCalfing.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DaysSinceLastCalfing = value
                Me.SendPropertyChanged("col_DaysSinceLastCalfing")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ExpectedCalfingDate", DbType:="DateTime")>
    Public Property col_ExpectedCalfingDate() As System.Nullable(Of Date)
        Get
            Return Me._col_ExpectedCalfingDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_ExpectedCalfingDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ExpectedCalfingDate = value
                Me.SendPropertyChanged("col_ExpectedCalfingDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as a plain nullable key with no association on this class, so setting it never checks
    ''' that the request exists.
    ''' </summary>
    <Column(Storage:="_col_FjosloggRequestId", DbType:="Int")>
    Public Property col_FjosloggRequestId() As System.Nullable(Of Integer)
        Get
            Return Me._col_FjosloggRequestId
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_FjosloggRequestId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_FjosloggRequestId = value
                Me.SendPropertyChanged("col_FjosloggRequestId")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InseminationPossibleFromDate", DbType:="DateTime")>
    Public Property col_InseminationPossibleFromDate() As System.Nullable(Of Date)
        Get
            Return Me._col_InseminationPossibleFromDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_InseminationPossibleFromDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InseminationPossibleFromDate = value
                Me.SendPropertyChanged("col_InseminationPossibleFromDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike col_CustomerID, this and the other integer columns have no foreign-key guard and can
    ''' be changed at any time.
    ''' </summary>
    <Column(Storage:="_col_LactationNrCows", DbType:="Int")>
    Public Property col_LactationNrCows() As System.Nullable(Of Integer)
        Get
            Return Me._col_LactationNrCows
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_LactationNrCows.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LactationNrCows = value
                Me.SendPropertyChanged("col_LactationNrCows")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LastCalfDateCow", DbType:="DateTime")>
    Public Property col_LastCalfDateCow() As System.Nullable(Of Date)
        Get
            Return Me._col_LastCalfDateCow
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_LastCalfDateCow.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LastCalfDateCow = value
                Me.SendPropertyChanged("col_LastCalfDateCow")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LastHealthEventDate", DbType:="DateTime")>
    Public Property col_LastHealthEventDate() As System.Nullable(Of Date)
        Get
            Return Me._col_LastHealthEventDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_LastHealthEventDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LastHealthEventDate = value
                Me.SendPropertyChanged("col_LastHealthEventDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LastHealthEventDiagnosesCode", DbType:="Int")>
    Public Property col_LastHealthEventDiagnosesCode() As System.Nullable(Of Integer)
        Get
            Return Me._col_LastHealthEventDiagnosesCode
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_LastHealthEventDiagnosesCode.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LastHealthEventDiagnosesCode = value
                Me.SendPropertyChanged("col_LastHealthEventDiagnosesCode")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LastInseminationDate", DbType:="DateTime")>
    Public Property col_LastInseminationDate() As System.Nullable(Of Date)
        Get
            Return Me._col_LastInseminationDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_LastInseminationDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LastInseminationDate = value
                Me.SendPropertyChanged("col_LastInseminationDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PlannedDryCowDate", DbType:="DateTime")>
    Public Property col_PlannedDryCowDate() As System.Nullable(Of Date)
        Get
            Return Me._col_PlannedDryCowDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_PlannedDryCowDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PlannedDryCowDate = value
                Me.SendPropertyChanged("col_PlannedDryCowDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PregnancyTestDate", DbType:="DateTime")>
    Public Property col_PregnancyTestDate() As System.Nullable(Of Date)
        Get
            Return Me._col_PregnancyTestDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_PregnancyTestDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PregnancyTestDate = value
                Me.SendPropertyChanged("col_PregnancyTestDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PregnancyTestFromDate", DbType:="DateTime")>
    Public Property col_PregnancyTestFromDate() As System.Nullable(Of Date)
        Get
            Return Me._col_PregnancyTestFromDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_PregnancyTestFromDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PregnancyTestFromDate = value
                Me.SendPropertyChanged("col_PregnancyTestFromDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PregnancyTestResult", DbType:="NVarChar(100)")>
    Public Property col_PregnancyTestResult() As String
        Get
            Return Me._col_PregnancyTestResult
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PregnancyTestResult, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PregnancyTestResult = value
                Me.SendPropertyChanged("col_PregnancyTestResult")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Boolean gives three states: True, False and Nothing (NULL, not recorded); Nothing
    ''' does not equal False in the comparison.
    ''' </summary>
    <Column(Storage:="_col_ReInseminated", DbType:="Bit")>
    Public Property col_ReInseminated() As System.Nullable(Of Boolean)
        Get
            Return Me._col_ReInseminated
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._col_ReInseminated.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ReInseminated = value
                Me.SendPropertyChanged("col_ReInseminated")
            End If
        End Set
    End Property

    <Column(Storage:="_col_TeatSamplingDate", DbType:="DateTime")>
    Public Property col_TeatSamplingDate() As System.Nullable(Of Date)
        Get
            Return Me._col_TeatSamplingDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_TeatSamplingDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TeatSamplingDate = value
                Me.SendPropertyChanged("col_TeatSamplingDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_TeatSamplingLastDate", DbType:="DateTime")>
    Public Property col_TeatSamplingLastDate() As System.Nullable(Of Date)
        Get
            Return Me._col_TeatSamplingLastDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_TeatSamplingLastDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TeatSamplingLastDate = value
                Me.SendPropertyChanged("col_TeatSamplingLastDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_TeatSamplingResult", DbType:="NVarChar(100)")>
    Public Property col_TeatSamplingResult() As String
        Get
            Return Me._col_TeatSamplingResult
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_TeatSamplingResult, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TeatSamplingResult = value
                Me.SendPropertyChanged("col_TeatSamplingResult")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Fifty characters is the shortest text limit after col_AnimalId; the setter does not enforce
    ''' it.
    ''' </summary>
    <Column(Storage:="_col_OriginMarking", DbType:="NVarChar(50)")>
    Public Property col_OriginMarking() As String
        Get
            Return Me._col_OriginMarking
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_OriginMarking, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_OriginMarking = value
                Me.SendPropertyChanged("col_OriginMarking")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Ties col_CustomerID on this row to col_ID on tbl_Customer, and IsForeignKey marks this side
    ''' as the one holding the key.
    ''' </summary>
    <Association(Name:="tbl_Customer_tbl_AnimalFjoslogg", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Customer() As tbl_Customer
        Get
            Return Me._tbl_Customer.Entity
        End Get
        Set(ByVal value As tbl_Customer)
            Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
            ' The setter continues when the customer differs, or when the reference has never been
            ' loaded or assigned, so even a first assignment of Nothing marks the reference as
            ' set.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Clearing the reference before removing this row from the old customer's
                ' collection means the old link is already gone while that collection changes.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Customer.Entity = Nothing
                    previousValue.tbl_AnimalFjosloggs.Remove(Me)
                End If
                ' The new entity is assigned before it is added to the new customer's collection,
                ' so that collection sees this row already pointing at the new customer.
                Me._tbl_Customer.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_AnimalFjosloggs.Add(Me)
                    ' The key is copied from the customer's current col_ID; for a customer not yet
                    ' inserted this may still be 0 until that insert runs.
                    Me._col_CustomerID = value.col_ID
                Else
                    ' Writing the field directly skips col_CustomerID's guard, which would throw
                    ' because the reference now has an assigned value, and also skips its own
                    ' change events.
                    Me._col_CustomerID = CType(Nothing, Nullable(Of Integer))
                End If
                ' Only "tbl_Customer" is announced, although col_CustomerID changed too, so a
                ' listener watching only col_CustomerID is not told about this change.
                Me.SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Listeners are usually change trackers; events are raised only from the Send methods below,
    ''' never by the backing-field writes done when rows are loaded.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden backing field of the event; the check skips raising
        ' it when no listener is attached.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, tbl_AnimalFjoslogg.emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Overridable, so a derived class can add work on every change, but every setter depends on
    ''' these two methods being called in order: changing, then changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            ' A new arguments object is created on each call because it carries the property name,
            ' unlike the shared empty object used for PropertyChanging.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

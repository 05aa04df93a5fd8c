' Maps rows of several database views, and one reporting object, to plain LINQ to SQL classes so
' that queries can return typed objects. Each class carries a Table attribute naming its source.
' Each column is a private field paired with a property whose Column attribute names that field as
' Storage, so LINQ to SQL fills the fields directly when it loads a row. Setters assign only when
' the new value differs. No column anywhere is marked IsPrimaryKey, so LINQ to SQL treats every
' type here as read-only for inserts, updates and deletes, and setters change only the object in
' memory.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq


''' <summary>
''' The Table name must match the view exactly, schema included, because LINQ to SQL puts it
''' straight into the FROM clause of the SQL it generates. Renaming the class does not change which
''' view is queried.
''' </summary>
<Table(Name:="dbo.View_CustomerDenormalized")> _
Public Class View_CustomerDenormalized

    ''' <summary>
    ''' Every column in this class has a backing field like this one. LINQ to SQL writes it through
    ''' the Storage setting, so property setter code does not run while a row is loaded.
    ''' </summary>
    Private _col_ID As Integer

    Private _Type As String

    Private _PreferredVeterinary As String

    Private _City As String

    Private _PostalCode As String

    Private _col_Address As String

    ''' <summary>
    ''' Nullable DateTime, so a SQL NULL in the view arrives as Nothing rather than as
    ''' Date.MinValue.
    ''' </summary>
    Private _col_BirthDate As System.Nullable(Of Date)

    Private _col_Comment As String

    Private _col_Customer As String

    Private _col_CustomerNumber As System.Nullable(Of Integer)

    Private _col_FirstName As String

    Private _col_IsAllowedCredit As System.Nullable(Of Boolean)

    Private _col_IsGoldCustomer As System.Nullable(Of Boolean)

    Private _col_IsImportantMessage As System.Nullable(Of Boolean)

    Private _col_IsInActive As System.Nullable(Of Boolean)

    Private _col_LastName As String

    Private _col_RDate As System.Nullable(Of Date)

    Private _col_Revenue As System.Nullable(Of Decimal)

    Private _col_RevenueUDate As System.Nullable(Of Date)

    Private _col_UDate As System.Nullable(Of Date)

    Private _col_VisitAddress As String

    Private _col_IsUsingSMSAsCommunication As System.Nullable(Of Boolean)

    Private _col_IsUsingEmailAsCommunication As System.Nullable(Of Boolean)

    Private _col_IsUsingLetterAsCommunication As System.Nullable(Of Boolean)

    Private _col_OrgNumber As String

    Private _col_UserID As System.Nullable(Of Integer)

    ''' <summary>
    ''' LINQ to SQL needs a public parameterless constructor to create an instance before it copies
    ''' column values into the Storage fields.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' IsDbGenerated tells LINQ to SQL the server produces this value, so it is never sent on
    ''' insert. AutoSync.Always asks for it to be read back after both inserts and updates. With no
    ''' primary key on the class, neither write path is used.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Assigns only when the value changes, so setting 7 over an existing 7 leaves the
            ' field untouched. Comparing with = on Integer cannot fail, because the field type
            ' cannot hold Nothing.
            If ((Me._col_ID = value) = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <Column(Storage:="_Type", DbType:="NVarChar(50)")> _
    Public Property Type() As String
        Get
            Return Me._Type
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side: Nothing against Nothing
            ' counts as equal and is skipped, while Nothing against "" counts as different and is
            ' stored. The comparison is ordinal and case-sensitive, so "abc" replacing "ABC" is
            ' stored.
            If (String.Equals(Me._Type, value) = False) Then
                Me._Type = value
            End If
        End Set
    End Property

    <Column(Storage:="_PreferredVeterinary", DbType:="NVarChar(100)")> _
    Public Property PreferredVeterinary() As String
        Get
            Return Me._PreferredVeterinary
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PreferredVeterinary, value) = False) Then
                Me._PreferredVeterinary = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(30) states the column width for SQL generation only. The property accepts longer
    ''' strings without complaint.
    ''' </summary>
    <Column(Storage:="_City", DbType:="NVarChar(30)")> _
    Public Property City() As String
        Get
            Return Me._City
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._City, value) = False) Then
                Me._City = value
            End If
        End Set
    End Property

    <Column(Storage:="_PostalCode", DbType:="NVarChar(10)")> _
    Public Property PostalCode() As String
        Get
            Return Me._PostalCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PostalCode, value) = False) Then
                Me._PostalCode = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Address", DbType:="NVarChar(200)")> _
    Public Property col_Address() As String
        Get
            Return Me._col_Address
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Address, value) = False) Then
                Me._col_Address = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_BirthDate", DbType:="DateTime")> _
    Public Property col_BirthDate() As System.Nullable(Of Date)
        Get
            Return Me._col_BirthDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Nullable(Of Date).Equals is safe to call when the field holds Nothing. Two empty
            ' values count as equal, and an empty value against any date counts as different. Two
            ' dates compare by ticks only, so the same instant with a different Kind is not stored
            ' again.
            If (Me._col_BirthDate.Equals(value) = False) Then
                Me._col_BirthDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")> _
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me._col_Comment = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other strings in this class, this column is declared non-nullable in both DbType
    ''' and CanBeNull. Query translation therefore assumes no NULLs in this column.
    ''' </summary>
    <Column(Storage:="_col_Customer", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property col_Customer() As String
        Get
            Return Me._col_Customer
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Customer, value) = False) Then
                Me._col_Customer = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Integer, and a separate column from col_ID, so a row may have an ID but no number.
    ''' Code reading it must check HasValue first.
    ''' </summary>
    <Column(Storage:="_col_CustomerNumber", DbType:="Int")> _
    Public Property col_CustomerNumber() As System.Nullable(Of Integer)
        Get
            Return Me._col_CustomerNumber
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_CustomerNumber.Equals(value) = False) Then
                Me._col_CustomerNumber = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_FirstName", DbType:="NVarChar(50)")> _
    Public Property col_FirstName() As String
        Get
            Return Me._col_FirstName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_FirstName, value) = False) Then
                Me._col_FirstName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A SQL Bit maps to Nullable(Of Boolean). There are three states: True, False and Nothing for
    ''' NULL. A test such as If col_IsAllowedCredit Then treats Nothing as not True.
    ''' </summary>
    <Column(Storage:="_col_IsAllowedCredit", DbType:="Bit")> _
    Public Property col_IsAllowedCredit() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsAllowedCredit
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._col_IsAllowedCredit.Equals(value) = False) Then
                Me._col_IsAllowedCredit = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsGoldCustomer", DbType:="Bit")> _
    Public Property col_IsGoldCustomer() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsGoldCustomer
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._col_IsGoldCustomer.Equals(value) = False) Then
                Me._col_IsGoldCustomer = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsImportantMessage", DbType:="Bit")> _
    Public Property col_IsImportantMessage() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsImportantMessage
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._col_IsImportantMessage.Equals(value) = False) Then
                Me._col_IsImportantMessage = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same three-state Bit rule as the other flags here. In this view the name is
    ''' spelled IsInActive, while the sale item view uses IsInactive with an Integer type.
    ''' </summary>
    <Column(Storage:="_col_IsInActive", DbType:="Bit")> _
    Public Property col_IsInActive() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsInActive
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._col_IsInActive.Equals(value) = False) Then
                Me._col_IsInActive = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_LastName", DbType:="NVarChar(50)")> _
    Public Property col_LastName() As String
        Get
            Return Me._col_LastName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_LastName, value) = False) Then
                Me._col_LastName = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime")> _
    Public Property col_RDate() As System.Nullable(Of Date)
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_RDate.Equals(value) = False) Then
                Me._col_RDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Money arrives as Decimal. Nullable(Of Decimal).Equals compares numerically, so 10.5D
    ''' against a stored 10.50D counts as equal and the field keeps its original scale.
    ''' </summary>
    <Column(Storage:="_col_Revenue", DbType:="Money")> _
    Public Property col_Revenue() As System.Nullable(Of Decimal)
        Get
            Return Me._col_Revenue
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_Revenue.Equals(value) = False) Then
                Me._col_Revenue = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_RevenueUDate", DbType:="DateTime")> _
    Public Property col_RevenueUDate() As System.Nullable(Of Date)
        Get
            Return Me._col_RevenueUDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_RevenueUDate.Equals(value) = False) Then
                Me._col_RevenueUDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_UDate", DbType:="DateTime")> _
    Public Property col_UDate() As System.Nullable(Of Date)
        Get
            Return Me._col_UDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_UDate.Equals(value) = False) Then
                Me._col_UDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' At NVarChar(50), this is much narrower than col_Address at NVarChar(200), even though both
    ''' hold address text.
    ''' </summary>
    <Column(Storage:="_col_VisitAddress", DbType:="NVarChar(50)")> _
    Public Property col_VisitAddress() As String
        Get
            Return Me._col_VisitAddress
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_VisitAddress, value) = False) Then
                Me._col_VisitAddress = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' One of three separate nullable Bit columns for SMS, email and letter. Nothing here ties them
    ''' together, so any mix of True, False and Nothing can appear.
    ''' </summary>
    <Column(Storage:="_col_IsUsingSMSAsCommunication", DbType:="Bit")> _
    Public Property col_IsUsingSMSAsCommunication() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsUsingSMSAsCommunication
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._col_IsUsingSMSAsCommunication.Equals(value) = False) Then
                Me._col_IsUsingSMSAsCommunication = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsUsingEmailAsCommunication", DbType:="Bit")> _
    Public Property col_IsUsingEmailAsCommunication() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsUsingEmailAsCommunication
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._col_IsUsingEmailAsCommunication.Equals(value) = False) Then
                Me._col_IsUsingEmailAsCommunication = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsUsingLetterAsCommunication", DbType:="Bit")> _
    Public Property col_IsUsingLetterAsCommunication() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsUsingLetterAsCommunication
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._col_IsUsingLetterAsCommunication.Equals(value) = False) Then
                Me._col_IsUsingLetterAsCommunication = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_OrgNumber", DbType:="NVarChar(30)")> _
    Public Property col_OrgNumber() As String
        Get
            Return Me._col_OrgNumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_OrgNumber, value) = False) Then
                Me._col_OrgNumber = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable here, while the journal view declares its col_UserID as a non-nullable Integer.
    ''' Code that joins the two must handle the type difference.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me._col_UserID = value
            End If
        End Set
    End Property

End Class

''' <summary>
''' A second view class. Its col_ID has no IsDbGenerated or AutoSync, so LINQ to SQL treats the
''' value as ordinary data.
''' </summary>
<Table(Name:="dbo.View_Hospitality")> _
Public Class View_Hospitality

    Private _col_ID As Integer

    ''' <summary>
    ''' Non-nullable Integer, so every row in the view must supply this column. A NULL could not be
    ''' placed in the field.
    ''' </summary>
    Private _col_AnimalID As Integer

    Private _col_Comment As String

    Private _col_BoxName As String

    Private _col_StableName As String

    ''' <summary>
    ''' The start date is a plain Date and so is always present. The end date below is Nullable, so
    ''' a row may have a start without an end.
    ''' </summary>
    Private _col_StartDate As Date

    Private _col_EndDate As System.Nullable(Of Date)

    ''' <summary>
    ''' Read from the view as a ready-made nullable Int. No code in this class derives it from the
    ''' start or end date.
    ''' </summary>
    Private _col_DaysSinceAdmission As System.Nullable(Of Integer)

    Private _col_UserID As System.Nullable(Of Integer)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Int NOT NULL with no generation flags, unlike the customer view's col_ID.
    ''' </summary>
    <Column(Storage:="_col_ID", DbType:="Int NOT NULL")> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AnimalID", DbType:="Int NOT NULL")> _
    Public Property col_AnimalID() As Integer
        Get
            Return Me._col_AnimalID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AnimalID = value) = False) Then
                Me._col_AnimalID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")> _
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me._col_Comment = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both name columns are NOT NULL with CanBeNull False, so queries filtering on them assume a
    ''' value is always present.
    ''' </summary>
    <Column(Storage:="_col_BoxName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_BoxName() As String
        Get
            Return Me._col_BoxName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_BoxName, value) = False) Then
                Me._col_BoxName = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_StableName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_StableName() As String
        Get
            Return Me._col_StableName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_StableName, value) = False) Then
                Me._col_StableName = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_StartDate", DbType:="DateTime NOT NULL")> _
    Public Property col_StartDate() As Date
        Get
            Return Me._col_StartDate
        End Get
        Set(ByVal value As Date)
            ' DateTime = compares ticks only and ignores Kind. A Local and an Unspecified Date
            ' holding the same ticks count as equal, so the assignment is skipped and the old Kind
            ' is kept.
            If ((Me._col_StartDate = value) = False) Then
                Me._col_StartDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_EndDate", DbType:="DateTime")> _
    Public Property col_EndDate() As System.Nullable(Of Date)
        Get
            Return Me._col_EndDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_EndDate.Equals(value) = False) Then
                Me._col_EndDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_DaysSinceAdmission", DbType:="Int")> _
    Public Property col_DaysSinceAdmission() As System.Nullable(Of Integer)
        Get
            Return Me._col_DaysSinceAdmission
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_DaysSinceAdmission.Equals(value) = False) Then
                Me._col_DaysSinceAdmission = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me._col_UserID = value
            End If
        End Set
    End Property

End Class

''' <summary>
''' Maps the journal view. Several columns that are nullable in the other view classes are
''' non-nullable value types here.
''' </summary>
<Table(Name:="dbo.View_JournalDenormalized_NO")> _
Public Class View_JournalDenormalized_NO

    Private _col_ID As Integer

    ''' <summary>
    ''' The journal identifier is text up to 72 characters, separate from the numeric col_ID key.
    ''' </summary>
    Private _col_JournalID As String

    Private _col_Status As String

    Private _col_AnimalID As Integer

    Private _col_DepartmentID As Integer

    Private _col_UserID As Integer

    Private _col_Date As System.Nullable(Of Date)

    Private _col_RDate As Date

    Private _col_Student As String

    Private _col_UDate As Date

    Private _col_VisitID As System.Nullable(Of Integer)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Declares the same server-generated, always-synced identity as the customer view's col_ID.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_JournalID", DbType:="NVarChar(72)")> _
    Public Property col_JournalID() As String
        Get
            Return Me._col_JournalID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_JournalID, value) = False) Then
                Me._col_JournalID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Status", DbType:="NVarChar(50)")> _
    Public Property col_Status() As String
        Get
            Return Me._col_Status
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Status, value) = False) Then
                Me._col_Status = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AnimalID", DbType:="Int NOT NULL")> _
    Public Property col_AnimalID() As Integer
        Get
            Return Me._col_AnimalID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AnimalID = value) = False) Then
                Me._col_AnimalID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")> _
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_DepartmentID = value) = False) Then
                Me._col_DepartmentID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable Integer, unlike col_UserID in the other views. A user reference is expected on
    ''' every journal row.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UserID = value) = False) Then
                Me._col_UserID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' col_Date may be Nothing, while col_RDate and col_UDate below are NOT NULL plain Dates in
    ''' this class. In the customer view the same two names are nullable.
    ''' </summary>
    <Column(Storage:="_col_Date", DbType:="DateTime")> _
    Public Property col_Date() As System.Nullable(Of Date)
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_Date.Equals(value) = False) Then
                Me._col_Date = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            ' Checks inequality by ticks, as the other Date setters do. Reassigning the same
            ' instant is skipped.
            If ((Me._col_RDate = value) = False) Then
                Me._col_RDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Student", DbType:="NVarChar(50)")> _
    Public Property col_Student() As String
        Get
            Return Me._col_Student
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Student, value) = False) Then
                Me._col_Student = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_UDate", DbType:="DateTime NOT NULL")> _
    Public Property col_UDate() As Date
        Get
            Return Me._col_UDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_UDate = value) = False) Then
                Me._col_UDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Integer, so a journal row may have no linked visit. Callers must test HasValue
    ''' before reading Value.
    ''' </summary>
    <Column(Storage:="_col_VisitID", DbType:="Int")> _
    Public Property col_VisitID() As System.Nullable(Of Integer)
        Get
            Return Me._col_VisitID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_VisitID.Equals(value) = False) Then
                Me._col_VisitID = value
            End If
        End Set
    End Property

End Class

''' <summary>
''' Maps the sale item view. A non-nullable price and name sit beside nullable department, account
''' and user references.
''' </summary>
<Table(Name:="dbo.View_SaleItemDenormalized")> _
Public Class View_SaleItemDenormalized

    Private _col_ID As Integer

    Private _col_DepartmentID As System.Nullable(Of Integer)

    Private _col_AccountID As System.Nullable(Of Integer)

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_Barcode As String

    Private _col_Comment As String

    Private _col_ItemName As String

    Private _col_ItemNo As String

    ''' <summary>
    ''' This flag is an Int NOT NULL mapped to Integer rather than a Bit mapped to Boolean. Callers
    ''' compare it as a number, and If col_IsInactive Then follows VB's rule that any non-zero value
    ''' is True.
    ''' </summary>
    Private _col_IsInactive As Integer

    Private _col_ArticleGroup As String

    Private _col_PriceGroup As String

    Private _col_SellingPrice As Decimal

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_col_ID", DbType:="Int NOT NULL")> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int")> _
    Public Property col_DepartmentID() As System.Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_DepartmentID.Equals(value) = False) Then
                Me._col_DepartmentID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountID", DbType:="Int")> _
    Public Property col_AccountID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AccountID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_AccountID.Equals(value) = False) Then
                Me._col_AccountID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me._col_UserID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(20) for barcodes. Kept as text, so leading zeros and non-digit characters survive.
    ''' </summary>
    <Column(Storage:="_col_Barcode", DbType:="NVarChar(20)")> _
    Public Property col_Barcode() As String
        Get
            Return Me._col_Barcode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Barcode, value) = False) Then
                Me._col_Barcode = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")> _
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me._col_Comment = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Item name and price group are the only NOT NULL strings in this class. The item number,
    ''' barcode and article group may all be Nothing.
    ''' </summary>
    <Column(Storage:="_col_ItemName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property col_ItemName() As String
        Get
            Return Me._col_ItemName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ItemName, value) = False) Then
                Me._col_ItemName = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_ItemNo", DbType:="NVarChar(50)")> _
    Public Property col_ItemNo() As String
        Get
            Return Me._col_ItemNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ItemNo, value) = False) Then
                Me._col_ItemNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsInactive", DbType:="Int NOT NULL")> _
    Public Property col_IsInactive() As Integer
        Get
            Return Me._col_IsInactive
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsInactive = value) = False) Then
                Me._col_IsInactive = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_ArticleGroup", DbType:="NVarChar(200)")> _
    Public Property col_ArticleGroup() As String
        Get
            Return Me._col_ArticleGroup
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ArticleGroup, value) = False) Then
                Me._col_ArticleGroup = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL here, so every sale item row carries a price group name even when the article group
    ''' is Nothing.
    ''' </summary>
    <Column(Storage:="_col_PriceGroup", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_PriceGroup() As String
        Get
            Return Me._col_PriceGroup
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PriceGroup, value) = False) Then
                Me._col_PriceGroup = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL maps to plain Decimal, so a missing price cannot be told apart from 0D in
    ''' memory. Decimal = is numeric, so setting 99.00D over 99D is skipped.
    ''' </summary>
    <Column(Storage:="_col_SellingPrice", DbType:="Money NOT NULL")> _
    Public Property col_SellingPrice() As Decimal
        Get
            Return Me._col_SellingPrice
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_SellingPrice = value) = False) Then
                Me._col_SellingPrice = value
            End If
        End Set
    End Property

End Class

''' <summary>
''' Maps the user view. Several yes/no style columns here are Int rather than Bit, and some are
''' nullable while others are not.
''' </summary>
<Table(Name:="dbo.View_UsersDenormalized_NO")> _
Public Class View_UsersDenormalized_NO

    Private _col_ID As Integer

    Private _col_LanguageCode As String

    Private _col_UserID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Nullable Integer rather than Boolean. Its siblings col_IsStudent, col_IsEconomicResponsible
    ''' and col_IsResponsiblePersonal are non-nullable Integers, so each needs its own kind of test.
    ''' </summary>
    Private _col_IsSystemAdministrator As System.Nullable(Of Integer)

    Private _col_UserRoleName As String

    Private _col_IsStudent As Integer

    Private _col_Title As String

    Private _col_Type As String

    Private _col_ZipCode As String

    Private _col_City As String

    Private _col_Address As String

    Private _col_Comment As String

    Private _col_EndDate As System.Nullable(Of Date)

    Private _col_IsEconomicResponsible As Integer

    Private _col_IsResponsiblePersonal As Integer

    Private _col_Name As String

    Private _col_StartDate As System.Nullable(Of Date)

    Private _col_UserName As String

    Private _col_VisitAddress As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_col_ID", DbType:="Int NOT NULL")> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(5) limits the stored code to five characters on the database side. The setter does
    ''' not check length.
    ''' </summary>
    <Column(Storage:="_col_LanguageCode", DbType:="NVarChar(5)")> _
    Public Property col_LanguageCode() As String
        Get
            Return Me._col_LanguageCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_LanguageCode, value) = False) Then
                Me._col_LanguageCode = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me._col_UserID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsSystemAdministrator", DbType:="Int")> _
    Public Property col_IsSystemAdministrator() As System.Nullable(Of Integer)
        Get
            Return Me._col_IsSystemAdministrator
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_IsSystemAdministrator.Equals(value) = False) Then
                Me._col_IsSystemAdministrator = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserRoleName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_UserRoleName() As String
        Get
            Return Me._col_UserRoleName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_UserRoleName, value) = False) Then
                Me._col_UserRoleName = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsStudent", DbType:="Int NOT NULL")> _
    Public Property col_IsStudent() As Integer
        Get
            Return Me._col_IsStudent
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsStudent = value) = False) Then
                Me._col_IsStudent = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Title", DbType:="NVarChar(50)")> _
    Public Property col_Title() As String
        Get
            Return Me._col_Title
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Title, value) = False) Then
                Me._col_Title = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Type", DbType:="NVarChar(50)")> _
    Public Property col_Type() As String
        Get
            Return Me._col_Type
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Type, value) = False) Then
                Me._col_Type = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Zip code and city are NOT NULL in this view, while the customer view's PostalCode and City
    ''' are nullable.
    ''' </summary>
    <Column(Storage:="_col_ZipCode", DbType:="NVarChar(10) NOT NULL", CanBeNull:=False)> _
    Public Property col_ZipCode() As String
        Get
            Return Me._col_ZipCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ZipCode, value) = False) Then
                Me._col_ZipCode = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_City", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False)> _
    Public Property col_City() As String
        Get
            Return Me._col_City
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_City, value) = False) Then
                Me._col_City = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' At NVarChar(1000), this is wider than the address columns in the customer view.
    ''' </summary>
    <Column(Storage:="_col_Address", DbType:="NVarChar(1000)")> _
    Public Property col_Address() As String
        Get
            Return Me._col_Address
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Address, value) = False) Then
                Me._col_Address = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")> _
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me._col_Comment = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_EndDate", DbType:="DateTime")> _
    Public Property col_EndDate() As System.Nullable(Of Date)
        Get
            Return Me._col_EndDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_EndDate.Equals(value) = False) Then
                Me._col_EndDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsEconomicResponsible", DbType:="Int NOT NULL")> _
    Public Property col_IsEconomicResponsible() As Integer
        Get
            Return Me._col_IsEconomicResponsible
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsEconomicResponsible = value) = False) Then
                Me._col_IsEconomicResponsible = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsResponsiblePersonal", DbType:="Int NOT NULL")> _
    Public Property col_IsResponsiblePersonal() As Integer
        Get
            Return Me._col_IsResponsiblePersonal
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsResponsiblePersonal = value) = False) Then
                Me._col_IsResponsiblePersonal = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Name", DbType:="NVarChar(100)")> _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Name, value) = False) Then
                Me._col_Name = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_StartDate", DbType:="DateTime")> _
    Public Property col_StartDate() As System.Nullable(Of Date)
        Get
            Return Me._col_StartDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_StartDate.Equals(value) = False) Then
                Me._col_StartDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared NOT NULL with CanBeNull False, so a user name is expected on every row, while
    ''' col_Name may be Nothing.
    ''' </summary>
    <Column(Storage:="_col_UserName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_UserName() As String
        Get
            Return Me._col_UserName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_UserName, value) = False) Then
                Me._col_UserName = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_VisitAddress", DbType:="NVarChar(50)")> _
    Public Property col_VisitAddress() As String
        Get
            Return Me._col_VisitAddress
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_VisitAddress, value) = False) Then
                Me._col_VisitAddress = value
            End If
        End Set
    End Property

End Class

''' <summary>
''' Targets an object in the Reports schema whose name starts with an underscore. The square
''' brackets quote that name in the generated SQL. The class name repeats it as is.
''' </summary>
<Table(Name:="Reports.[_Kundeomsetning]")> _
Public Class _Kundeomsetning

    ''' <summary>
    ''' Field and property names replace the spaces in the database column names with underscores.
    ''' The real column name is given separately through the Column attribute's Name.
    ''' </summary>
    Private _Kunde_Fullt_navn As String

    Private _Salg_Total_uten_mva_Sum As System.Nullable(Of Decimal)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Name overrides the default of using the property name as the column. The brackets are needed
    ''' because the column name contains spaces. Without Name, LINQ to SQL would look for a column
    ''' spelled like the property.
    ''' </summary>
    <Column(Name:="[Kunde Fullt navn]", Storage:="_Kunde_Fullt_navn", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property Kunde_Fullt_navn() As String
        Get
            Return Me._Kunde_Fullt_navn
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Kunde_Fullt_navn, value) = False) Then
                Me._Kunde_Fullt_navn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Money, so a row can carry a name with no sum. Nothing is different from 0D here.
    ''' </summary>
    <Column(Name:="[Salg Total uten mva Sum]", Storage:="_Salg_Total_uten_mva_Sum", DbType:="Money")> _
    Public Property Salg_Total_uten_mva_Sum() As System.Nullable(Of Decimal)
        Get
            Return Me._Salg_Total_uten_mva_Sum
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._Salg_Total_uten_mva_Sum.Equals(value) = False) Then
                Me._Salg_Total_uten_mva_Sum = value
            End If
        End Set
    End Property

End Class

''' <summary>
''' The price list view uses the fully qualified ColumnAttribute, which is the same attribute as the
''' short Column form above, so the mapping rules are identical.
''' </summary>
<Table(Name:="dbo.View_PriceListIncludingTax")> _
Public Class View_PriceListIncludingTax

    ''' <summary>
    ''' Here Type is a non-nullable Int32, while the customer view's Type is a String. The same
    ''' property name holds different kinds of data in the two classes.
    ''' </summary>
    Private _Type As Int32

    Private _Id As System.Int32

    Private _Text As String

    Private _PriceIncludingTax As System.Nullable(Of Decimal)

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Type", DbType:="Int NOT NULL")> _
    Public Property Type() As Int32
        Get
            Return Me._Type
        End Get
        Set(ByVal value As Int32)
            ' The line continuation only splits the inequality test. Behaviour matches the
            ' single-line Integer setters: assign only when different.
            If ((Me._Type = value) _
                        = False) Then
                Me._Type = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="Int NOT NULL")> _
    Public Property Id() As System.Int32
        Get
            Return Me._Id
        End Get
        Set(ByVal value As System.Int32)
            If ((Me._Id = value) _
                        = False) Then
                Me._Id = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(250) NOT NULL with CanBeNull False, so query translation treats the text column as
    ''' always filled.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Text", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)> _
    Public Property Text() As String
        Get
            Return Me._Text
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Text, value) = False) Then
                Me._Text = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Money, so an entry may have no price. Like the other Decimal setters, it skips
    ''' values that are numerically equal, whatever their scale.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PriceIncludingTax", DbType:="Money")> _
    Public Property PriceIncludingTax() As System.Nullable(Of Decimal)
        Get
            Return Me._PriceIncludingTax
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._PriceIncludingTax.Equals(value) = False) Then
                Me._PriceIncludingTax = value
            End If
        End Set
    End Property

End Class

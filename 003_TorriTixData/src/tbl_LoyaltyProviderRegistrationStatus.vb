' Maps each row of dbo.tbl_LoyaltyProviderRegistrationStatus to an object through LINQ to SQL
' column attributes, and exposes every column as a property whose setter notifies listeners before
' and after a real change. Every setter follows one pattern: it compares with the stored value,
' calls SendPropertyChanging, writes the field, then calls SendPropertyChanged with the property
' name. Database materialization writes the Storage fields named in the attributes directly, so
' loading a row raises no events; only assignments through the properties do.
Imports System.Data.Linq.Mapping

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_LoyaltyProviderRegistrationStatus")>
Public Class tbl_LoyaltyProviderRegistrationStatus
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance serves every PropertyChanging event from every object of this class. Its
    ''' property name is empty, so a listener learns which property changed only from the later
    ''' PropertyChanged event.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_LoyaltyProviderID As Integer

    Private _col_RegistrationStatusType As Integer

    Private _col_RefID As Integer

    Private _col_Status As Integer

    Private _col_RDate As Date

    Private _col_StatusDescription As String

    Private _col_SubscriptionUrl As String

#Region "Extensibility Method Definitions"
    ''' <summary>
    ''' Returns the identity column, so code holding the object through the EntityBase override gets
    ''' its key.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

#End Region

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' IsDbGenerated with AutoSync.OnInsert means the database assigns the identity and LINQ to SQL
    ''' writes it back into _col_ID after the insert. Until then a new object holds 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' An equal value skips both events, so assigning the same number again does not mark
            ' the row as changed.
            If ((Me._col_ID = value) _
                        = False) Then
                ' Raised before the write so a tracking DataContext can capture the original
                ' value. Raising it after the assignment would let the new value be recorded as
                ' the original.
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LoyaltyProviderID", DbType:="Int NOT NULL")>
    Public Property col_LoyaltyProviderID() As Integer
        Get
            Return Me._col_LoyaltyProviderID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_LoyaltyProviderID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_LoyaltyProviderID = value
                Me.SendPropertyChanged("col_LoyaltyProviderID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RegistrationStatusType", DbType:="Int NOT NULL")>
    Public Property col_RegistrationStatusType() As Integer
        Get
            Return Me._col_RegistrationStatusType
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_RegistrationStatusType = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_RegistrationStatusType = value
                Me.SendPropertyChanged("col_RegistrationStatusType")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RefID", DbType:="Int NOT NULL")>
    Public Property col_RefID() As Integer
        Get
            Return Me._col_RefID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_RefID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_RefID = value
                Me.SendPropertyChanged("col_RefID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Status", DbType:="Int NOT NULL")>
    Public Property col_Status() As Integer
        Get
            Return Me._col_Status
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_Status = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_Status = value
                Me.SendPropertyChanged("col_Status")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SmallDateTime rounds to the nearest minute within 1900-01-01 to 2079-06-06. Seconds are
    ''' therefore lost on save, and the Date default of 0001-01-01 cannot be stored, so set this
    ''' before inserting.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="SmallDateTime NOT NULL")>
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If (Date.Compare(Me._col_RDate, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StatusDescription", DbType:="NVarChar(MAX)")>
    Public Property col_StatusDescription() As String
        Get
            Return Me._col_StatusDescription
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals compares ordinally and accepts Nothing on either side.
            ' Going from Nothing to an empty string therefore counts as a change and raises
            ' events, while Nothing to Nothing does not.
            If (String.Equals(Me._col_StatusDescription, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_StatusDescription = value
                Me.SendPropertyChanged("col_StatusDescription")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SubscriptionUrl", DbType:="NVarChar(MAX)")>
    Public Property col_SubscriptionUrl() As String
        Get
            Return Me._col_SubscriptionUrl
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SubscriptionUrl, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SubscriptionUrl = value
                Me.SendPropertyChanged("col_SubscriptionUrl")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' Events are raised only when a handler is attached; PropertyChangingEvent is the hidden
        ' field Visual Basic generates for the event.
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

' A LINQ to SQL entity for one row of dbo.tbl_SurveyQuestionOption, with column properties backed
' by private fields and a foreign-key reference to its parent tbl_SurveyQuestion. Each setter
' compares the new value with the stored one and, only when it differs, raises PropertyChanging
' before assigning and PropertyChanged after. The question ID and the parent reference share
' state: assigning the reference rewrites the ID and updates both parents'
' tbl_SurveyQuestionOptions collections, while setting the ID directly is refused once the
' reference has been loaded or assigned.
Option Strict On
Option Explicit On

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_SurveyQuestionOption")>  _
Public Class tbl_SurveyQuestionOption
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared args object with an empty property name is reused for every PropertyChanging
    ''' event, so listeners learn that something is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_SuerveyQuestionID As Integer
    
    Private _col_Name As String
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_IsNormalValue As Boolean
    
    ''' <summary>
    ''' Empty until the parent is loaded or assigned; HasLoadedOrAssignedValue on it decides whether
    ''' the ID setter may run.
    ''' </summary>
    Private _tbl_SurveyQuestion As System.Data.Linq.EntityRef(Of tbl_SurveyQuestion)
    
    ''' <summary>
    ''' Returns the identity value, which stays at the Integer default of 0 until an insert syncs it
    ''' back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub New()
        MyBase.New
        ' CType(Nothing, ...) gives the structure's default value: an empty reference with no
        ' entity and no loaded or assigned value.
        Me._tbl_SurveyQuestion = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_SurveyQuestion))
    End Sub
    
    ''' <summary>
    ''' AutoSync.OnInsert writes the database-generated identity back into this property after the
    ''' row is inserted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SuerveyQuestionID", DbType:="Int NOT NULL")>  _
    Public Property col_SuerveyQuestionID() As Integer
        Get
            Return Me._col_SuerveyQuestionID
        End Get
        Set
            If ((Me._col_SuerveyQuestionID = value)  _
                        = false) Then
                ' Changing the raw key while a parent object is held would let the two disagree,
                ' so the change must go through tbl_SurveyQuestion instead.
                If Me._tbl_SurveyQuestion.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_SuerveyQuestionID = value
                Me.SendPropertyChanged("col_SuerveyQuestionID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side; Nothing and an empty string
            ' count as different and raise events.
            If (String.Equals(Me._col_Name, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            ' Nullable Equals treats two Nothing values as equal, so assigning Nothing twice
            ' raises no events.
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsNormalValue", DbType:="Bit NOT NULL")>  _
    Public Property col_IsNormalValue() As Boolean
        Get
            Return Me._col_IsNormalValue
        End Get
        Set
            If ((Me._col_IsNormalValue = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_IsNormalValue = value
                Me.SendPropertyChanged("col_IsNormalValue")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SurveyQuestion_tbl_SurveyQuestionOption", Storage:="_tbl_SurveyQuestion", ThisKey:="col_SuerveyQuestionID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_SurveyQuestion() As tbl_SurveyQuestion
        Get
            Return Me._tbl_SurveyQuestion.Entity
        End Get
        Set
            Dim previousValue As tbl_SurveyQuestion = Me._tbl_SurveyQuestion.Entity
            ' The second test lets the body run even when the value matches, so the first
            ' assignment, including Nothing, marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_SurveyQuestion.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing)  _
                            = false) Then
                    ' The reference is cleared before the old parent's collection is updated, so
                    ' this object no longer points at that parent during the removal.
                    Me._tbl_SurveyQuestion.Entity = Nothing
                    previousValue.tbl_SurveyQuestionOptions.Remove(Me)
                End If
                Me._tbl_SurveyQuestion.Entity = value
                If ((value Is Nothing)  _
                            = false) Then
                    value.tbl_SurveyQuestionOptions.Add(Me)
                    ' The key is written to the field directly, skipping the col_SuerveyQuestionID
                    ' setter's check and events; it takes whatever col_ID the parent holds now.
                    Me._col_SuerveyQuestionID = value.col_ID
                Else
                    ' With no parent the key falls back to 0, since the column is NOT NULL Int.
                    Me._col_SuerveyQuestionID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_SurveyQuestion")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging() 
        ' The event's backing field is Nothing when no handler is attached, so nothing is raised
        ' then.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String) 
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

' Maps a LINQ to SQL entity onto rows of dbo.tbl_SurveyTemplateQuestion, each linking one survey
' template to one survey question with a position, an optional user id and an active flag. Every
' setter raises PropertyChanging before writing and PropertyChanged after, and only when the value
' really differs, so change tracking can capture the old state first. The two association
' properties keep the foreign key columns and the related entity's tbl_SurveyTemplateQuestions
' collection in step. Foreign key ID setters refuse changes once the matching reference is loaded
' or assigned, so relinking a row goes through the association properties.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Collections.Generic

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_SurveyTemplateQuestion")>  _
Public Class tbl_SurveyTemplateQuestion

    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

   
    ''' <summary>
    ''' Identity primary key generated by the database; AutoSync.OnInsert copies the new value back
    ''' here after an insert.
    ''' </summary>
    Private _col_ID As Integer
    
    Private _col_SurveyTemplateID As Integer
    
    Private _col_SurveyQuestionID As Integer
    
    Private _col_Position As Integer
    
    ''' <summary>
    ''' Nullable because the column allows NULL; Nothing is stored as NULL.
    ''' </summary>
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_IsActive As Boolean
    
    ''' <summary>
    ''' Holds the related question row for the data context, which can load it on first access; the
    ''' foreign key value lives separately in _col_SurveyQuestionID.
    ''' </summary>
    Private _tbl_SurveyQuestion As EntityRef(Of tbl_SurveyQuestion)
    
    Private _tbl_SurveyTemplate As EntityRef(Of tbl_SurveyTemplate)
    
	#Region "Extensibility Method Definitions"
    
    ''' <summary>
    ''' Returns the identity key for EntityBase; a new row reads 0 until the insert syncs the
    ''' generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
		Return Me.col_ID
	End Function
	#End Region
	
    ''' <summary>
    ''' Empty references report HasLoadedOrAssignedValue as false, so the foreign key ID setters may
    ''' still be used until a related entity is loaded or assigned.
    ''' </summary>
    Public Sub New()
		
        Me._tbl_SurveyQuestion = Nothing
        Me._tbl_SurveyTemplate = Nothing
        
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Writing the current value raises no events and marks nothing as changed.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SurveyTemplateID", DbType:="Int NOT NULL")>  _
    Public Property col_SurveyTemplateID() As Integer
        Get
            Return Me._col_SurveyTemplateID
        End Get
        Set
            If ((Me._col_SurveyTemplateID = value)  _
                        = false) Then
                ' Once the template reference is loaded or assigned, changing only the raw ID
                ' would leave it disagreeing with the reference, so the change is refused.
                If Me._tbl_SurveyTemplate.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_SurveyTemplateID = value
                Me.SendPropertyChanged("col_SurveyTemplateID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SurveyQuestionID", DbType:="Int NOT NULL")>  _
    Public Property col_SurveyQuestionID() As Integer
        Get
            Return Me._col_SurveyQuestionID
        End Get
        Set
            If ((Me._col_SurveyQuestionID = value)  _
                        = false) Then
                ' Same rule as for the template ID: with a loaded or assigned question, relinking
                ' must go through tbl_SurveyQuestion.
                If Me._tbl_SurveyQuestion.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_SurveyQuestionID = value
                Me.SendPropertyChanged("col_SurveyQuestionID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Position", DbType:="Int NOT NULL")>  _
    Public Property col_Position() As Integer
        Get
            Return Me._col_Position
        End Get
        Set
            ' Any integer is accepted; nothing here checks it against other rows of the same
            ' template.
            If ((Me._col_Position = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_Position = value
                Me.SendPropertyChanged("col_Position")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            ' Equals treats two Nothing values as equal and Nothing versus 5 as different, so
            ' clearing or setting the user both raise events.
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsActive", DbType:="Bit NOT NULL")>  _
    Public Property col_IsActive() As Boolean
        Get
            Return Me._col_IsActive
        End Get
        Set
            If ((Me._col_IsActive = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_IsActive = value
                Me.SendPropertyChanged("col_IsActive")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SurveyQuestion_tbl_SurveyTemplateQuestion", Storage:="_tbl_SurveyQuestion", ThisKey:="col_SurveyQuestionID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_SurveyQuestion() As tbl_SurveyQuestion
        Get
            Return Me._tbl_SurveyQuestion.Entity
        End Get
        Set
            Dim previousValue As tbl_SurveyQuestion = Me._tbl_SurveyQuestion.Entity
            ' Also proceeds when the reference was never loaded or assigned, even if both values
            ' are Nothing, so the first assignment always marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_SurveyQuestion.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' The old question drops this row from its collection before the new link is made,
                ' and the reference is cleared first so it no longer points at the old question
                ' during that removal.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_SurveyQuestion.Entity = Nothing
                    previousValue.tbl_SurveyTemplateQuestions.Remove(Me)
                End If
                Me._tbl_SurveyQuestion.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_SurveyTemplateQuestions.Add(Me)
                    ' Writes the backing field directly, because the col_SurveyQuestionID setter
                    ' would now throw; assigning a question whose col_ID is 7 sets the key to 7.
                    Me._col_SurveyQuestionID = value.col_ID
                Else
                    ' The column is NOT NULL, so a cleared link is stored as 0 rather than NULL.
                    Me._col_SurveyQuestionID = CType(0,Integer)
                End If
                Me.SendPropertyChanged("tbl_SurveyQuestion")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_SurveyTemplate_tbl_SurveyTemplateQuestion", Storage:="_tbl_SurveyTemplate", ThisKey:="col_SurveyTemplateID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_SurveyTemplate() As tbl_SurveyTemplate
        Get
            Return Me._tbl_SurveyTemplate.Entity
        End Get
        Set
            ' Mirrors tbl_SurveyQuestion: detaches from the old template's collection, attaches to
            ' the new one and sets _col_SurveyTemplateID to its col_ID, or to 0 when cleared.
            Dim previousValue As tbl_SurveyTemplate = Me._tbl_SurveyTemplate.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_SurveyTemplate.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_SurveyTemplate.Entity = Nothing
                    previousValue.tbl_SurveyTemplateQuestions.Remove(Me)
                End If
                Me._tbl_SurveyTemplate.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_SurveyTemplateQuestions.Add(Me)
                    Me._col_SurveyTemplateID = value.col_ID
                Else
                    Me._col_SurveyTemplateID = CType(0,Integer)
                End If
                Me.SendPropertyChanged("tbl_SurveyTemplate")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' One shared instance with an empty property name is reused, so raising PropertyChanging
    ''' allocates nothing and names no particular property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Protected Overridable Sub SendPropertyChanging()
        ' Skips raising when no handler is attached.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            ' Listeners get the property name; association setters pass the association name
            ' rather than the key column they also change.
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

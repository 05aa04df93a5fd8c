' Serves as the base for persisted entities, combining LINQ to SQL mapping metadata with the
' WinForms editing and validation interfaces. BeginEdit snapshots every public writable property
' by name into m_OriginalProperties. The IsDirty properties compare current values against that
' snapshot, CancelEdit writes the snapshot back, and EndEdit just discards it. Validation messages
' are kept per column in m_ValidationErrorList and surfaced through IDataErrorInfo, and HasErrors
' reports them only while the entity is dirty. Identity comes from the derived GetID, with zero
' meaning not yet saved, and the persistence hooks are empty overridables for derived classes.
Imports System.Reflection
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports pvCommon.Lib
''' <summary>
''' This base class should be derived by all objects that are to be persisted to the database.
''' </summary>
''' <remarks>To support database operations, derived classes should implement GetID to return a database key.</remarks>
Public MustInherit Class EntityBase
    Implements System.ComponentModel.IDataErrorInfo
    Implements IEditableObject

    Private m_ID As Integer

    Private Const c_TableColumnPrefix As String = "col_"

    ''' <summary>
    ''' Nothing outside an edit; BeginEdit fills it with name-to-value pairs for each public
    ''' property with a public setter, and EndEdit or CancelEdit set it back to Nothing.
    ''' </summary>
    Private m_OriginalProperties As Hashtable = Nothing  'Keeps track of original property values.
    ''' <summary>
    ''' Guards BeginEdit so that repeated calls during an open edit keep the first snapshot instead
    ''' of overwriting it.
    ''' </summary>
    Private m_IsChanged As Boolean                       'Indicates if an edit is in progress.

    ''' <summary>
    ''' Keyed by column name with one message per column; the first message added for a column stays
    ''' until it is removed.
    ''' </summary>
    Private m_ValidationErrorList As New Dictionary(Of String, String)
    ''' <summary>
    ''' Lets callers force IsDirty to True even when no mapped value differs; EndEdit and CancelEdit
    ''' clear it.
    ''' </summary>
    Private m_IsDirty As Boolean '' changes flag used to control isdirty property

    ''' <summary>
    ''' Every database entity has an identity value.
    ''' </summary>
    ''' <returns>The primary key.</returns>
    ''' <remarks>This method must be implemented by all derived classes.</remarks>
    Public MustOverride Function GetID() As Integer

#Region "Properties"

    ''' <summary>
    ''' Property for entity base
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property col_ID() As Integer
        Get
            Return Me.GetID
        End Get
    End Property

    ''' <summary>
    ''' Property for entity base
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property IsNew() As Boolean
        Get
            ' A zero key is treated as an entity that has not been saved yet.
            Return GetID() = 0
        End Get
    End Property

    ''' <summary>
    ''' Indicates whether any mapped property has changed since BeginEdit.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property IsDirty() As Boolean
        Get
            If m_IsDirty Then
                Return True
            End If

            ' Without a BeginEdit snapshot there is nothing to compare, so the entity counts as
            ' clean unless the flag was set.
            If m_OriginalProperties Is Nothing Then
                Return False
            End If

            Dim properties As PropertyInfo() = Me.GetType.GetProperties(BindingFlags.Instance Or BindingFlags.Public)
            For i As Integer = 0 To properties.Length - 1
                ' Only properties with a public setter were captured by BeginEdit, so only those
                ' are compared.
                If properties(i).GetSetMethod IsNot Nothing Then
                    Dim columnAttr As ColumnAttribute = DirectCast(Attribute.GetCustomAttribute(properties(i), GetType(ColumnAttribute)), ColumnAttribute)
                    Dim associationAttr As AssociationAttribute = DirectCast(Attribute.GetCustomAttribute(properties(i), GetType(AssociationAttribute)), AssociationAttribute)

                    ' Only Column-mapped properties and foreign-key associations count; changes to
                    ' other association properties, such as child collections, do not mark the
                    ' entity dirty.
                    If columnAttr IsNot Nothing OrElse (associationAttr IsNot Nothing AndAlso associationAttr.IsForeignKey) Then
                        ' The Hashtable indexer gives Nothing for a missing key, so a property
                        ' absent from the snapshot is treated like an original null.
                        Dim originalValue As Object = m_OriginalProperties(properties(i).Name)

                        If originalValue Is Nothing Then
                            If properties(i).GetValue(Me, Nothing) IsNot Nothing Then
                                Return True
                            End If
                        ElseIf properties(i).GetValue(Me, Nothing) Is Nothing Then
                            If originalValue IsNot Nothing Then
                                Return True
                            End If
                        ElseIf Not properties(i).GetValue(Me, Nothing).Equals(originalValue) Then
                            Return True
                        End If
                    End If
                End If
            Next

            Return False
        End Get
        Set(ByVal value As Boolean)
            m_IsDirty = value
        End Set
    End Property

    ''' <summary>
    ''' Indicates whether the named property has changed since BeginEdit.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property IsDirty(ByVal pPropertyName As String) As Boolean
        Get
            ' Unlike the parameterless IsDirty, this ignores the m_IsDirty flag and checks any
            ' public property by name, mapped or not; outside an edit it always reads False.
            If m_OriginalProperties Is Nothing Then
                Return False
            End If

            Dim propInfo As PropertyInfo = Me.GetType.GetProperty(pPropertyName, BindingFlags.Instance Or BindingFlags.Public)
            If propInfo Is Nothing Then
                Throw New ArgumentException(String.Format("No public instance property named {0} on type {1}.", pPropertyName, Me.GetType.Name), pPropertyName)
            End If

            ' A snapshot exists at this point, so a missing key means the property had no public
            ' setter when BeginEdit ran.
            If Not m_OriginalProperties.ContainsKey(pPropertyName) Then
                Throw New Exception(String.Format("BeginEdit() has not been called on object, or propery {0} has no set accessor.", pPropertyName))
            End If

            Dim currentValue As Object
            Dim originalValue As Object = m_OriginalProperties(pPropertyName)
            ' These binding flags are passed as invokeAttr for the getter call, not as a lookup
            ' filter.
            currentValue = propInfo.GetValue(Me, BindingFlags.Instance Or BindingFlags.GetProperty, Nothing, Nothing, Nothing)

            If currentValue Is Nothing AndAlso originalValue Is Nothing Then
                Return False
            End If

            If currentValue Is Nothing AndAlso originalValue IsNot Nothing Then
                Return True
            End If

            If currentValue IsNot Nothing AndAlso originalValue Is Nothing Then
                Return True
            End If

            ' The type check comes first, so a change of runtime type counts as dirty regardless
            ' of how Equals is overridden.
            Return currentValue.GetType IsNot originalValue.GetType OrElse Not currentValue.Equals(originalValue)
        End Get
    End Property

#End Region

#Region "Validation"

    ''' <summary>
    ''' The same message is attached to every column given; a column that already has a message
    ''' keeps the older one, so it must be removed before it can be replaced.
    ''' </summary>
    Protected Sub AddValidationError(ByVal pErrorMessage As String, ByVal ParamArray pColumnNames As String())
        For Each columnName As String In pColumnNames
            If Not m_ValidationErrorList.ContainsKey(columnName) Then
                m_ValidationErrorList.Add(columnName, pErrorMessage)
            End If
        Next
    End Sub

    Protected Sub AddValidationError(ByVal pErrorResKey As Integer, ByVal ParamArray pColumnNames As String())
        For Each columnName As String In pColumnNames
            If Not m_ValidationErrorList.ContainsKey(columnName) Then
                m_ValidationErrorList.Add(columnName, "todo: Implement this here")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Columns without a message are skipped, so removing one twice has no effect.
    ''' </summary>
    Protected Sub RemoveValidationError(ByVal ParamArray pColumnNames As String())
        For Each columnName As String In pColumnNames
            If m_ValidationErrorList.ContainsKey(columnName) Then
                m_ValidationErrorList.Remove(columnName)
            End If
        Next
    End Sub

    Protected Sub ClearAllErrors()
        m_ValidationErrorList.Clear()
    End Sub

    Public Overridable ReadOnly Property HasErrors() As Boolean
        Get
            ' Messages only count while the entity is dirty; for example, one stored message with
            ' IsDirty False gives False.
            If Not IsDirty OrElse m_ValidationErrorList.Count <= 0 Then
                Return False
            End If
            Return True
        End Get
    End Property

    Public Sub AddRequiredField(ByVal pFieldName As String)
        ' The message is just this label; the field name is used as the key and is not appended to
        ' the text.
        Me.AddValidationError("Field Required: ", pFieldName)
    End Sub

    Public Sub AddNumericFieldValidationError(ByVal pFieldName As String)
        Me.AddValidationError("Numeric value required: ", pFieldName)
    End Sub

    Public Sub AddMaxLengthValidationError(ByVal pFieldName As String, ByVal pMaxLength As Integer, ByVal pUserFriendlyFieldName As String)
        ' For example, field text "Code" with 50 gives "Value too long: Code (maximum 50
        ' characters)".
        Me.AddValidationError(String.Format("Value too long: {0} (maximum {1} characters)", pUserFriendlyFieldName, pMaxLength), pFieldName)
    End Sub

    Public Sub AddMaxLengthValidationError(ByVal pFieldName As String, ByVal pMaxLength As Integer)
        Me.AddValidationError(String.Format("Value too long: maximum {0} characters", pMaxLength), pFieldName)
    End Sub

    Public Sub AddMaxLengthValidationError(ByVal pFieldName As String)
        Me.AddValidationError("Value too long", pFieldName)
    End Sub

    Protected Sub ThrowExceptionOnValidationError()
        ' Throws with the combined Error text, one distinct message per line; nothing is thrown
        ' while the entity is not dirty.
        If HasErrors Then
            Throw New Exception(Me.[Error])
        End If
    End Sub

#End Region

#Region "Persistence hooks"

    ''' <summary>
    ''' Empty hooks that derived classes can override around saving; none of them is called from
    ''' this class.
    ''' </summary>
    Public Overridable Sub OnSaving(ByVal changeAction As ChangeAction)
    End Sub

    Public Overridable Sub ContextOnSubmit(ByRef pContext As DataContext, ByVal changeAction As ChangeAction)
    End Sub

    Public Overridable Sub OnSaved()
    End Sub

    Public Overridable Sub ContextSubmitted(ByRef pContext As DataContext, ByVal changeAction As ChangeAction)
    End Sub

    Public Function GetChildEntities(Of T)(ByVal context As DataContext, ByVal entity As T) As String()
        Dim table As MetaTable = context.Mapping.GetTable(GetType(T))
        ' Reads the context's mapping for T and returns the member names of its one-to-many
        ' associations, that is, its child collection properties.
        Return table.RowType.Associations.Where(Function(association) association.IsMany).Select(Function(association) association.ThisMember.Name).ToArray
    End Function

#End Region

#Region "IDataErrorInfo"

    Public ReadOnly Property [Error]() As String Implements IDataErrorInfo.Error
        Get
            If m_ValidationErrorList.Count > 0 Then
                Dim errorText As String = String.Empty
                For Each validationError As KeyValuePair(Of String, String) In m_ValidationErrorList
                    ' The substring check drops a message already contained in the accumulated
                    ' text, so a message shared by several columns appears once; each kept message
                    ' ends with a CRLF.
                    If Not String.IsNullOrEmpty(validationError.Value) AndAlso Not errorText.Contains(validationError.Value) Then
                        errorText = errorText & validationError.Value & vbCrLf
                    End If
                Next
                Return errorText
            End If
            ' Returns Nothing rather than an empty string when there are no messages.
            Return Nothing
        End Get
    End Property

    Public Overridable ReadOnly Property Item(ByVal pColumnName As String) As String Implements IDataErrorInfo.Item
        Get
            ' Returns the column's single stored message, or Nothing when it has none, which
            ' WinForms binding treats as no error.
            If m_ValidationErrorList.ContainsKey(pColumnName) Then
                Return m_ValidationErrorList(pColumnName)
            End If
            Return Nothing
        End Get
    End Property

#End Region

#Region "IEditableObject"

    Public Sub BeginEdit() Implements IEditableObject.BeginEdit
        ' Repeated calls during an open edit do nothing, so the first snapshot is kept.
        If Not m_IsChanged Then
            m_IsChanged = True

            Dim properties As PropertyInfo() = Me.GetType.GetProperties(BindingFlags.Instance Or BindingFlags.Public)
            m_OriginalProperties = New Hashtable(properties.Length - 1)

            For i As Integer = 0 To properties.Length - 1
                If properties(i).GetSetMethod IsNot Nothing Then
                    Dim value As Object = properties(i).GetValue(Me, Nothing)
                    m_OriginalProperties.Add(properties(i).Name, value)
                End If
            Next
        End If
    End Sub

    Public Sub CancelEdit() Implements IEditableObject.CancelEdit
        If m_IsChanged Then
            ' An open edit without a snapshot is left as it is, flags included.
            If m_OriginalProperties Is Nothing Then
                Return
            End If

            Dim properties As PropertyInfo() = Me.GetType.GetProperties(BindingFlags.Instance Or BindingFlags.Public)
            For i As Integer = 0 To properties.Length - 1
                If properties(i).CanWrite AndAlso properties(i).GetSetMethod IsNot Nothing Then
                    Dim associationAttr As AssociationAttribute = DirectCast(Attribute.GetCustomAttribute(properties(i), GetType(AssociationAttribute)), AssociationAttribute)
                    ' Child-side associations are skipped so that collections are not reassigned;
                    ' plain properties and foreign-key associations are restored.
                    If associationAttr Is Nothing OrElse associationAttr.IsForeignKey Then
                        Dim value As Object = m_OriginalProperties(properties(i).Name)
                        Try
                            ' Reflection wraps exceptions thrown by a setter in
                            ' TargetInvocationException, so a property that rejects its old value
                            ' does not stop the rest from being restored; other exception types
                            ' still propagate.
                            properties(i).SetValue(Me, value, Nothing)
                        Catch ex As TargetInvocationException
                        End Try
                    End If
                End If
            Next

            ' Validation messages are cleared because they described the discarded values.
            ClearAllErrors()
            m_OriginalProperties = Nothing
            m_IsChanged = False
            m_IsDirty = False
        End If
    End Sub

    Public Sub EndEdit() Implements IEditableObject.EndEdit
        If m_IsChanged Then
            ' Keeps the current values and drops the snapshot, so IsDirty reads False afterwards
            ' until the next BeginEdit unless the flag is set.
            m_OriginalProperties = Nothing
            m_IsChanged = False
            m_IsDirty = False
        End If
    End Sub

#End Region

End Class

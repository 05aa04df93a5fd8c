' Base class for LINQ to SQL mapped entities that adds an edit snapshot, change tracking and a
' store of validation messages on top of a derived entity's properties. BeginEdit reflects over
' the public instance properties and records their values in a hashtable keyed by property name.
' The IsDirty properties compare current values with that snapshot, CancelEdit writes it back, and
' EndEdit discards it. The validation helpers read ColumnAttribute and AssociationAttribute
' metadata to decide whether a property is required or length-limited. They then add or remove
' messages in a per-column dictionary that IDataErrorInfo exposes, while derived classes supply
' GetID and may override the empty save hooks.
Imports System.ComponentModel
Imports System.Reflection
Imports Torritix.AppConfig.Properties
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq

Public MustInherit Class EntityBase
Implements IEditableObject, IDataErrorInfo, INotifyPropertyChanged

    ''' <summary>
    ''' Used to pick the column properties that validation walks, and stripped from property names
    ''' when building user-facing messages.
    ''' </summary>
    Private Const c_TableColumnPrefix As String = "col_"

    ''' <summary>
    ''' Snapshot of property values keyed by property name; Nothing whenever no edit is in progress,
    ''' which is what IsDirty and CancelEdit test first.
    ''' </summary>
    Private m_OriginalProperties As System.Collections.Hashtable = Nothing
    ''' <summary>
    ''' True between the first BeginEdit and the matching EndEdit or CancelEdit, so repeated
    ''' BeginEdit calls keep the first snapshot.
    ''' </summary>
    Private m_IsChanged As Boolean
    ''' <summary>
    ''' Maps a column (property) name to one message; the first message added for a column is kept
    ''' until it is removed.
    ''' </summary>
    Private m_ValidationErrorList As New Generic.Dictionary(Of String, String)

    Protected Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Vraci ID objektu
    ''' </summary>
    Public MustOverride Function GetID() As Integer
    ''' <summary>
    ''' Exposes the ID under the col_ naming scheme, so name-based validation sees it;
    ''' ValidateRequiredField skips it explicitly, and being read-only it is not snapshotted by
    ''' BeginEdit.
    ''' </summary>
    Public ReadOnly Property col_ID() As Integer
        Get
            Return GetID()
        End Get
    End Property

    Public ReadOnly Property IsNew() As Boolean
        Get
            ' An ID of 0 is taken to mean the row has not been inserted yet.
            Return GetID() = 0
        End Get
    End Property

    Public Overridable ReadOnly Property RequiresChangeLogHelp() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Property IsDirty() As Boolean
        Get
            ' A flag set through the setter forces True regardless of the snapshot comparison
            ' below.
            If m_IsDirty Then
                Return True
            End If

            If m_OriginalProperties Is Nothing Then
                Return False
            End If

            ' Only properties with a public setter that carry a ColumnAttribute or a foreign-key
            ' AssociationAttribute are compared; child collections and computed properties are
            ' ignored.
            Dim pis() As PropertyInfo = Me.GetType().GetProperties(BindingFlags.Instance Or BindingFlags.Public)
            For i As Integer = 0 To pis.Length - 1
                If Not pis(i).GetSetMethod Is Nothing Then
                    Dim oa As ColumnAttribute = DirectCast(System.Attribute.GetCustomAttribute(pis(i), GetType(ColumnAttribute)), ColumnAttribute)
                    Dim aa As AssociationAttribute = DirectCast(System.Attribute.GetCustomAttribute(pis(i), GetType(AssociationAttribute)), AssociationAttribute)
                    If Not oa Is Nothing OrElse (aa IsNot Nothing AndAlso aa.IsForeignKey) Then
                        ' Hashtable returns Nothing for a missing key, so a property absent from
                        ' the snapshot is compared as if it was originally Nothing.
                        Dim originalValue As Object = Me.m_OriginalProperties(pis(i).Name)
                        If (originalValue Is Nothing) Then
                            If (pis(i).GetValue(Me, Nothing) IsNot Nothing) Then
                                Return True
                            End If
                        Else
                            If (pis(i).GetValue(Me, Nothing) Is Nothing) Then
                                If (originalValue IsNot Nothing) Then
                                    Return True
                                End If
                            Else
                                ' Uses the current value's Equals, so boxed values of different
                                ' types (Integer 5 against Long 5) count as changed.
                                If Not pis(i).GetValue(Me, Nothing).Equals(originalValue) Then
                                    Return True
                                End If
                            End If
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
    ''' Manual dirty flag read and written through IsDirty; EndEdit and CancelEdit reset it.
    ''' </summary>
    Dim m_IsDirty As Boolean

    Public ReadOnly Property IsDirty(ByVal pPropertyName As String) As Boolean
        Get
            ' Without an active snapshot nothing counts as changed, and no exceptions are raised
            ' for unknown names.
            If m_OriginalProperties Is Nothing Then Return False

            Dim pi As PropertyInfo = Me.GetType().GetProperty(pPropertyName, BindingFlags.Instance Or BindingFlags.Public)

            If pi Is Nothing Then
                Throw New ArgumentException(String.Format("No public instance property named {0} on type {1}.",
                                                          pPropertyName,
                                                          Me.GetType().Name),
                                            pPropertyName)
            End If

            ' Names excluded from the snapshot (no getter or setter, or marked CustomProperty)
            ' land here and throw.
            If Not (m_OriginalProperties.ContainsKey(pPropertyName)) Then
                Throw New Exception(String.Format("BeginEdit() has not been called on object, or propery {0} has no set accessor.", pPropertyName))
            End If

            Dim orig As Object = m_OriginalProperties(pPropertyName)
            ' The binding flags passed here only select how the getter is invoked; the result is
            ' the same as an ordinary GetValue.
            Dim curr As Object = pi.GetValue(Me, BindingFlags.Instance Or BindingFlags.GetProperty, Nothing, Nothing, Nothing)
            If curr Is Nothing AndAlso orig Is Nothing Then
                Return False
            ElseIf curr Is Nothing AndAlso Not orig Is Nothing Then
                Return True
            ElseIf Not curr Is Nothing AndAlso orig Is Nothing Then
                Return True
            Else
                ' Values of different runtime types are always reported as changed before Equals
                ' is tried, e.g. an Int16 1 against an Int32 1 returns True.
                If curr.GetType() Is orig.GetType Then
                    Return Not curr.Equals(orig)
                Else
                    Return True
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' A column that already has a message keeps it, so callers re-validating a column must call
    ''' RemoveValidationError first, as ValidateRequiredFields does.
    ''' </summary>
    Protected Sub AddValidationError(ByVal pErrorMessage As String, ByVal ParamArray pColumnNames() As String)
        For Each s As String In pColumnNames
            If Not (m_ValidationErrorList.ContainsKey(s)) Then
                m_ValidationErrorList.Add(s, pErrorMessage)
            End If
        Next
    End Sub

    Protected Sub RemoveValidationError(ByVal ParamArray pColumnNames() As String)
        For Each s As String In pColumnNames
            If m_ValidationErrorList.ContainsKey(s) Then
                m_ValidationErrorList.Remove(s)
            End If
        Next
    End Sub
    Protected Sub ClearAllErrors()
        m_ValidationErrorList.Clear()
    End Sub

    Public Overridable ReadOnly Property HasErrors() As Boolean
        Get
            Return m_ValidationErrorList.Count > 0
        End Get
    End Property

    Public Sub AddRequiredField(ByVal pFieldName As String)
        ' The label drops both prefixes, so "col_Name" is shown as "Name" after the resource text
        ' and ": ".
        AddValidationError(Torritix.Common.Resources.ErrorsRes.FieldRequired & ": " & pFieldName.Replace("tbl_", "").Replace(c_TableColumnPrefix, ""), pFieldName)
    End Sub

    Public Sub AddRequiredField(ByVal pFieldName As String, ByVal pUserFriendlyFieldName As String)
        AddValidationError(Torritix.Common.Resources.ErrorsRes.FieldRequired & ": " & pUserFriendlyFieldName, pFieldName)
    End Sub

    Public Sub AddNumericFieldValidationError(ByVal pFieldName As String)
        ' Builds exactly the same message as AddRequiredField(pFieldName), from the FieldRequired
        ' resource.
        AddValidationError(Torritix.Common.Resources.ErrorsRes.FieldRequired & ": " & pFieldName.Replace("tbl_", "").Replace(c_TableColumnPrefix, ""), pFieldName)
    End Sub

    Public Sub AddMaxLengthValidationError(ByVal pFieldName As String, ByVal pMaxLength As Integer, ByVal pUserFriendlyFieldName As String)
        ' The resource format receives the friendly name as {0} and the limit as {1}.
        AddValidationError(String.Format(Torritix.Common.Resources.ErrorsRes.ValueTooLongWithFieldNameAndMaxLengthParameters, pUserFriendlyFieldName, pMaxLength), pFieldName)
    End Sub

    Public Sub AddMaxLengthValidationError(ByVal pFieldName As String, ByVal pMaxLength As Integer)
        AddValidationError(String.Format(Torritix.Common.Resources.ErrorsRes.ValueTooLongWithMaxLengthParameter, pMaxLength), pFieldName)
    End Sub

    Public Sub AddMaxLengthValidationError(ByVal pFieldName As String)
        AddValidationError(Torritix.Common.Resources.ErrorsRes.ValueTooLong, pFieldName)
    End Sub

    Protected Sub ThrowExceptionOnValidationError()
        If HasErrors Then
            ' The exception text is the combined, de-duplicated message list from Error.
            Throw New Exception(Me.Error)
        End If
    End Sub

    ''' <summary>
    ''' Tu pridajte vlastne validacne kontroly
    ''' </summary>
    ''' <param name="changeAction">The particular <see cref="DataContext" /> save action that would be performed on an instance.</param>
    Public Overridable Sub OnSaving(changeAction As ChangeAction)
    End Sub

    ''' <summary>
    ''' Tuto triedu selectli na ulozenie.....
    ''' </summary>
    Public Overridable Sub ContextOnSubmit(ByRef pContext As DataContext, changeAction As ChangeAction)
    End Sub

    ''' <summary>
    ''' Po uspesnom ulozeni do DB
    ''' </summary>
    Public Overridable Sub OnSaved()
    End Sub

    ''' <summary>
    ''' Context prave odosial zmeny objektu do DB.
    ''' </summary>
    Public Overridable Sub ContextSubmitted(ByRef pContext As DataContext, changeAction As ChangeAction)
    End Sub


    ''' <summary>
    ''' pomocna metoda pre ziskavanie detailov (childEntities)
    ''' </summary>
    Public Function GetChildEntities(Of T)(ByVal context As DataContext, ByVal entity As T) As String()
        ' Reads the DataContext mapping for T and returns the member names of its one-to-many
        ' associations; the entity argument is not consulted.
        Return (From a In context.Mapping.GetTable(GetType(T)).RowType.Associations Where a.IsMany Select a.ThisMember.Name).ToArray()
    End Function

    Public ReadOnly Property [Error]() As String Implements IDataErrorInfo.Error
        Get
            ' Returns Nothing when no messages exist, but an empty string when every stored
            ' message is empty.
            If m_ValidationErrorList.Count > 0 Then
                Dim sValidationError As String = String.Empty
                Dim m_DictionaryEnumerator As Generic.Dictionary(Of String, String).Enumerator = Nothing

                Try
                    m_DictionaryEnumerator = m_ValidationErrorList.GetEnumerator()
                    While m_DictionaryEnumerator.MoveNext
                        Dim pair As System.Collections.Generic.KeyValuePair(Of String, String)
                        pair = m_DictionaryEnumerator.Current
                        If String.IsNullOrEmpty(pair.Value) Then Continue While

                        'aj ked je key viac krat moze byt auka vo validacnej chybe ta ista tak prejde na dalsie.
                        If sValidationError.Contains(pair.Value) Then Continue While
                        ' Each message ends with a newline, so the result carries a trailing line
                        ' break.
                        sValidationError = sValidationError & pair.Value & vbNewLine
                    End While
                Finally
                    m_DictionaryEnumerator.Dispose()
                End Try
                Return sValidationError
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Shadows any Item on a base type; returns the single message for that column or Nothing,
    ''' which binding treats as valid.
    ''' </summary>
    Public Overridable Shadows ReadOnly Property Item(ByVal pColumnName As String) As String Implements IDataErrorInfo.Item
        Get
            If m_ValidationErrorList.ContainsKey(pColumnName) Then
                Return m_ValidationErrorList(pColumnName)
            Else
                Return Nothing
            End If
        End Get
    End Property

#Region "Implementation of IEditableObject"
    Public Sub BeginEdit() Implements System.ComponentModel.IEditableObject.BeginEdit
        ' Nested BeginEdit calls are ignored so the snapshot always reflects the state at the
        ' first call.
        If Not m_IsChanged Then
            m_IsChanged = True
            Dim thisObjectType As Type = Me.GetType

            'get a collection of the properties
            Dim pis() As PropertyInfo = thisObjectType.GetProperties(BindingFlags.Instance Or BindingFlags.Public)

            'setup the "memory" for the object's current state

            '- this is the "restore point" to restore the object's state back to the
            'state that is being represented by this hashtable, if we want to cancel
            'our changes on the object.
            m_OriginalProperties = New System.Collections.Hashtable(pis.Length - 1)

            For i As Integer = 0 To pis.Length - 1
                Dim pi As PropertyInfo = pis(i)
                Dim aAtrribs() As System.Attribute = System.Attribute.GetCustomAttributes(pi)

                'Avoid everything with [CustomProperty] attribute
                If aAtrribs.OfType(Of CustomProperty)().Any() Then
                    Continue For
                End If

                ' Only properties that can be both read and written are recorded, since CancelEdit
                ' needs to write them back.
                If (pi.CanWrite AndAlso pi.CanRead) Then
                    Dim originalValue As Object = pi.GetValue(Me, Nothing)
                    m_OriginalProperties.Add(pi.Name, originalValue)
                End If
            Next
        End If
    End Sub

    Public Sub CancelEdit() Implements System.ComponentModel.IEditableObject.CancelEdit
        If m_IsChanged Then
            ' Guards the case where m_IsChanged was set but no snapshot exists.
            If (m_OriginalProperties Is Nothing) Then
                Exit Sub
            End If

            Dim pis() As PropertyInfo = Me.GetType().GetProperties(BindingFlags.Instance Or BindingFlags.Public)

            'reset the object back to the state it was in when BeginEdit was called
            For i As Integer = 0 To pis.Length - 1
                If pis(i).CanWrite AndAlso (Not (pis(i).GetSetMethod() Is Nothing)) Then
                    Dim aa As AssociationAttribute = DirectCast(System.Attribute.GetCustomAttribute(pis(i), GetType(AssociationAttribute)), AssociationAttribute)
                    ' One-to-many associations are skipped even if snapshotted; plain properties
                    ' and foreign-key references are restored.
                    If (aa Is Nothing OrElse aa.IsForeignKey) AndAlso m_OriginalProperties.ContainsKey(pis(i).Name) Then
                        Dim originalValue As Object = m_OriginalProperties(pis(i).Name)
                        Try
                            ' A setter that throws is skipped silently and the remaining
                            ' properties are still restored.
                            pis(i).SetValue(Me, originalValue, Nothing)
                        Catch ex As System.Reflection.TargetInvocationException
                        End Try
                    End If
                End If
            Next
            ' Messages produced during the edit would describe discarded values, so all are
            ' dropped.
            Me.ClearAllErrors()

            m_OriginalProperties = Nothing
            m_IsChanged = False
            m_IsDirty = False
        End If
    End Sub

    Public Sub EndEdit() Implements System.ComponentModel.IEditableObject.EndEdit
        If m_IsChanged Then
            ' Current values are kept; only the snapshot and flags go, so IsDirty returns False
            ' afterwards until the next BeginEdit.
            m_OriginalProperties = Nothing
            m_IsChanged = False
            m_IsDirty = False
        End If
    End Sub
#End Region

#Region "INotifyPropertyChanged implementation - mechanism to moniotor property changes."
    Private Event MyPropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
#End Region

    ''' <summary>
    ''' Decides "required" from the mapping DbType text: a column is required when its DbType
    ''' contains "not null" in any case.
    ''' </summary>
    Private Function IsRequiredField(ByVal field As String) As Boolean
        ' testovacia funkcia na to, aby sme zistili, ci je
        ' field v entite povinny
        Dim thisObjectType As Type = Me.GetType
        Dim MyProperty As PropertyInfo = thisObjectType.GetProperty(field)
        Dim attributes() As Object = MyProperty.GetCustomAttributes(GetType(ColumnAttribute), True)
        Dim ColumnAttribute As ColumnAttribute
        If attributes.Length = 1 Then
            ColumnAttribute = attributes(0)
            Return (ColumnAttribute.DbType.ToLower.IndexOf("not null") > -1)
        Else
            ' neexistuje column attribute
            ' hladaj association attribute
            attributes = MyProperty.GetCustomAttributes(GetType(AssociationAttribute), True)
            ' For a foreign-key reference with no column of its own, the nullability of the key
            ' column named by ThisKey decides, e.g. a reference whose key is "Int NOT NULL" is
            ' required.
            If attributes.Length = 1 Then
                Dim associationAttribute As AssociationAttribute = attributes(0)
                If associationAttribute.IsForeignKey Then
                    Dim thisKeyField As String = associationAttribute.ThisKey
                    Dim thisKeyProperty As PropertyInfo = thisObjectType.GetProperty(thisKeyField)
                    Dim thisKeyattributes() As Object = thisKeyProperty.GetCustomAttributes(GetType(ColumnAttribute), True)
                    If thisKeyattributes.Length = 1 Then
                        ColumnAttribute = thisKeyattributes(0)
                        Return (ColumnAttribute.DbType.ToLower.IndexOf("not null") > -1)
                    End If
                End If
            End If
            Return False
        End If
    End Function

    Public Function IsRequiredFieldEmpty(ByVal pFieldName As String) As Boolean
        If Me.IsRequiredField(pFieldName) Then
            Dim thisObjectType As Type = Me.GetType
            ' Only Nothing counts as empty; an empty string or a zero value passes.
            If thisObjectType.GetProperty(pFieldName).GetValue(Me, Nothing) Is Nothing Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns 0 for any column that is not NChar or NVarChar, or whose size does not parse.
    ''' </summary>
    Private Function GetLengthLimit(ByVal field As String) As Integer
        Dim result As Integer = 0
        Dim thisObjectType As Type = Me.GetType
        Dim MyProperty As PropertyInfo = thisObjectType.GetProperty(field)
        Dim attributes() As Object = MyProperty.GetCustomAttributes(GetType(ColumnAttribute), True)
        Dim ColumnAttribute As ColumnAttribute
        If attributes.Length = 1 Then
            ColumnAttribute = attributes(0)
            Dim s As String = ColumnAttribute.DbType
            If s.StartsWith("NChar") OrElse s.StartsWith("NVarChar") Then
                Dim i As Integer = s.IndexOf("(")
                Dim j As Integer = s.IndexOf(")")
                ' For "NVarChar(50) NOT NULL", i is 8 and j is 11, so Substring(9, 2) gives "50";
                ' "NVarChar(MAX)" fails TryParse and leaves 0.
                Dim cislo As String = s.Substring(i + 1, j - i - 1)
                Integer.TryParse(cislo, result)
            End If
        End If
        Return result
    End Function

    Public Function FieldLengthExceedsLimit(ByVal pFieldName As String) As Integer
        Dim MaxLength As Integer = GetLengthLimit(pFieldName)
        Dim thisObjectType As Type = Me.GetType
        If TypeOf (thisObjectType.GetProperty(pFieldName).GetValue(Me, Nothing)) Is String Then
            ' Returns the limit only when a string value is longer than it, e.g. a 51-character
            ' value against NVarChar(50) returns 50.
            If CType(thisObjectType.GetProperty(pFieldName).GetValue(Me, Nothing), String).Length > MaxLength Then Return MaxLength
        End If
        ' Zero means no violation, which ValidateFieldLength relies on.
        Return 0
    End Function

    Public Sub ValidateRequiredFields()
        Dim bindingFlags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public
        Dim properties() As PropertyInfo = Me.GetType.GetProperties(bindingFlags)
        'najprv prebehni vsetky property v objekte a skus vsetky, ktore obsahuju COL_
        For Each prop As PropertyInfo In properties
            ' Contains is used, not StartsWith, so any property with the prefix anywhere in its
            ' name is validated.
            If prop.Name.Contains(c_TableColumnPrefix) OrElse prop.Name.Contains("tbl_") Then
                'pokus o validaciu
                Me.RemoveValidationError(prop.Name)
                Me.ValidateRequiredField(prop.Name)
            End If
        Next
    End Sub

    Public Sub ValidateFieldLengths()
        Dim bindingFlags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public
        Dim properties() As PropertyInfo = Me.GetType.GetProperties(bindingFlags)
        'najprv prebehni vsetky property v objekte a skus vsetky, ktore obsahuju COL_

        Dim propertyValue As Object
        For Each prop As PropertyInfo In properties
            ' Unlike ValidateRequiredFields, only col_ properties are checked here, and only when
            ' their value has non-empty text.
            If prop.Name.Contains(c_TableColumnPrefix) Then
                propertyValue = prop.GetGetMethod.Invoke(Me, Nothing)
                If Not propertyValue Is Nothing Then
                    If Not String.IsNullOrEmpty(propertyValue.ToString()) Then
                        'pokus o validaciu
                        Me.RemoveValidationError(prop.Name)
                        Me.ValidateFieldLength(prop.Name)
                    End If
                End If
            End If
        Next
    End Sub

    Public Sub ValidateFieldLength(ByVal pField As String)
        Dim len As Integer = Me.FieldLengthExceedsLimit(pField)
        ' A result of 0 covers both "within limit" and "no known limit", and either clears the
        ' column's message.
        If len > 0 Then
            Me.AddMaxLengthValidationError(pField, len)
        Else
            Me.RemoveValidationError(pField)
        End If
    End Sub

    Public Sub ValidateRequiredField(ByVal pField As String)
        ' The ID is exempt because col_ID is read-only and a new row has ID 0.
        If pField.ToLower = "col_id" Then Exit Sub
        ' Adds the message only if none exists; otherwise any message on this column is removed,
        ' whatever produced it.
        If Me.IsRequiredFieldEmpty(pField) Then
            Me.AddRequiredField(pField)
        Else
            Me.RemoveValidationError(pField)
        End If
    End Sub

End Class

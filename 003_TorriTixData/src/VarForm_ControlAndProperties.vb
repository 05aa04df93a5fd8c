' Presents one form control row and one of its property rows as a single editable entity. Every
' accessor reads and writes straight through to the two rows handed to the constructor, with the
' control name on the control row and the property name, text value and binary value on the
' property row. Neither row is ever replaced, so all accessors assume both are non-null. On insert
' or update, OnValidate stamps the current user onto both rows, clears the error list and throws
' if any validation error is left.
Imports System.Data.Linq
Imports Torritix.Business.Rules
Imports Torritix.Security

Public Class VarForm_ControlAndProperties
  Inherits EntityBase

#Region "Private Variables"

  Private m_tbl_VarFormControl As tbl_VarFormControl

  Private m_tbl_VarFormControlProperty As tbl_VarFormControlProperty

#End Region

#Region "Methods"

  ''' <summary>
  ''' Only Insert and Update run these steps; a Delete or any other action passes through unchanged.
  ''' </summary>
  Private Sub OnValidate(ByVal action As ChangeAction)

    If (action = ChangeAction.Insert) Or (action = ChangeAction.Update) Then

      ' Going through the UserId setter writes the id to both rows, not just the property row.
      Me.UserId = User.UserId

      ' Validate clears all errors first, so the check that follows never sees errors left over
      ' from an earlier pass.
      Me.Validate()

      Me.ThrowExceptionOnValidationError()

    End If

  End Sub

  Public Sub Validate()
    Me.ClearAllErrors()
  End Sub

#End Region

#Region "Public Methods"
  Public Overrides Function GetID() As Integer
    Return col_ID
  End Function
#End Region

  Public ReadOnly Property tbl_VarFormControl() As tbl_VarFormControl
    Get
      Return m_tbl_VarFormControl
    End Get
  End Property

  Public ReadOnly Property tbl_VarFormControlProperty() As tbl_VarFormControlProperty
    Get
      Return m_tbl_VarFormControlProperty
    End Get
  End Property


  Public ReadOnly Property PropertyId() As Integer
    Get
      Return Me.tbl_VarFormControlProperty.col_ID
    End Get
  End Property

  Public ReadOnly Property ControlId() As Integer
    Get
      Return Me.tbl_VarFormControl.col_ID
    End Get
  End Property

  Public Property ControlName() As String
    Get
      Return Me.tbl_VarFormControl.col_ControlName
    End Get
    Set(ByVal value As String)
      Me.tbl_VarFormControl.col_ControlName = value

    End Set
  End Property

  Public Property PropertyName() As String
    Get
      Return Me.tbl_VarFormControlProperty.col_Property
    End Get
    Set(ByVal value As String)
      Me.tbl_VarFormControlProperty.col_Property = value

    End Set
  End Property

  Public Property Value() As String
    Get
      Return Me.tbl_VarFormControlProperty.col_Value
    End Get
    Set(ByVal value As String)
      Me.tbl_VarFormControlProperty.col_Value = value
    End Set
  End Property

  Public Property ValueBinary() As System.Data.Linq.Binary
    Get
      Return Me.tbl_VarFormControlProperty.col_ValueBinary
    End Get
    Set(value As System.Data.Linq.Binary)
      Me.tbl_VarFormControlProperty.col_ValueBinary = value
    End Set
  End Property

#Region "EventHandler OnValidate"

#End Region

  ''' <summary>
  ''' The getter reads only the property row, but the setter writes both rows. A user id put on the
  ''' control row some other way is not shown here.
  ''' </summary>
  Public Property UserId() As System.Nullable(Of Integer)
    Get
      Return Me.tbl_VarFormControlProperty.col_UserID
    End Get
    Set(ByVal value As System.Nullable(Of Integer))
      Me.tbl_VarFormControlProperty.col_UserID = value
      Me.tbl_VarFormControl.col_UserID = value
    End Set
  End Property

#Region "Event - Handler - Validation"

#End Region

  ''' <summary>
  ''' Both rows are stored as given, and no argument is checked; passing Nothing makes every later
  ''' accessor fail.
  ''' </summary>
  Public Sub New(ByVal pVarFormControl As tbl_VarFormControl, ByVal pVarFormControlProperty As tbl_VarFormControlProperty)
    m_tbl_VarFormControl = pVarFormControl
    m_tbl_VarFormControlProperty = pVarFormControlProperty

  End Sub


End Class

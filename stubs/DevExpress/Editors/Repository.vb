' Stands in for DevExpress.XtraEditors.Repository: the settings objects behind editors and grid cells.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Private _readOnly As Boolean
        Private _updateCount As Integer

        Public Property Name As String = ""
        Public Property AutoHeight As Boolean = True
        Public Property AllowMouseWheel As Boolean = True
        Public Property BorderStyle As BorderStyles
        Public Property EditValueChangedFiringMode As EditValueChangedFiringMode
        Public ReadOnly Property Appearance As New AppearanceObject()
        Public ReadOnly Property AppearanceFocused As New AppearanceObject()
        Public ReadOnly Property AppearanceReadOnly As New AppearanceObject()

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As ChangingEventHandler
        Public Event Click As EventHandler
        Public Event Enter As EventHandler
        Public Event Leave As EventHandler
        Public Event MouseLeave As EventHandler
        Public Event KeyDown As KeyEventHandler
        Friend Event PropertiesChanged As EventHandler

        Public Sub BeginUpdate()
            _updateCount += 1
        End Sub

        Public Sub EndUpdate()
            If _updateCount > 0 Then _updateCount -= 1
            OnPropertiesChanged()
        End Sub

        Protected Friend Sub OnPropertiesChanged()
            If _updateCount = 0 Then RaiseEvent PropertiesChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub

        ''' <summary>The editor that edits a value with these settings (used for grid cells).</summary>
        Protected Friend Overridable Function CreateEditor() As BaseEdit
            Return New BaseEdit(Me)
        End Function

        ''' <summary>The text shown for a value when no editor is open.</summary>
        Protected Friend Overridable Function GetDisplayText(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Return Convert.ToString(value)
        End Function

        Friend Sub RaiseEditValueChanged(sender As Object)
            RaiseEvent EditValueChanged(sender, EventArgs.Empty)
        End Sub

        Friend Sub RaiseEditValueChanging(sender As Object, e As ChangingEventArgs)
            RaiseEvent EditValueChanging(sender, e)
        End Sub

        Friend Sub RaiseClick(sender As Object)
            RaiseEvent Click(sender, EventArgs.Empty)
        End Sub

        Friend Sub RaiseEnter(sender As Object)
            RaiseEvent Enter(sender, EventArgs.Empty)
        End Sub

        Friend Sub RaiseLeave(sender As Object)
            RaiseEvent Leave(sender, EventArgs.Empty)
        End Sub

        Friend Sub RaiseMouseLeave(sender As Object)
            RaiseEvent MouseLeave(sender, EventArgs.Empty)
        End Sub

        Friend Sub RaiseKeyDown(sender As Object, e As KeyEventArgs)
            RaiseEvent KeyDown(sender, e)
        End Sub
    End Class

    Public Class RepositoryItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of RepositoryItem)

        Public Sub AddRange(items As RepositoryItem())
            For Each i In items
                Add(i)
            Next
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private _maxLength As Integer
        Private _passwordChar As Char = ChrW(0)
        Private _nullText As String = ""

        Public ReadOnly Property Mask As New DevExpress.XtraEditors.Mask.MaskProperties()
        Public ReadOnly Property DisplayFormat As New FormatInfo()
        Public ReadOnly Property EditFormat As New FormatInfo()
        Public ReadOnly Property ContextImageOptions As New ContextImageOptions()
        Public Property AllowNullInput As DefaultBoolean = DefaultBoolean.Default
        Public Property NullValuePrompt As String = ""
        Public Property NullValuePromptShowForEmptyValue As Boolean

        Public Property ContextImage As Image
            Get
                Return ContextImageOptions.Image
            End Get
            Set(value As Image)
                ContextImageOptions.Image = value
            End Set
        End Property

        Public Property MaxLength As Integer
            Get
                Return _maxLength
            End Get
            Set(value As Integer)
                _maxLength = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property PasswordChar As Char
            Get
                Return _passwordChar
            End Get
            Set(value As Char)
                _passwordChar = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property NullText As String
            Get
                Return _nullText
            End Get
            Set(value As String)
                _nullText = If(value, "")
                OnPropertiesChanged()
            End Set
        End Property

        Protected Friend Overrides Function CreateEditor() As BaseEdit
            Return New TextEdit(Me)
        End Function

        Protected Friend Overrides Function GetDisplayText(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return NullText
            If DisplayFormat.FormatType <> FormatType.None Then Return DisplayFormat.GetDisplayText(value)
            If Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric AndAlso Mask.EditMask <> "" AndAlso TypeOf value Is IFormattable Then
                Try
                    Return DirectCast(value, IFormattable).ToString(Mask.EditMask, Nothing)
                Catch ex As FormatException
                End Try
            End If
            Return Convert.ToString(value)
        End Function
    End Class

    Public Class ContextImageOptions
        Public Property Image As Image
    End Class

    Public Class RepositoryItemMemoEdit
        Inherits RepositoryItemTextEdit

        Public Property ScrollBars As ScrollBars = ScrollBars.Vertical

        Protected Friend Overrides Function CreateEditor() As BaseEdit
            Return New MemoEdit(Me)
        End Function
    End Class

    Public Class RepositoryItemHyperLinkEdit
        Inherits RepositoryItemTextEdit

        Protected Friend Overrides Function CreateEditor() As BaseEdit
            Return New HyperLinkEdit(Me)
        End Function
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Private _textEditStyle As TextEditStyles = TextEditStyles.Standard

        Public ReadOnly Property Buttons As New EditorButtonCollection()

        Public Property TextEditStyle As TextEditStyles
            Get
                Return _textEditStyle
            End Get
            Set(value As TextEditStyles)
                _textEditStyle = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Event ButtonClick As ButtonPressedEventHandler

        Friend Sub RaiseButtonClick(sender As Object, e As ButtonPressedEventArgs)
            RaiseEvent ButtonClick(sender, e)
        End Sub

        Protected Friend Overrides Function CreateEditor() As BaseEdit
            Return New ButtonEdit(Me)
        End Function
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemButtonEdit

        Protected Friend Overrides Function CreateEditor() As BaseEdit
            Return New SpinEdit(Me)
        End Function
    End Class

    Public Class RepositoryItemPopupBase
        Inherits RepositoryItemButtonEdit

        Public Property CloseOnLostFocus As Boolean = True
        Public Property CloseOnOuterMouseClick As Boolean = True
        Public Property ShowDropDown As ShowDropDown = ShowDropDown.SingleClick
        Public Property PopupResizeMode As ResizeMode
    End Class

    Public Class RepositoryItemPopupContainerEdit
        Inherits RepositoryItemPopupBase

        Protected Friend Overrides Function CreateEditor() As BaseEdit
            Return New PopupContainerEdit(Me)
        End Function
    End Class

    Public Class RepositoryItemMemoExEdit
        Inherits RepositoryItemPopupBase

        Public Property ShowIcon As Boolean = True

        Protected Friend Overrides Function CreateEditor() As BaseEdit
            Return New MemoExEdit(Me)
        End Function
    End Class

    ''' <summary>
    ''' With no override here, CreateEditor falls back to ButtonEdit in this stub, while DevExpress
    ''' creates a TimeEdit.
    ''' </summary>
    Public Class RepositoryItemTimeEdit
        Inherits RepositoryItemButtonEdit
    End Class

    Public Class RepositoryItemDateEdit
        Inherits RepositoryItemPopupBase

        Public ReadOnly Property CalendarTimeProperties As New RepositoryItemTimeEdit()

        Protected Friend Overrides Function GetDisplayText(value As Object) As String
            If TypeOf value Is DateTime AndAlso DisplayFormat.FormatType = FormatType.None Then
                Dim d = DirectCast(value, DateTime)
                If Mask.EditMask <> "" AndAlso Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTime Then
                    Try
                        Return d.ToString(Mask.EditMask)
                    Catch ex As FormatException
                    End Try
                End If
                Return d.ToShortDateString()
            End If
            Return MyBase.GetDisplayText(value)
        End Function

        Protected Friend Overrides Function CreateEditor() As BaseEdit
            Return New DateEdit(Me)
        End Function
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem

        Private _caption As String = ""

        Public Property ValueChecked As Object = True
        Public Property ValueUnchecked As Object = False
        Public Property ValueGrayed As Object
        Public Property CheckStyle As CheckStyles
        Public Property NullStyle As StyleIndeterminate
        Public Property PictureChecked As Image
        Public Property PictureUnchecked As Image
        Public Property PictureGrayed As Image

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                OnPropertiesChanged()
            End Set
        End Property

        ''' <summary>
        ''' ValueGrayed is never compared, so a grayed value counts as unchecked here. DevExpress
        ''' treats it as the indeterminate state.
        ''' </summary>
        Friend Function IsChecked(value As Object) As Boolean
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
            If DevExpress.Data.ValuesEqual(value, ValueChecked) Then Return True
            If TypeOf value Is Boolean AndAlso TypeOf ValueChecked IsNot Boolean Then Return DirectCast(value, Boolean)
            Return False
        End Function

        Protected Friend Overrides Function GetDisplayText(value As Object) As String
            Return If(IsChecked(value), "☑", "☐")
        End Function

        Protected Friend Overrides Function CreateEditor() As BaseEdit
            Return New CheckEdit(Me)
        End Function
    End Class

    Public Class RepositoryItemRadioGroup
        Inherits RepositoryItem

        Public ReadOnly Property Items As New RadioGroupItemCollection()

        Protected Friend Overrides Function CreateEditor() As BaseEdit
            Return New RadioGroup(Me)
        End Function

        Protected Friend Overrides Function GetDisplayText(value As Object) As String
            For Each i In Items
                If DevExpress.Data.ValuesEqual(i.Value, value) Then Return i.Description
            Next
            Return MyBase.GetDisplayText(value)
        End Function
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem

        Public Property AllowFocused As Boolean = True
        Public Property ShowMenu As Boolean = True

        Protected Friend Overrides Function CreateEditor() As BaseEdit
            Return New PictureEdit(Me)
        End Function
    End Class

    Public Class RepositoryItemBaseProgressBar
        Inherits RepositoryItem

        Public Property ShowTitle As Boolean
    End Class

    Public Class RepositoryItemProgressBar
        Inherits RepositoryItemBaseProgressBar

        ''' <summary>
        ''' This stub has no Minimum, and nothing here reads Step. DevExpress has a Minimum and uses
        ''' Step for stepping.
        ''' </summary>
        Private _maximum As Integer = 100

        Public Property [Step] As Integer = 10

        Public Property Maximum As Integer
            Get
                Return _maximum
            End Get
            Set(value As Integer)
                _maximum = value
                OnPropertiesChanged()
            End Set
        End Property

        Protected Friend Overrides Function CreateEditor() As BaseEdit
            Return New ProgressBarControl(Me)
        End Function
    End Class

    Public Class RepositoryItemMarqueeProgressBar
        Inherits RepositoryItemBaseProgressBar

        Public Property ProgressAnimationMode As DevExpress.Utils.Drawing.ProgressAnimationMode

        Protected Friend Overrides Function CreateEditor() As BaseEdit
            Return New MarqueeProgressBarControl(Me)
        End Function
    End Class

End Namespace

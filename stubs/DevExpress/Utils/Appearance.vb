' Stands in for DevExpress.Utils appearance types: plain properties that hold their values.
Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True] = 0
        [False] = 1
        [Default] = 2
    End Enum

    Public Enum HorzAlignment
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum

    Public Enum VertAlignment
        [Default] = 0
        Top = 1
    End Enum

    Public Enum Trimming
        [Default] = 0
        None = 1
    End Enum

    Public Enum WordWrap
        [Default] = 0
        Wrap = 1
    End Enum

    Public Enum Locations
        [Default] = 0
        Left = 1
        Top = 2
        Right = 3
        Bottom = 4
    End Enum

    Public Enum GroupElementLocation
        [Default] = 0
        AfterText = 2
    End Enum

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
        Public Property VAlignment As VertAlignment
        Public Property Trimming As Trimming
        Public Property WordWrap As WordWrap
    End Class

    Public Class AppearanceObject
        Private _backColor As Color = Color.Empty
        Private _foreColor As Color = Color.Empty
        Private _font As Font

        Public Event Changed As EventHandler

        Public ReadOnly Property Options As New AppearanceOptions()
        Public ReadOnly Property TextOptions As New TextOptions()
        Public Property BackColor2 As Color

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                Options.UseBackColor = True
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                Options.UseForeColor = True
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value
                Options.UseFont = value IsNot Nothing
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' Reset leaves BackColor2 and TextOptions unchanged in this stub, unlike DevExpress, whose
        ''' Reset returns every appearance setting to its default.
        ''' </summary>
        Public Sub Reset()
            _backColor = Color.Empty
            _foreColor = Color.Empty
            _font = Nothing
            Options.UseBackColor = False
            Options.UseForeColor = False
            Options.UseFont = False
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Friend Sub ApplyTo(target As Control)
            If Options.UseBackColor AndAlso Not _backColor.IsEmpty Then target.BackColor = _backColor
            If Options.UseForeColor AndAlso Not _foreColor.IsEmpty Then target.ForeColor = _foreColor
            If Options.UseFont AndAlso _font IsNot Nothing Then target.Font = _font
        End Sub
    End Class

    Public Enum FormatType
        None = 0
        DateTime = 2
        Custom = 3
    End Enum

    Public Class FormatInfo
        Public Property FormatType As FormatType
        Public Property FormatString As String = ""

        Friend Function GetDisplayText(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If FormatType <> FormatType.None AndAlso Not String.IsNullOrEmpty(FormatString) AndAlso TypeOf value Is IFormattable Then
                Dim f = FormatString
                If Not f.Contains("{") Then f = "{0:" & f & "}"
                Try
                    Return String.Format(f, value)
                Catch ex As FormatException
                End Try
            End If
            Return Convert.ToString(value)
        End Function
    End Class

    Public Class LayoutAllowEventArgs
        Inherits EventArgs
        Public Property Allow As Boolean = True
        ''' <summary>
        ''' PreviousVersion is never set here, so it is always Nothing in this stub, unlike
        ''' DevExpress, which gives the version of the layout being restored.
        ''' </summary>
        Public ReadOnly Property PreviousVersion As String
    End Class

End Namespace

Namespace DevExpress.Utils.Controls
    Public Enum ExpandButtonMode
        Normal = 0
        Inverted = 1
    End Enum
End Namespace

Namespace DevExpress.Utils.Drawing
    Public Enum ProgressAnimationMode
        [Default] = 0
        Cycle = 1
    End Enum
End Namespace

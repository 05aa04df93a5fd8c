' Stands in for DevExpress.XtraWizard: a wizard control showing one page at a time with Back, Next/Finish and Cancel buttons.
Namespace DevExpress.XtraWizard

    Public Enum WizardStyle
        Wizard97
        WizardAero
    End Enum

    Public Delegate Sub WizardCommandButtonClickEventHandler(sender As Object, e As WizardCommandButtonClickEventArgs)

    Public Class WizardCommandButtonClickEventArgs
        Inherits EventArgs

        Public Sub New(page As BaseWizardPage)
            Me.Page = page
        End Sub

        Public ReadOnly Property Page As BaseWizardPage

        ''' <summary>Set by a handler to stay on the page.</summary>
        Public Property Handled As Boolean
    End Class

    Public Class BaseWizardPage
        Inherits Panel

        Private mAllowBack As Boolean = True

        Public Property AllowBack As Boolean
            Get
                Return mAllowBack
            End Get
            Set(value As Boolean)
                mAllowBack = value
                Dim w = TryCast(Parent, WizardControl)
                If w IsNot Nothing Then w.UpdateButtons()
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Dim w = TryCast(Parent, WizardControl)
                If w IsNot Nothing Then w.UpdateButtons()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' WelcomeWizardPage and CompletionWizardPage add nothing here, so they look like plain pages,
    ''' unlike DevExpress, which gives them their own layout.
    ''' </summary>
    Public Class WelcomeWizardPage
        Inherits BaseWizardPage
    End Class

    Public Class WizardPage
        Inherits BaseWizardPage
    End Class

    Public Class CompletionWizardPage
        Inherits BaseWizardPage
    End Class

    Public Class WizardPageCollection
        Implements IEnumerable

        Private ReadOnly mOwner As WizardControl
        Friend ReadOnly List As New List(Of BaseWizardPage)

        Friend Sub New(owner As WizardControl)
            mOwner = owner
        End Sub

        Friend ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Sub AddRange(pages As BaseWizardPage())
            List.AddRange(pages)
            mOwner.PagesChanged()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class WizardControl
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly mHeader As New Label()
        Private ReadOnly mButtons As New Panel()
        Private ReadOnly mBack As New Button()
        Private ReadOnly mNext As New Button()
        Private ReadOnly mCancel As New Button()
        Private mSelected As BaseWizardPage

        Public Sub New()
            Pages = New WizardPageCollection(Me)
            mHeader.Dock = DockStyle.Top
            mHeader.Height = 40
            mHeader.Font = New Font(Font.FontFamily, 12.0F)
            mHeader.TextAlign = ContentAlignment.MiddleLeft
            mHeader.Padding = New Padding(10, 0, 0, 0)
            mButtons.Dock = DockStyle.Bottom
            mButtons.Height = 44
            mBack.Text = "< Back"
            mNext.Text = "Next >"
            mCancel.Text = "Cancel"
            For Each b In {mBack, mNext, mCancel}
                b.Size = New Size(80, 26)
                b.Anchor = AnchorStyles.Top Or AnchorStyles.Right
                mButtons.Controls.Add(b)
            Next
            AddHandler mButtons.Resize, Sub(s, e) PlaceButtons()
            AddHandler mBack.Click, Sub(s, e) GoBack()
            AddHandler mNext.Click, Sub(s, e) GoNext()
            AddHandler mCancel.Click, Sub(s, e) RaiseEvent CancelClick(Me, New CancelEventArgs())
            Controls.Add(mHeader)
            Controls.Add(mButtons)
            Size = New Size(500, 350)
        End Sub

        Public ReadOnly Property Pages As WizardPageCollection
        ''' <summary>
        ''' WizardStyle is stored but never changes the look in this stub, unlike DevExpress, where
        ''' it switches between the Wizard 97 and Aero layouts.
        ''' </summary>
        Public Property WizardStyle As WizardStyle

        Public Event NextClick As WizardCommandButtonClickEventHandler
        Public Event FinishClick As CancelEventHandler
        Public Event CancelClick As CancelEventHandler

        Friend Property SelectedPage As BaseWizardPage
            Get
                Return mSelected
            End Get
            Set(value As BaseWizardPage)
                mSelected = value
                For Each p In Pages.List
                    p.Visible = p Is value
                Next
                If value IsNot Nothing Then value.BringToFront()
                UpdateButtons()
                PlacePages()
            End Set
        End Property

        Friend Sub PagesChanged()
            If mSelected Is Nothing AndAlso Pages.Count > 0 Then SelectedPage = Pages.List(0) Else SelectedPage = mSelected
        End Sub

        Friend Sub UpdateButtons()
            Dim i = Pages.List.IndexOf(mSelected)
            mHeader.Text = If(mSelected Is Nothing, "", mSelected.Text)
            mBack.Enabled = i > 0 AndAlso mSelected.AllowBack
            mNext.Text = If(i = Pages.Count - 1, "Finish", "Next >")
        End Sub

        Private Sub PlaceButtons()
            Dim x = mButtons.ClientSize.Width - 10
            For Each b In {mCancel, mNext, mBack}
                x -= b.Width
                b.Location = New Point(x, 9)
                x -= 6
            Next
        End Sub

        ''' <summary>
        ''' Back moves to the previous page without raising any event in this stub, unlike
        ''' DevExpress, which raises PrevClick first.
        ''' </summary>
        Private Sub GoBack()
            Dim i = Pages.List.IndexOf(mSelected)
            If i > 0 Then SelectedPage = Pages.List(i - 1)
        End Sub

        Private Sub GoNext()
            Dim i = Pages.List.IndexOf(mSelected)
            If i = Pages.Count - 1 Then
                RaiseEvent FinishClick(Me, New CancelEventArgs())
                Return
            End If
            Dim e As New WizardCommandButtonClickEventArgs(mSelected)
            RaiseEvent NextClick(Me, e)
            If e.Handled OrElse Pages.List.IndexOf(mSelected) <> i Then Return
            If i + 1 < Pages.Count Then SelectedPage = Pages.List(i + 1)
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is BaseWizardPage Then e.Control.Visible = e.Control Is mSelected
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            PlacePages()
        End Sub

        Private Sub PlacePages()
            Dim area As New Rectangle(0, mHeader.Bottom, ClientSize.Width, Math.Max(0, mButtons.Top - mHeader.Bottom))
            For Each c As Control In Controls
                If TypeOf c Is BaseWizardPage Then c.Bounds = area
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            PagesChanged()
        End Sub
    End Class

End Namespace

' Stand-in for ScbSoftware's AdvancedWizard control library, which can't be had here: a small
' working wizard with the members that this suite's forms use. AdvancedWizard shows one of its
' WizardPages at a time above Back, Next and Cancel buttons; WizardPage is a panel with a header band.

Namespace ScbSoftware.Windows.Forms

    Public Enum ButtonLayoutKind
        [Default]
    End Enum

    ''' <summary>
    ''' Raised by Next: the page being left and the page to go to, which the handler may change or refuse.
    ''' </summary>
    Public Class WizardEventArgs
        Inherits EventArgs

        Public ReadOnly Property CurrentTabIndex() As Integer
        Public Property NewTabIndex() As Integer
        Public Property AllowPageChange() As Boolean = True

        Public Sub New(ByVal CurrentIndex As Integer, ByVal NewIndex As Integer)
            CurrentTabIndex = CurrentIndex
            NewTabIndex = NewIndex
        End Sub
    End Class

    ''' <summary>
    ''' Raised after the wizard has moved; TabIndex is the page now shown.
    ''' </summary>
    Public Class PageChangedEventArgs
        Inherits EventArgs

        Public Shadows ReadOnly Property TabIndex() As Integer

        Public Sub New(ByVal PageIndex As Integer)
            TabIndex = PageIndex
        End Sub
    End Class

    Public Class AdvancedWizard
        Inherits UserControl

        Public Event [Next](ByVal sender As Object, ByVal e As WizardEventArgs)
        Public Event PageChanged(ByVal sender As Object, ByVal e As PageChangedEventArgs)
        Public Event Cancel(ByVal sender As Object, ByVal e As EventArgs)
        Public Event Finish(ByVal sender As Object, ByVal e As EventArgs)

        Public ReadOnly Property WizardPages() As New List(Of WizardPage)
        Public Property ButtonLayout() As ButtonLayoutKind
        Public Property CurrentPageIsFinishPage() As Boolean
        Public Property FinishButton() As Boolean
        Public Property FinishButtonEnabled() As Boolean = True
        Public Property FlatStyle() As FlatStyle
        Public Property HelpButton() As Boolean
        Public Property HelpButtonText() As String = "&Help"
        Public Property ProcessKeys() As Boolean

        Private WithEvents btnBack As New Button With {.Text = "< Back"}
        Private WithEvents btnNext As New Button With {.Text = "Next >"}
        Private WithEvents btnCancel As New Button With {.Text = "Cancel"}
        Private intCurrent As Integer = -1
        Private strFinishText As String = "Finish"

        Public Sub New()
            ' The pages dock into the area above the buttons.
            Padding = New Padding(0, 0, 0, 40)
            Controls.AddRange(New Control() {btnBack, btnNext, btnCancel})
        End Sub

        ''' <summary>
        ''' Keeps the three buttons in the bottom right corner.
        ''' </summary>
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            Dim intLeft As Integer = ClientSize.Width - 3 * 88
            For Each objButton As Button In New Button() {btnBack, btnNext, btnCancel}
                objButton.SetBounds(intLeft, ClientSize.Height - 32, 80, 24)
                intLeft += 88
            Next
            MyBase.OnLayout(e)
        End Sub

        Public Property BackButtonText() As String
            Get
                Return btnBack.Text
            End Get
            Set(ByVal value As String)
                btnBack.Text = value
            End Set
        End Property

        Public Property CancelButtonText() As String
            Get
                Return btnCancel.Text
            End Get
            Set(ByVal value As String)
                btnCancel.Text = value
            End Set
        End Property

        ''' <summary>
        ''' The Next button's text until the page changes, which sets it anew.
        ''' </summary>
        Public Property NextButtonText() As String
            Get
                Return btnNext.Text
            End Get
            Set(ByVal value As String)
                btnNext.Text = value
            End Set
        End Property

        ''' <summary>
        ''' The Next button's text on the last page.
        ''' </summary>
        Public Property FinishButtonText() As String
            Get
                Return strFinishText
            End Get
            Set(ByVal value As String)
                strFinishText = value
                ShowNextText()
            End Set
        End Property

        Public Property BackButtonEnabled() As Boolean
            Get
                Return btnBack.Enabled
            End Get
            Set(ByVal value As Boolean)
                btnBack.Enabled = value
            End Set
        End Property

        Public Property NextButtonEnabled() As Boolean
            Get
                Return btnNext.Enabled
            End Get
            Set(ByVal value As Boolean)
                btnNext.Enabled = value
            End Set
        End Property

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            If intCurrent < 0 AndAlso WizardPages.Count > 0 Then GoToPage(0)
        End Sub

        ''' <summary>
        ''' Shows that page alone and raises PageChanged.
        ''' </summary>
        Public Sub GoToPage(ByVal PageIndex As Integer)
            intCurrent = PageIndex
            For i As Integer = 0 To WizardPages.Count - 1
                WizardPages(i).Visible = (i = PageIndex)
            Next
            ShowNextText()
            RaiseEvent PageChanged(Me, New PageChangedEventArgs(PageIndex))
        End Sub

        ''' <summary>
        ''' "Next >" on each page but the last, FinishButtonText on the last.
        ''' </summary>
        Private Sub ShowNextText()
            btnNext.Text = If(intCurrent >= 0 AndAlso intCurrent = WizardPages.Count - 1, strFinishText, "Next >")
        End Sub

        Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
            If intCurrent = WizardPages.Count - 1 Then
                RaiseEvent Finish(Me, EventArgs.Empty)
                Return
            End If
            Dim objArgs As New WizardEventArgs(intCurrent, intCurrent + 1)
            RaiseEvent [Next](Me, objArgs)
            ' A handler may have closed the form.
            If IsDisposed OrElse Not objArgs.AllowPageChange Then Return
            WizardPages(objArgs.NewTabIndex).PreviousPage = intCurrent
            GoToPage(objArgs.NewTabIndex)
        End Sub

        Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
            GoToPage(WizardPages(intCurrent).PreviousPage)
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            RaiseEvent Cancel(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>
    ''' A wizard page: a panel whose header band (when Header is True) shows the title, subtitle and
    ''' image over the top of its controls, which leave that room free.
    ''' </summary>
    Public Class WizardPage
        Inherits Panel

        Private Const HeaderHeight As Integer = 64
        Private ReadOnly pnlHeader As New Panel With {.Visible = False}
        Private blnHeader As Boolean

        Public Property HeaderTitle() As String = ""
        Public Property SubTitle() As String = ""
        Public Property HeaderFont() As Font = New Font("Segoe UI", 11.5!, FontStyle.Bold, GraphicsUnit.Pixel)
        Public Property SubTitleFont() As Font = New Font("Segoe UI", 12.0!, FontStyle.Regular, GraphicsUnit.Pixel)
        Public Property HeaderImage() As Image
        Public Property HeaderImageVisible() As Boolean = True
        Public Property HeaderBackgroundColor() As Color = Color.Teal
        ''' <summary>
        ''' The page that Back returns to, set when Next arrives here.
        ''' </summary>
        Public Property PreviousPage() As Integer

        Public Sub New()
            AddHandler pnlHeader.Paint, AddressOf PaintHeader
            Controls.Add(pnlHeader)
        End Sub

        Public Property Header() As Boolean
            Get
                Return blnHeader
            End Get
            Set(ByVal value As Boolean)
                blnHeader = value
                pnlHeader.Visible = value
            End Set
        End Property

        ''' <summary>
        ''' Keeps the header band above the controls added to the page.
        ''' </summary>
        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            pnlHeader.BringToFront()
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            pnlHeader.SetBounds(0, 0, ClientSize.Width, HeaderHeight)
            MyBase.OnLayout(e)
        End Sub

        Private Sub PaintHeader(ByVal sender As Object, ByVal e As PaintEventArgs)
            Using objBack As New SolidBrush(HeaderBackgroundColor), objFore As New SolidBrush(ForeColor)
                e.Graphics.FillRectangle(objBack, 0, 0, pnlHeader.Width, HeaderHeight)
                e.Graphics.DrawString(HeaderTitle, HeaderFont, objFore, 12, 12)
                e.Graphics.DrawString(SubTitle, SubTitleFont, objFore, 24, 36)
            End Using
            If HeaderImageVisible AndAlso HeaderImage IsNot Nothing Then
                e.Graphics.DrawImage(HeaderImage, pnlHeader.Width - HeaderImage.Width - 8, (HeaderHeight - HeaderImage.Height) \ 2)
            End If
        End Sub
    End Class

End Namespace

' Wraps a row of icon buttons and a title label into a browser toolbar frame. Each button's mouse
' click is re-raised as an argument-free public event, so the owner reacts to toolbar actions
' without touching the buttons. Show and hide methods toggle groups of buttons. EnterCloseMode,
' when its text-table flag is set, rebuilds the layout around the title and switches the tooltips,
' which UpdateToolTips reads through inCloseState.
Namespace Presentation
Public Class BrowserToolbar
    Inherits Squid.Frame

#Region "Properties"
    ''' <summary>
    ''' WithEvents binds the Handles clauses below to whatever button each field holds, so assigning
    ''' a new button moves its click handler too.
    ''' </summary>
    Public WithEvents cmdCore As IconButton
    Public WithEvents cmdPrev As IconButton
    Public WithEvents cmdNext As IconButton
    Public WithEvents cmdHome As IconButton
    Public WithEvents cmdClose As IconButton
    Public WithEvents cmdReload As IconButton
    Public WithEvents cmdOpenInExternal As IconButton
    Public WithEvents txtTitle As Squid.Label

    Public Event cmdPrevClick()
    Public Event cmdNextClick()
    Public Event cmdHomeClick()
    Public Event cmdCloseClick()
    Public Event cmdReloadClick()
    Public Event cmdOpenInExternalClick()

    ''' <summary>
    ''' Only EnterCloseMode sets this; UpdateToolTips reads it to choose tooltips.
    ''' </summary>
    Dim inCloseState As Boolean
#End Region

    ''' <summary>
    ''' The home button toggles Enabled as well as Visible, while the page-button methods change
    ''' only Visible.
    ''' </summary>
    Public Sub ShowHomeButton()
        Me.cmdHome.Enabled = True
        Me.cmdHome.Visible = True
    End Sub
    Public Sub HideHomeButton()
        Me.cmdHome.Enabled = False
        Me.cmdHome.Visible = False
    End Sub

    ''' <summary>
    ''' This also shows cmdHome, but HidePageButtons leaves it as is, so hide it with
    ''' HideHomeButton.
    ''' </summary>
    Public Sub ShowPageButtons()
        Me.cmdHome.Visible = True
        Me.cmdReload.Visible = True
        Me.cmdOpenInExternal.Visible = True
    End Sub

    Public Sub HidePageButtons()
        Me.cmdReload.Visible = False
        Me.cmdOpenInExternal.Visible = False
    End Sub

    ''' <summary>
    ''' Does nothing unless flag 2336 is set. The nav buttons are removed from Controls, not just
    ''' hidden. Reload is pinned 50 px from the right edge, so a 400-wide frame puts it at x 350,
    ''' and the anchor keeps it there on resize.
    ''' </summary>
    Public Sub EnterCloseMode()

        If TextTable.GetFlag(2336) Then
            Me.txtTitle.Position = PointHelper.Create(0, 0)
            Me.txtTitle.Size = PointHelper.Create(200, 20)
            Me.Controls.Add(Me.txtTitle)
            Me.Controls.Remove(Me.cmdNext)
            Me.Controls.Remove(Me.cmdPrev)
            Me.Controls.Remove(Me.cmdHome)
            Me.Controls.Remove(Me.cmdOpenInExternal)
            Me.cmdReload.Position = PointHelper.Create(Me.Size.x - 50, 0)
            Me.cmdReload.Anchor = Squid.AnchorStyles.Top Or Squid.AnchorStyles.Right
            Me.txtTitle.Style = Globals.GuiManager.Styles.BrowserTitle

            Me.cmdClose.SetImage(Globals.Textures.Icons.Close)

            ' Set before UpdateToolTips so the close-mode tooltips apply.
            inCloseState = True

            UpdateToolTips()
        End If
    End Sub

    Public Property txtTitleText() As String
        Get
            Return Me.txtTitle.Text
        End Get
        Set(ByVal value As String)
            Me.txtTitle.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Skipped entirely when flag 2340 is set.
    ''' </summary>
    Public Sub UpdateToolTips()
        If TextTable.GetFlag(2340) Then
            Exit Sub
        End If


        Globals.GuiManager.ToolTips.SetToolTip(Me.cmdNext, TextTable.GetText(136514))
        Globals.GuiManager.ToolTips.SetToolTip(Me.cmdClose, TextTable.GetText(136536))
        Globals.GuiManager.ToolTips.SetToolTip(Me.cmdHome, TextTable.GetText(136560))
        Globals.GuiManager.ToolTips.SetToolTip(Me.cmdReload, TextTable.GetText(136572))
        Globals.GuiManager.ToolTips.SetToolTip(Me.cmdPrev, TextTable.GetText(136588))

            ' These come after the defaults so reload and close get their close-mode text.
            If Me.inCloseState Then
                Globals.GuiManager.ToolTips.SetToolTip(Me.cmdReload, TextTable.GetText(136618))
                Globals.GuiManager.ToolTips.SetToolTip(Me.cmdClose, TextTable.GetText(136654))
            End If

            Globals.GuiManager.ToolTips.SetToolTip(Me.cmdOpenInExternal, TextTable.GetText(136686))

    End Sub

    Public Sub UpdateButtons()
    End Sub

    ''' <summary>
    ''' Each handler ignores the control argument and only re-raises its event.
    ''' </summary>
    Private Sub cmdClose_ClickEvent(ByVal control As Squid.Control) Handles cmdClose.OnMouseClick
        RaiseEvent cmdCloseClick()
    End Sub

    Private Sub cmdNext_ClickEvent(ByVal control As Squid.Control) Handles cmdNext.OnMouseClick
        RaiseEvent cmdNextClick()
    End Sub

    Private Sub cmdOpenInExternal_ClickEvent(ByVal control As Squid.Control) Handles cmdOpenInExternal.OnMouseClick
        RaiseEvent cmdOpenInExternalClick()
    End Sub

    Private Sub cmdPrev_ClickEvent(ByVal control As Squid.Control) Handles cmdPrev.OnMouseClick
        RaiseEvent cmdPrevClick()
    End Sub

    Private Sub cmdReload_ClickEvent(ByVal control As Squid.Control) Handles cmdReload.OnMouseClick
        RaiseEvent cmdReloadClick()
    End Sub

    Private Sub cmdHome_ClickEvent(ByVal control As Squid.Control) Handles cmdHome.OnMouseClick
        RaiseEvent cmdHomeClick()
    End Sub

    ''' <summary>
    ''' The core button raises the same event as home, so listeners cannot tell the two apart.
    ''' </summary>
    Private Sub cmdCore_ClickEvent(ByVal control As Squid.Control) Handles cmdCore.OnMouseClick
        RaiseEvent cmdHomeClick()
    End Sub

End Class
End Namespace

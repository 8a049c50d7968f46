' Reports screen measurements taken from the current viewport and video mode, and holds an on/off
' flag for aspect ratio correction. ScreenWidth halves the viewport width only when a side-by-side
' mode is active with Half sizing. ScreenAspectRatio divides that adjusted width by the viewport
' height, so it follows the same checks.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class AspectRatioHandler

    ''' <summary>
    ''' A structure value held in a field, so the property's Set changes it in place. Enabled starts
    ''' False.
    ''' </summary>
    Private state As AspectRatioState

    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
    End Sub

    ''' <summary>
    ''' Gets or sets whether or not aspect ratio correction is enabled.
    ''' </summary>
    Public Property AspectRatioEnabled As Boolean
        Get
            Return state.Enabled
        End Get
        Set(ByVal value As Boolean)
            state.Enabled = value
        End Set
    End Property

    Private Structure AspectRatioState
        Public Enabled As Boolean
        Public Handle As IntPtr
    End Structure

    ''' <summary>
    ''' Gets the aspect ratio of the screen.
    ''' </summary>
    Public ReadOnly Property ScreenAspectRatio As Single
        Get
            ' Example: a 1920x1080 viewport gives 1.778, or 960/1080 ≈ 0.889 when halved. A zero
            ' height yields Infinity or NaN rather than an exception.
            Return CSng(ScreenWidth) / CSng(ScreenHeight)
        End Get
    End Property

    ''' <summary>
    ''' Gets the height of the screen's viewport.
    ''' </summary>
    Public ReadOnly Property ScreenHeight As Integer
        Get
            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.GetViewport.GetHeight
        End Get
    End Property

    ''' <summary>
    ''' Gets the adjusted width of the screen for handling aspect ratio.
    ''' </summary>
    Public ReadOnly Property ScreenWidth As Integer
        Get
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE.CFLEEGGBMEAADINHKOAOHJGPIOBCPJKJGJOE AndAlso DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE.EDKNLGEFDNOFJJFBJODAPPKPMMLLHANDLJMB = DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM.SideBySide Then
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE.JIJCBODHNFCCOOOPFFLMJJGONMCHIOKCPPLA = DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.NIAKNPFNCMGMKNHEMIOINJMMPDOMAKHNBPGB.Half Then
                    ' The division produces a Double that is rounded back to Integer with
                    ' round-half-to-even, so a width of 1921 returns 960.
                    Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.GetViewport.GetWidth / 2
                Else
                    Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.GetViewport.GetWidth
                End If
            Else
                Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.GetViewport().GetWidth()
            End If
        End Get
    End Property

    ''' <summary>
    ''' Always the raw viewport width, with no side-by-side halving.
    ''' </summary>
    Public ReadOnly Property ViewportWidth As Integer
        Get
            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.GetViewport().GetWidth()

        End Get
    End Property

    Public ReadOnly Property ScreenBitDepth As Integer
        Get
            ' Depth starts at 0, so 0 is returned if the call leaves it unset. The width and
            ' height outputs are discarded.
            Dim depth As Integer = 0, width As Integer, height As Integer
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.GetVideoMode(width, height, depth)

            Return depth

        End Get
    End Property

End Class
End Namespace

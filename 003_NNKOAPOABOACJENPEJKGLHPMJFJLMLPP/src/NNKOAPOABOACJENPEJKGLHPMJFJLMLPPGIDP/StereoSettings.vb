' Holds stereo 3D rendering options and applies stereo mode changes to the shared engine objects.
' Setting Mode stores the new mode and passes a per-mode value to
' ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC. It then shows or hides the second window through
' SecondWindowVisible, sets a flag that is True only for enabled SideBySide or DualWindow, and
' ends by calling KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA. Setting Enabled reassigns Mode to itself,
' so it runs the same steps. SecondWindowVisible creates the second window through
' CreateSecondWindow the first time it is shown while enabled, and after that only shows or hides
' it.
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class StereoSettings
    Private mEnabled As Boolean
    Public Property Enabled() As Boolean
        Get
            Return mEnabled
        End Get
        Set(ByVal value As Boolean)
            mEnabled = value
            ' Reassigning Mode reruns its setter, so the second window and the side-by-side flag
            ' are recomputed for the new Enabled value. mEnabled must be stored first because the
            ' setter reads it.
            Me.Mode = Me.Mode
        End Set
    End Property
    Public EyeSeparation As Single
    Public LeftEyeColor, RightEyeColor As TV_COLOR
    Public SwapEyes As Boolean
    Public HalfResolution As Boolean
    Public Enum AnaglyphColors
        RedCyan
        RedBlue
        RedGreen
        GreenMagenta
        AmberBlue
        Grayscale
        Custom
    End Enum
    Public AnaglyphType As AnaglyphColors
    Public Enum SideBySideLayout
        LeftRight
        RightLeft
        TopBottom
        BottomTop
    End Enum
    Public Layout As SideBySideLayout
    Public Enum StereoMode
        Anaglyph
        SideBySide
        Interlaced
        DualWindow
        Shutter
    End Enum
#Region "Various"
    Private mSecondWindowVisible As Boolean
    Private mConvergence As Single
    Private mMode As StereoMode
#End Region

    Public Property Convergence() As Single
        Get
            Return mConvergence
        End Get
        Set(ByVal value As Single)
            mConvergence = value
        End Set
    End Property

    Public Property Mode() As StereoMode
        Get
            Return mMode
        End Get
        Set(ByVal value As StereoMode)
            ' When this check returns True, the whole setter does nothing: the mode stays as it
            ' was and no engine call is made.
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1288) Then
                ' Or and And do not short-circuit, so the call on the right runs on every mode
                ' change. For example, switching from Anaglyph to Shutter takes this branch when
                ' that call returns True, while switching from Anaglyph to SideBySide never does.
                If (mMode = StereoMode.Shutter Or value = StereoMode.Shutter) And DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.IGCIDMALCNAPEHBDOELPGMBCFKMAHMGGMLPD() Then
                    mMode = value
                    KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.IOKILOLIJAFMDGLPAPMNLIGMEFAKBCOPHFIG()
                    KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.IOKILOLIJAFMDGLPAPMNLIGMEFAKBCOPHFIG()
                Else
                    mMode = value
                End If
                ' Switches on the newly stored mode. Each case passes its own lookup value with
                ' False, and only DualWindow requests the second window, which SecondWindowVisible
                ' opens only while stereo is enabled.
                Select Case mMode
                    Case StereoMode.Anaglyph
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(98376), False)
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE.SecondWindowVisible = False
                    Case StereoMode.SideBySide
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(98426), False)
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE.SecondWindowVisible = False
                    Case StereoMode.Interlaced
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(98470), False)
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE.SecondWindowVisible = False
                    Case StereoMode.DualWindow
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(98510), False)
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE.SecondWindowVisible = True
                    Case StereoMode.Shutter
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(98552), False)
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE.SecondWindowVisible = False
                End Select
                ' When stereo is disabled, the flag is False for every mode.
                If mEnabled Then
                    Select Case mMode
                        Case StereoMode.SideBySide
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.OPNONLPFDMKBEAPNLGPCJONOOLCGNENMACOP(True)
                        Case StereoMode.DualWindow
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.OPNONLPFDMKBEAPNLGPCJONOOLCGNENMACOP(True)
                        Case Else
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.OPNONLPFDMKBEAPNLGPCJONOOLCGNENMACOP(False)
                    End Select
                Else
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.OPNONLPFDMKBEAPNLGPCJONOOLCGNENMACOP(False)
                End If
                ' Runs last, after the mode, the second window and the flag have all been set.
                BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA()
            End If
        End Set
    End Property

    Public Property SecondWindowVisible() As Boolean
        Get
            Return mSecondWindowVisible
        End Get
        Set(ByVal value As Boolean)
            ' The window is shown only when both the requested value and mEnabled are True. Any
            ' other combination hides an existing window, and does nothing if no window exists
            ' yet.
            If value And mEnabled Then
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GDBPJNFGPAHAJDHKAJIFGFAKGNAGLMBFBAAG Is Nothing Then
                    CreateSecondWindow()
                Else
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GDBPJNFGPAHAJDHKAJIFGFAKGNAGLMBFBAAG.Show()
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Focus()
                End If
            ElseIf DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GDBPJNFGPAHAJDHKAJIFGFAKGNAGLMBFBAAG IsNot Nothing Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GDBPJNFGPAHAJDHKAJIFGFAKGNAGLMBFBAAG.Hide()
            End If
            ' The requested value is stored even when it was not acted on, so this property can
            ' read True while stereo is disabled and no window is shown.
            mSecondWindowVisible = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the dual-window setup in order: a viewport on the main control, a new form, and a
    ''' second viewport on that form. It then shows the form and returns focus and the active
    ''' viewport to the main control.
    ''' </summary>
    Public Sub CreateSecondWindow()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GMPIPDGEHDBHBJAGJFCGKKGBPFLOBGMHLKAF = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.CreateViewport(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Handle, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(98584))
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GDBPJNFGPAHAJDHKAJIFGFAKGNAGLMBFBAAG = New ECGAKILKGHAHLEODLEHELNLEHKPOKFBBIFHK()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GDBPJNFGPAHAJDHKAJIFGFAKGNAGLMBFBAAG.GNAIOOBPAIKDDMNMENOINEMOGBLJILMECJIN(1280, 720)
        ' The form must already be constructed at this point, because its Handle backs the second
        ' viewport.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AOOFOFBMNKJGMNIBJKBDEPAGHLCAJIEAAGOB = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.CreateViewport(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GDBPJNFGPAHAJDHKAJIFGFAKGNAGLMBFBAAG.Handle, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(98596))
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GMPIPDGEHDBHBJAGJFCGKKGBPFLOBGMHLKAF.SetAutoResize(True)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AOOFOFBMNKJGMNIBJKBDEPAGHLCAJIEAAGOB.SetAutoResize(True)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GDBPJNFGPAHAJDHKAJIFGFAKGNAGLMBFBAAG.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(98616)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GDBPJNFGPAHAJDHKAJIFGFAKGNAGLMBFBAAG.Show()
        ' Focus goes back to the main control after the new form appears. SetViewport then makes
        ' the viewport built on the main control the active one.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Focus()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.SetViewport(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GMPIPDGEHDBHBJAGJFCGKKGBPFLOBGMHLKAF)
    End Sub
End Class
End Namespace

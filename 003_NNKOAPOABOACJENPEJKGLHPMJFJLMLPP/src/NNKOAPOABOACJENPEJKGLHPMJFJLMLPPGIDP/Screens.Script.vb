' The camera-path script dialog's readable names (ScriptDialog), written from its calls: its widgets are the
' program's check box, skin button, caption, slider and number box; Core.Script is the camera-path manager
' CameraScript (DFBAMF….NLOOED…) with its position and target curves CLGCAA…/EHIALE… (PILCJL…).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class UCheckBox
        Inherits OptionCheckBox
        Public Sub SetLabel(ByVal text As String)
            SetText(text)
        End Sub
    End Class

    Public Class UButton
        Inherits GuiButton
    End Class

    Public Class UIconButton
        Inherits GuiButton
    End Class

    Public Class ULabel
        Inherits PDFEFGOILKAODJPLLIBDJBLNIDNADKKEGKAE
    End Class

    Public Class USlider
        Inherits MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
        Public Function GetValue() As Single
            Return GetNumber()
        End Function
    End Class

    ' The draw-resolution box: a number box with a list of choices; the dialog takes its value when an
    ' edit of the box ends (Return, Tab or Escape).
    Public Class UComboBox
        Inherits PanelTextBox
        Public Shadows Event OnLostFocus(ByVal sender As Squid.Control)
        Private Sub EditEnded(ByVal sender As Object) Handles Me.HJDNDPNIHJBOBMDCJFPFDMDLDAMJKHNJBGAG
            RaiseEvent OnLostFocus(Me)
        End Sub
        Public Sub SetLabel(ByVal text As String)
            SetCaption(text)
        End Sub
    End Class

    ' The dialog's controls, stacked top to bottom.
    Partial Public Class ScriptDialog
        Public Sub New()
            chkScriptEditMode = New UCheckBox : cmdDel = New UIconButton : cmdPlay = New UButton : cmdRecord = New UButton
            cmdLoad = New UButton : chkDraw = New UCheckBox : chkDrawPos = New UCheckBox : cmdGetScript = New UButton
            labMovieTime = New ULabel : chkFollowPathinRelativeTime = New UCheckBox : chkShowAt = New UCheckBox
            sldTime = New USlider : cmdAddPoint = New UButton : cmdPlayFrom = New UButton : cmdCreatePosCurve = New UButton
            chkUseSpeed = New UCheckBox : chkSlowDistance = New UCheckBox : chkUsePosCurve = New UCheckBox
            chkDrawUsingPosCurve = New UCheckBox : chkDrawUsingSpeedCurve = New UCheckBox : chkRestartSim = New UCheckBox
            txtDrawRes = New UComboBox : cmdQueue = New UButton
            Panels.Stack(Me, 200, labMovieTime, sldTime, cmdPlay, cmdPlayFrom, cmdRecord, cmdQueue, cmdLoad, cmdGetScript, cmdAddPoint, cmdDel, cmdCreatePosCurve, chkScriptEditMode, chkDraw, chkDrawPos, chkFollowPathinRelativeTime, chkShowAt, chkUseSpeed, chkSlowDistance, chkUsePosCurve, chkDrawUsingPosCurve, chkDrawUsingSpeedCurve, chkRestartSim, txtDrawRes)
        End Sub
    End Class

    ' The dialog's names on the camera-path manager.
    Partial Public Class CameraScript
        ' No path method reads these two; the dialog keeps them.
        Public SlowDistance, DrawUsingPosCurve As Boolean

        Public ReadOnly Property PositionCurve As PILCJLDOONGDMDBFAFDCHPKKAGGNPIHLIPNO
            Get
                Return CLGCAABEGHFMJGAFEKPIHOOLFIPPMFNHFJFF
            End Get
        End Property
        Public ReadOnly Property TargetCurve As PILCJLDOONGDMDBFAFDCHPKKAGGNPIHLIPNO
            Get
                Return EHIALEIDBNDLBFLANNKPCDJGNFFKDLNCJODL
            End Get
        End Property
        ' The overlay draws the paths while this is set.
        Public Property DrawScript As Boolean
            Get
                Return HOAMJNDGELNLAKGNEBCGJMFFLJPDHIGGMINM
            End Get
            Set(ByVal value As Boolean)
                HOAMJNDGELNLAKGNEBCGJMFFLJPDHIGGMINM = value
            End Set
        End Property
        ' The overlay draws only the short stretch at the current position instead of both whole paths.
        Public Property DrawPos As Boolean
            Get
                Return JFIPCMMEGJMPEIKLDMOLLIFANEKOMFILINHF
            End Get
            Set(ByVal value As Boolean)
                JFIPCMMEGJMPEIKLDMOLLIFANEKOMFILINHF = value
            End Set
        End Property
        ' The overlay also draws the position path's speed curve.
        Public Property DrawUsingSpeedCurve As Boolean
            Get
                Return IKBMGGJJBBJBNPMJAMLMOJDGEMEBHHEIEKMJ
            End Get
            Set(ByVal value As Boolean)
                IKBMGGJJBBJBNPMJAMLMOJDGEMEBHHEIEKMJ = value
            End Set
        End Property
        ' Playback time counts rendered frames instead of the clock.
        Public Property FollowPathInRelativeTime As Boolean
            Get
                Return OLEFNNPGPHDGPPNKPOLJCFHOAPHIPJHEDIDH
            End Get
            Set(ByVal value As Boolean)
                OLEFNNPGPHDGPPNKPOLJCFHOAPHIPJHEDIDH = value
            End Set
        End Property
        ' The waypoint markers are shown again after each solve of a path.
        Public Property EditMode As Boolean
            Get
                Return HMHLOJKLHLFCBHBJCKAABIKNAEKOKCGOOBBE
            End Get
            Set(ByVal value As Boolean)
                HMHLOJKLHLFCBHBJCKAABIKNAEKOKCGOOBBE = value
            End Set
        End Property
        ' Playback reads the paths through their position-curve solve.
        Public Property UsePosCurve As Boolean
            Get
                Return HKCAMGNLFLFPFMBPJCJGMPMNMFHGFPJALDMB
            End Get
            Set(ByVal value As Boolean)
                HKCAMGNLFLFPFMBPJCJGMPMNMFHGFPJALDMB = value
            End Set
        End Property
        ' The path drawing's sample step.
        Public Property DrawResolution As Single
            Get
                Return BHMDKECBBKOEBJDNINCBJGIHPDMLFGLODKAH
            End Get
            Set(ByVal value As Single)
                BHMDKECBBKOEBJDNINCBJGIHPDMLFGLODKAH = value
            End Set
        End Property
        Public ReadOnly Property IsPlaying As Boolean
            Get
                Return PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ
            End Get
        End Property
        ' Playback reads the paths through their speed curves.
        Public Function GetUseSpeed() As Boolean
            Return HBPGKCPCEHKAOMEOLKDBKKMMEMNBABELMAHF
        End Function
        Public Sub SetUseSpeed(ByVal value As Boolean)
            HBPGKCPCEHKAOMEOLKDBKKMMEMNBABELMAHF = value
        End Sub
        Public Function GetMovieTime() As Single
            Return HCNIKKDFPPPEGDMDKJAJFMLPBOJAMAPFCJIP
        End Function
        ' -99 ends the fixed-moment preview.
        Public Sub SetMovieTime(ByVal time As Single)
            SetPreviewTime(time)
        End Sub
        Public Sub ShowEditMarkers()
            CNOPGJMPGOIHJHJKCDENGBEAGNIHIKNBNBKJ()
        End Sub
        Public Sub ClearEditMarkers()
            MFPGINDLLCKGKAHDCCMKHCPIHOJCNBCDMGAM()
        End Sub
        Public Sub PlayFrom(ByVal time As Double)
            StartPlayback(time)
        End Sub
        Public Sub StopPlaying()
            PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = False
        End Sub
        Public Function GetScriptText() As String
            Return FPIGEMFINMMFNINLMCGIPODMJFCMFBDBKMBK()
        End Function
        ' The script the program holds is the intro script; loading it refills both paths and the captions.
        Public Sub LoadScript()
            Call New Simulation.Scripts().LoadIntroScript()
        End Sub
        ' The movie capture always renders from time zero; the scene is reset first when asked.
        Public Sub Record(ByVal time As Double, ByVal restartSim As Boolean)
            If restartSim Then KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.HFBPANHEDCAOBGPLLEGOEKMDGGFLLJIEEKJG()
            StartVideoCapture()
        End Sub
        ' Plays the whole script on a reset scene.
        Public Sub QueueScript()
            StartPlayback(0, True)
        End Sub
    End Class

    ' The dialog's names on a camera path.
    Partial Public Class PILCJLDOONGDMDBFAFDCHPKKAGGNPIHLIPNO
        Public Sub AddPoint(ByVal time As Single, ByVal point As VectorMath.DVector3)
            HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(time, point)
        End Sub
        Public Function GetCurrentPosition(ByVal time As Single) As VectorMath.DVector3
            Return NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(time)
        End Function
        Public Function GetCurrentTarget(ByVal time As Single) As VectorMath.DVector3
            Return NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(time)
        End Function
        ' Pads the ends so every segment has outside neighbours.
        Public Sub Rebuild(ByVal addToEnd As Boolean)
            LMAIDOGBNNJCPKLCOGFIFCCIOCLPOFIFIONH(addToEnd)
        End Sub
        ' Recomputes lengths, slopes and accelerations (with the speed curve when asked).
        Public Sub Smooth(ByVal withSpeedCurve As Boolean)
            HMINELFLGICGPAECMHOEELNGILKOBCODHEFD(withSpeedCurve)
        End Sub
    End Class
End Namespace

Namespace Core
    Public Module ScriptDialogParts
        Public ReadOnly Gui As New GuiParts, Camera As New CameraParts

        Public ReadOnly Property Script As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.CameraScript
            Get
                Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP
            End Get
        End Property

        Public Function ParseNumber(ByVal text As String) As Double
            Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AMBNNLKJMOPMOOOGALABKCDOODLAGAAPGGEF(text)
        End Function

        ' Drops the digits after the given number of decimals.
        Public Function CutDecimals(ByVal value As Double, ByVal decimals As Integer) As Double
            Dim f As Double = 10 ^ decimals
            Return Math.Truncate(value * f) / f
        End Function

        Public Class GuiParts
            Public ReadOnly Tooltips As New TooltipParts
            ' The interface manager's status line.
            Public Sub AddChatText(ByVal text As String)
                NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.FKMHHAKJJJIAPHILPOAMDBGKLBCFEJEOJMGK(text)
            End Sub
        End Class

        Public Class TooltipParts
            Public Sub AddTooltip(ByVal control As Squid.Control, ByVal text As String)
                NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(control, text, "")
            End Sub
        End Class

        Public Class CameraParts
            Public ReadOnly Settings As New CameraSettings
        End Class

        ' The point the dialog adds goes on the target path while the camera sits directly on its target.
        Public Class CameraSettings
            Public ReadOnly Property TargetMode As Boolean
                Get
                    Dim cam = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF
                    Return cam IsNot Nothing AndAlso cam.CKBEIEHJAIPNMKFIDOPDFJEPOMGAPCLEKHFC = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB.GDIPEAKKMGNIHDCAIKKDODBOIIFHDDGINKPA.JICOCAKJCDFLHJDNAECPNOBCEEPNPKCFMBDF
                End Get
            End Property
        End Class
    End Module
End Namespace

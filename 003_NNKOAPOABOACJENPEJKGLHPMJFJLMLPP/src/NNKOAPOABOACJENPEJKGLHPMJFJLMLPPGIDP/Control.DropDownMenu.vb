' A Squid button that can carry its own tint and an optional overlay button laid over it. Tinting
' and overlay setup both swap Style for one derived from the original and keep the original name,
' so the base tint stays readable. The overlay shares the button's container and position, takes
' no input, and copies the button's State on each update.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP

    Public Class DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
        Inherits Squid.Button

        Private _tintStyleCreated As Boolean
        Private _originalStyle As String
        Private _overlay As GuiButton

        Public Sub New()
            MyBase.New()
        End Sub

        Protected Overrides Sub Initialize()
            MyBase.Initialize()

            Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.NFMPFFDAMMAAHEENECCEHBBMKCBOIENGJDEB
            FadeSpeed = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.KFLMJFMMDMPOJPNFAICDAAIMOKNPNFKDJJNJ
            Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(90, 20)
            TextWrap = True
        End Sub

        ''' <summary>
        ''' Only the first call swaps Style for the derived one, so the tint lands on that style and
        ''' not on the shared original; later calls reuse it.
        ''' </summary>
        Public Sub KMODOENCFLJKBNMCDDAKBBOGOJHNOLKFOGLE(ByVal a As Integer)
            If Not _tintStyleCreated Then
                _originalStyle = Style
                Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KJDDAOKPANMFHBCEPMEFFNMJEMKJLJKGBNIP(_originalStyle)
                _tintStyleCreated = True
            End If

            Squid.GUI.GetStyle(Style).Default.Tint = a
        End Sub

        ''' <summary>
        ''' Once an original is recorded, this returns its tint, not the value set on the derived
        ''' style. An unset String equals "" in VB, so before any swap the current style is read.
        ''' </summary>
        Public Function ODMKPFJPFINNBHHHKDGLMFLAANDEPBJLEEEP() As Integer
            If _originalStyle <> "" Then Return Squid.GUI.GetStyle(_originalStyle).Default.Tint
            Return Squid.GUI.GetStyle(Style).Default.Tint
        End Function

        ''' <summary>
        ''' Sends the same strings to the overlay as well, when one exists, so both stay in step.
        ''' </summary>
        Public Sub ODJBGHLNNALJMMAPOPNMCIGGKAEOPDCBOJBK(ByVal a As String, Optional ByVal b As String = "")
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(Me, a, b)
            If _overlay IsNot Nothing Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(_overlay, a, b)
        End Sub

        ''' <summary>
        ''' Container must already be set. The derived style gets a 23-pixel left text padding.
        ''' </summary>
        Public Sub CCEJNDONBMOFBBJKELGDCPAHCAHBNOEIAKIB(ByVal a As String)
            _overlay = New GuiButton()

            _overlay.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(a)
            Container.Controls.Add(_overlay)

            _originalStyle = Style
            Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KJDDAOKPANMFHBCEPMEFFNMJEMKJLJKGBNIP(_originalStyle)
            _tintStyleCreated = True

            Dim con As Squid.ControlStyle = Squid.GUI.GetStyle(Style)
            con.TextPadding = New Squid.Margin(23, 0, 0, 0)

            _overlay.Position = Position
            ' With NoEvents set, the overlay does not take input meant for this button.
            _overlay.NoEvents = True
        End Sub


        Protected Overrides Sub OnUpdate()
            MyBase.OnUpdate()

            ' Copying State on each update keeps the overlay's hover and press look matched to the
            ' button's.
            If _overlay IsNot Nothing Then
                _overlay.State = State
            End If


        End Sub

    End Class
End Namespace

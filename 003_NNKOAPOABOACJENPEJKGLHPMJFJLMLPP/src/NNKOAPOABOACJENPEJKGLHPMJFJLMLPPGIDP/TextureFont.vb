' Measures up to two text strings and draws an animated ring indicator from one lazily loaded
' texture. Init must run before TVTextOut3 draws anything: it stores position and font sizes,
' resets the step counter and selects the larger layout. TVTextOut and TVTextOut2 measure text,
' and only remeasure when the string changes. tmHeightIncrement (rate-limited by 1/m_tmLimit) or
' tmMove (once 0.22 of accumulated Elapsed has passed) advances the animation, sharing the step
' and rotation state with tmmove1. TVTextOut3 then draws an optional background quad, a ring
' rotated by m_tmX, and one dot at the point m_tStepOne selects out of m_tmLimit points around the
' centre.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class TextureFont

#Region "Properties"
    ''' <summary>
    ''' Chooses the Squid renderer instead of the other GetTextSize call for measuring, and makes
    ''' TVTextBoxOut show a message box instead of drawing.
    ''' </summary>
    Private SquidTextures As Boolean
    Private m_posX As Integer
    Private m_posY As Integer
    ''' <summary>
    ''' Set only by Init; TVTextOut3 draws nothing while it is False.
    ''' </summary>
    Private m_checkboy As Boolean
    Private m_fontColor As Integer
    Private m_circleRadius As Integer
    Private m_colorKey As Integer
    Private m_localLastText As String
    Private m_localLastText2 As String
    ''' <summary>
    ''' Number of dot positions around the circle, and the divisor of the minimum interval between
    ''' time-based steps (1/32 with the default).
    ''' </summary>
    Private m_tmLimit As Integer
    ''' <summary>
    ''' Index of the highlighted dot, kept in 1..m_tmLimit by the stepping code; it is 0 between the
    ''' constructor and Init.
    ''' </summary>
    Private m_tStepOne As Integer
    Private m_lastStepTime As Double
    Private m_fontSize As Integer
    Private m_fontSize2 As Integer
    Private m_textWidth2 As Integer
    Private m_textHeight2 As Integer
    Private m_textWidth As Integer
    Private m_textHeight As Integer
    ''' <summary>
    ''' Rotation passed to the ring draw; grows by 1.5 on every step and is never wrapped.
    ''' </summary>
    Private m_tmX As Single
    ''' <summary>
    ''' Texture handle for TVTextOut3; 0 means the texture has not been loaded yet.
    ''' </summary>
    Private m_tvFontHandle As Integer
    Private m_drawBackground As Boolean
    ''' <summary>
    ''' Selects the layout in TVTextOut3 rather than a speed: 40 (set by Init) gives the large
    ''' layout, 20 (set by IncredbileQuality) the small one.
    ''' </summary>
    Private m_circleSpeed As Integer
    Public TextureManager As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI

#End Region

    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        SquidTextures = False
        m_checkboy = False
        m_colorKey = 1
        ' With 32 positions each dot is 360/32 = 11.25 degrees apart.
        m_tmLimit = 32
        m_tStepOne = 0
        m_lastStepTime = 0
        m_tvFontHandle = 0
        Me.TextureManager = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
    End Sub

    Public Sub Init(ByVal useSquidTextures As Boolean, ByVal x As Integer, _
                ByVal y As Integer, ByVal size As Integer, ByVal size2 As Integer)
        SquidTextures = useSquidTextures
        m_posX = x
        m_posY = y
        m_fontSize = size
        m_fontSize2 = size2
        Me.TextureManager.ENHNGBCDIIADPOIFICMCBIIBLBPHACPNLJDG()
        ' With the default limit of 32, InitPro sets the first dot to CInt(32/2)+1 = 17.
        InitPro()
        m_checkboy = True
        ' Clearing the cached strings means an empty string passed next is treated as unchanged,
        ' so it is not measured.
        m_localLastText = ""
        m_localLastText2 = ""
        m_circleSpeed = 40
        m_drawBackground = True
    End Sub

    Public Sub IncreasedQuality()
        ' Only turns off the background quad in TVTextOut3; the ring and dot still draw.
        m_drawBackground = False
    End Sub

    Public Sub IncredbileQuality()
        m_circleSpeed = 20
    End Sub

    ''' <summary>
    ''' Moves the centre only; the size and layout settings from Init are kept.
    ''' </summary>
    Public Sub Init2(ByVal useSquidTextures As Boolean, ByVal x As Integer, ByVal y As Integer)
        m_posX = x
        m_posY = y
    End Sub

    Public Sub InitPro()
        m_tStepOne = CInt((m_tmLimit / 2)) + 1
        m_tmX = 0.0!
    End Sub

    ''' <summary>
    ''' Measures the text and stores its size in m_textWidth/m_textHeight without drawing it;
    ''' repeated calls with the same string skip the measurement.
    ''' </summary>
    Public Sub TVTextOut(ByVal text As String)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2424) Then
            Exit Sub
        End If
        If Not (m_localLastText = text) Then
            m_localLastText = text
            ' The backend is fixed by the flag given to Init, so both strings are measured the
            ' same way.
            If SquidTextures Then
                Dim sz As Squid.Point = Squid.GUI.Renderer.GetTextSize(m_localLastText, m_fontSize)
                m_textWidth = sz.x
                m_textHeight = sz.y
            Else
                Dim _size As MTV3D65.TV_2DVECTOR
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN.TextureFont_GetTextSize(m_localLastText, m_fontSize, _size.x, _size.y)
                m_textWidth = CInt(_size.x)
                m_textHeight = CInt(_size.y)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same caching and measuring as TVTextOut, but for the second string with m_fontSize2 and the
    ''' *2 size fields.
    ''' </summary>
    Public Sub TVTextOut2(ByVal text2 As String)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2428) Then
            Exit Sub
        End If
        If Not (m_localLastText2 = text2) Then
            m_localLastText2 = text2
            If SquidTextures Then
                Dim sz As Squid.Point = Squid.GUI.Renderer.GetTextSize(m_localLastText2, m_fontSize2)
                m_textWidth2 = sz.x
                m_textHeight2 = sz.y
            Else
                Dim _size As MTV3D65.TV_2DVECTOR
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN.TextureFont_GetTextSize(m_localLastText2, m_fontSize2, _size.x, _size.y)
                m_textWidth2 = CInt(_size.x)
                m_textHeight2 = CInt(_size.y)
            End If
        End If
    End Sub

    Public Sub tmHeightIncrement()
        ' Steps at most once per 1/m_tmLimit of that clock's value, however often it is called;
        ' the last step time is taken from a second call to the clock.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI() - m_lastStepTime > 1 / m_tmLimit Then
            m_lastStepTime = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI()
            ' Counts down, so the dot walks backwards: 17, 16, ..., 1, 32, 31 with a limit of 32.
            m_tStepOne = (m_tStepOne - 1)
            If m_tStepOne > m_tmLimit Then
                m_tStepOne = 1
            End If
            If m_tStepOne <= 0 Then
                m_tStepOne = m_tmLimit
            End If
            m_tmX = m_tmX + 1.5!
        End If
    End Sub

    Public Sub tmMove()
        ' VB Static locals in an instance method are kept per instance, so each TextureFont
        ' accumulates its own elapsed time.
        Static ff As Double
        ff += DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.Elapsed
        If ff > 0.22! Then
            ' Resetting to 0 drops any excess over 0.22, so a long frame still produces only one
            ' step.
            ff = 0
            tmmove1()
        End If
    End Sub

    Public Sub tmmove1()
        ' The upper wrap handles an index set too high through StepIndex, e.g. 40 becomes 39 and
        ' then 1; the lower wrap turns 0 into m_tmLimit.
        m_tStepOne = (m_tStepOne - 1)
        If m_tStepOne > m_tmLimit Then
            m_tStepOne = 1
        End If
        If m_tStepOne <= 0 Then
            m_tStepOne = m_tmLimit
        End If
        m_tmX = m_tmX + 1.5!
    End Sub

    ''' <summary>
    ''' No range check is made; a value outside 1..m_tmLimit highlights no dot until the next step
    ''' wraps it back into range.
    ''' </summary>
    Public Property StepIndex As Integer
        Get
            Return m_tStepOne
        End Get
        Set(ByVal value As Integer)
            m_tStepOne = value
        End Set
    End Property

    Public Sub TVTextOut3()
        Dim x4 As Integer = 0
        Dim z3 As Integer = 0
        Dim ringSize As Integer = 0
        Dim TwistWidth As Integer
        Dim TwistHeigth As Integer
        Dim uv1 As Squid.UVCoords = Nothing
        Dim v1 As MTV3D65.TV_3DVECTOR
        Dim uv3 As Squid.UVCoords = Nothing
        Dim uv2 As Squid.UVCoords = Nothing
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2432) Then
            Exit Sub
        End If
        If (m_checkboy = True) Then
            Me.TextureManager.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            TwistWidth = 6
            TwistHeigth = 8
            ' Loaded on the first draw only; later calls reuse the handle.
            If (m_tvFontHandle = 0) Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.DGHMGMEEHMHPFJNNOPIIMFKPGIGMEAEFKBGO(JPDMBIFPLBFEGKFLECDNEGCPOCOBJJNPHOGI.EIABGBOLJNDODCDAMLJBIELJGJGNFNIBFPMM.Gui)
                m_tvFontHandle = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.LoadTexture(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.AAOOMCNFODICHBOMLOIJOLGJKALFNFEAABPO() & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.LNMGBEEGGEJNFJOKGNDGCIDDPCHOEFGDIMHK)
            End If
            Dim TwistTexture As Integer = m_tvFontHandle
            Dim y1, y2, z2 As Integer
            Dim v2 As MTV3D65.TV_3DVECTOR
            Dim circleStep As Integer = Me.m_circleSpeed
            ' Only 20 and 40 are set by this class; either branch fills all three UV sets and
            ' sizes used below.
            If (circleStep = 20) Then
                uv3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.HGDPPHEAKDBOOMFMOJIPAGHCLGHMNAMBECBM.DAHMLPOFKOHOACOEEPOMHDHLBDAJOADIFMIP.LEAPDPPIPKFDLKPAFMKEGEDHCBKOGOILKHOJ()
                uv2 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.HGDPPHEAKDBOOMFMOJIPAGHCLGHMNAMBECBM.CENDJCALAHOFNOEDIOMHBGCDJCGOMOIKCEPA.LEAPDPPIPKFDLKPAFMKEGEDHCBKOGOILKHOJ()
                uv1 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.HGDPPHEAKDBOOMFMOJIPAGHCLGHMNAMBECBM.JBLAMIHJIJHDIDNHAGIIANKFOHEBPHNJFMLI.LEAPDPPIPKFDLKPAFMKEGEDHCBKOGOILKHOJ()
                Me.m_circleRadius = 15
                ringSize = 20
                x4 = 10
                z3 = 80
            ElseIf (circleStep = 40) Then
                uv3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.HGDPPHEAKDBOOMFMOJIPAGHCLGHMNAMBECBM.DAHMLPOFKOHOACOEEPOMHDHLBDAJOADIFMIP.LEAPDPPIPKFDLKPAFMKEGEDHCBKOGOILKHOJ()
                uv2 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.HGDPPHEAKDBOOMFMOJIPAGHCLGHMNAMBECBM.AJFNPKLKCLPPBFDOIFEEFNLBFHJLEGHOLNNH.LEAPDPPIPKFDLKPAFMKEGEDHCBKOGOILKHOJ()
                uv1 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.HGDPPHEAKDBOOMFMOJIPAGHCLGHMNAMBECBM.AMLBFPCAPABHJOGDECILMMCEJGFHPOAHMFJP.LEAPDPPIPKFDLKPAFMKEGEDHCBKOGOILKHOJ()
                z3 = 120
                Me.m_circleRadius = 36
                ringSize = 40
                x4 = 20
            End If
            ' z2 and y1 come from the same call and argument, so the ring and dot get the same
            ' value for all four corner arguments; y2 uses a different first argument for the
            ' background.
            z2 = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.AHDKCGGPKEANBDGNMFHGJDLHBOBILDKOBLAA(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.DAGAKKJPJHEJIJFHILEHHEMLFDMNFPKJDMAF, Me.TextureManager.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL())
            y1 = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.AHDKCGGPKEANBDGNMFHGJDLHBOBILDKOBLAA(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.DAGAKKJPJHEJIJFHILEHHEMLFDMNFPKJDMAF, Me.TextureManager.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL())
            y2 = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.AHDKCGGPKEANBDGNMFHGJDLHBOBILDKOBLAA(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.NHGHJLFAFGOICDBIACMENAJGGBLHGLLHIMOD, Me.TextureManager.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL())
            If (Me.m_drawBackground = True) Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Draw_TextureRotated(TwistTexture, Me.m_posX, Me.m_posY, z3, z3, 0!, y2, y2, y2, y2, uv3.U1, uv3.V1, uv3.U2, uv3.V2)
            End If
            ' Rotated by m_tmX, so the ring turns 1.5 per animation step.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Draw_TextureRotated(TwistTexture, Me.m_posX, Me.m_posY, ringSize, ringSize, Me.m_tmX, z2, z2, z2, z2, uv2.U1, uv2.V1, uv2.U2, uv2.V2)

            For i As Integer = 1 To m_tmLimit
                Dim num2 As Single = 2
                Dim num As Single = 10
                ' The centre is placed in the x/z plane so the returned x and z become screen x
                ' and y; for i = 17 with 32 positions the angle is 17 * 11.25 = 191.25 degrees.
                v1 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.MoveAroundPoint(New MTV3D65.TV_3DVECTOR(Me.m_posX, 0.0!, Me.m_posY), Me.m_circleRadius, i * CSng(360 / m_tmLimit), 0.0!)
                v2 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.MoveAroundPoint(New MTV3D65.TV_3DVECTOR(Me.m_posX, 0.0!, Me.m_posY), CSng(Me.m_circleRadius * 1.5), i * CSng(360 / m_tmLimit / 2), 0.0!)
                ' Only the dot whose index equals m_tStepOne is drawn, so each call draws exactly
                ' one dot when the index is in range.
                If (i = Me.m_tStepOne) Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Draw_TextureRotated(TwistTexture, CInt(v1.x), CInt(v1.z), x4, x4, 0.0!, y1, y1, y1, y1, uv1.U1, uv1.V1, uv1.U2, uv1.V2)
                End If
            Next
        End If
    End Sub

    Private Sub TVTextBoxOut(ByVal x1 As Integer, ByVal y1 As Integer, ByVal Radius As Integer, ByVal boxColor As Integer)
        ' Draws only when this check returns True.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2436) Then
            Exit Sub
        End If
        If SquidTextures <> False Then
            MsgBox("TVTextBoxOut not supported for squid textures.")
        Else
            ' The first box is one pixel larger on every side in near-black at 0.9 alpha, forming
            ' a border; with x1 = 100 and Radius = 10 it spans 89..111 while the coloured box
            ' covers 90..110.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Draw_FilledBox(CInt((x1 - Radius - 1)), CInt((y1 - Radius - 1)), CInt((x1 + Radius + 1)), CInt((y1 + Radius + 1)), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA(0.0!, 0.0!, 0.0!, 0.9!))
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Draw_FilledBox(CInt((x1 - Radius)), CInt((y1 - Radius)), CInt((x1 + Radius)), CInt((y1 + Radius)), boxColor)
        End If
    End Sub

End Class
End Namespace

' Small view-side types written from their callers: an options group, an icon frame, the grid box
' with its mode enum, and enums nested in classes of the program (body layers, orbit panel modes,
' mass/radius/density choice, light panel textures).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ' A group of option controls (a panel section).
    Public Class AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Inherits BOPDHNKLHBKDFODMOLGPAHNJPLICANGOAPAI
    End Class

    ' An icon drawn from a skin style.
    Public Class GuiImage
        Inherits Squid.Frame
    End Class

    ' A box of a grid layer or a screen: its kind, the body it follows, and whether it is released.
    Public Class NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK
        Public Enum MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH
            None
            EPMPKCAEPGNPJOHNADPBCJNHBGAGBBNKJDDC
            BJFGIOGJLFBPBFNBDJKJDAJOHHIDFOOIBADACO
            CKNEJOPMCNHJLKGOJIKGFENEJLLINGLEBBPL
            AxisX
            AxisY
            AxisZ
            GAME_ESC
            GAMEUI
            HUD
            ZOOMED
        End Enum

        Public Kind As MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH
        Public BodyId As Integer = -1
        Public Released As Boolean

        Public Sub LDKKONNPECFLFEGOANAKMKALHDMBKAMHMIPO(ByVal k As MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH)
            Kind = k
            Released = False
        End Sub

        Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL(ByVal id As Integer)
            BodyId = id
        End Sub

        Public Sub IFMLBNAICEAPAKNCDOANIMAFDAFAPKPAEHCB()
            Released = True
            BodyId = -1
        End Sub
        ' A screen box is shown (KFLCJA…) or hidden (CGMGNK…); GJBNLB… shows it when asked and not suppressed.
        Public Shown As Boolean
        Public Sub KFLCJAPDGPOGMNNCDHHHKMJHBKJMJJDMNFKE()
            Shown = True
        End Sub
        Public Sub CGMGNKLFJDNHDHJNGOGCNKLCPIIDEGPHPBLM()
            Shown = False
        End Sub
        Public Function BEJOGBJFNLCPEAMMPFKJEPEADMLOPMFPCEJP() As Boolean
            Return Shown
        End Function
        Public Sub GJBNLBIKMJJMOOFLOIELECBNEPLOKDEJPHNJ(ByVal suppressed As Boolean)
            If suppressed Then Shown = False
        End Sub
        ' Whether the box takes part: set up for a body and not released.
        Public Function KEKCIILEOEDOPENJLHEJDEFKKCFBCINLLCMO() As Boolean
            Return Not Released AndAlso BodyId >= 0
        End Function
    End Class

    Partial Public Class DCEANKILNBIKHMEHFPCFCJDMNJPCNMHPOGAA
        ' The kinds of layer a body can carry. The body code adds and reads the clouds layer as kind 4; the light
        ' layer (CIBCGK…, which the layer list makes and finds under Clouds) is the same kind, named LIGHT (Moon
        ' and the kinds after it keep their numbers).
        ' The object panel's overlay toggles name three kinds by what they draw: the habitable zone is
        ' the Water layer (EDKOAH…), the Hill sphere the Ground layer (FFGJIC…) and the Roche limit the
        ' Atmosphere layer (JPLBMI…, whose density the panel reads back through the Atmosphere finder).
        Public Enum LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB
            Ground
            Water
            Atmosphere
            Sun
            Clouds
            Sunlit
            Moon = Sunlit + 2
            Axis
            Grid
            Temperature
            HabitableZone = Water
            HillSphere = Ground
            RocheLimit = Atmosphere
            LIGHT = Clouds
            Lagrange = Temperature + 1
        End Enum
    End Class

    Partial Public Class BMBMHLFOEMLCMJDBJJALMEKNPNAOJHECGPNA
        ' What the orbit readout shows: kinetic or potential acceleration, or velocity.
        Public Enum DCBNIDEGHPMFEFLMLNHFPNJFFJGBGAOBDCED
            KAcceleration
            PAcceleration
            PKVelocity
        End Enum
    End Class

    Partial Public Class PMPALGKIFJLIKJHBOEGJJNDFCAKOHNENEGJL
        ' Which of mass, radius and density a change holds fixed or follows.
        Public Enum DCBNIDEGHPMFEFLMLNHFPNJFFJGBGAOBDCED
            Mass
            Radius
            Density
        End Enum
    End Class

    Partial Public Class EHKNOIABAPFNNNAELJDJEKEJMOOINKPKIKIH
        ' The light panel's textures.
        Public Enum DCBNIDEGHPMFEFLMLNHFPNJFFJGBGAOBDCED
            Normal
            Light
        End Enum
    End Class
End Namespace

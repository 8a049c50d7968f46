Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports T = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
Imports Body = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body
Imports Kind = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK

' Bodies: the body kind read back by name when a simulation loads, clearing the world by
' loading a save without bodies, the statistics pass the paused frame runs, and the helper body the
' system section's barycentre button adds.
<Collection("Program globals")>
Public Class BodyKindsAndStatisticsTests
    ' The start's globals, with the program clock the statistics pass reads.
    Private Shared Function Sim() As NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        Dim s = ImpactsAndHillSphereTests.Sim(1)
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New FrameTimer
        Return s
    End Function

    Private Shared Function Add(mass As Double, radius As Double, density As Double) As Body
        Dim i = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.GEIDFNFPFGGBKILKFGKEIPFMKAJLCAMOJCKJ()
        Dim b = G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i)
        b.Mass = mass
        b.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = radius
        b.Density = density
        Return b
    End Function

    ' Body kinds by name: the loaded body list ("obj" entries, as the load step reads the saved
    ' simulation) gives each body the kind its "type" text names, ignoring case and surrounding
    ' spaces; a text naming no kind leaves the kind a new body has.
    <Theory>
    <InlineData(120420, Kind.RELATIVISTIC)>
    <InlineData(120432, Kind.DUMMY)>
    <InlineData(120448, Kind.HIERARCHY)>
    <InlineData(0, Kind.NONE)>
    Public Sub LoadedBodyTakesTheKindItsTypeTextNames(key As Integer, expected As Kind)
        Sim()
        Dim text = If(key = 0, "?", " " & T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(key).ToUpper() & " ")
        Dim xml As New XElement("objects", New XElement("obj", New XElement("name", "b"), New XElement("type", text)))
        Call New Xml.Serialization.XmlSerializer(GetType(BodyList)).Deserialize(xml.CreateReader())
        Assert.Equal("b", G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Name)
        Assert.Equal(expected, G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Type)
    End Sub

    ' Clearing all bodies by loading: a world saved with no bodies has an empty body list; that list
    ' loads as no bodies and the world is left empty, with the saved clock.
    <Fact> Public Sub SavedListWithoutBodiesLoadsAsAnEmptyWorld()
        Sim()
        Dim clock = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG
        clock.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(60)
        Assert.True(SaveAndLoad(Sub() clock.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(1)))
        Assert.Equal(0, G.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM())
        Assert.Equal(60.0, clock.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH())
    End Sub

    ' The statistics pass of the paused frame: the heaviest, lightest, largest, smallest and
    ' densest of the bodies still in the simulation (a removed one is passed over), and the mass
    ' gauges aimed at the lightest and the heaviest.
    <Fact> Public Sub StatisticsPassFindsTheExtremes()
        Dim s = Sim()
        Dim removed = Add(9, 1, 1)
        Add(2, 5, 3)
        Add(7, 1, 3)
        Add(0.5, 3, 8)
        removed.IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
        s.IAMLMLDMMCEHBIHMLDLJPFJBDAKLFLIIDBLN()
        Dim flags = G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH
        Assert.Equal({3, 4, 2, 3, 4}, {flags.PFOJOJAEBDPBCAJLODDCBEOKACKDLGPDBCEI, flags.PDLHIGGIEEBNPJBNGADANKJMIJIFBDEAMLBH,
                     flags.OGOAHNIBOGHMFOCCGOHEEEEOFNLOIHPJBKJO, flags.LJFKLDMGJJKLOBEPBEKOPFHHEFPAJLDPAMLC, flags.PCDHHKGFFPBJMMMOJPGNLLMKPDDJDMGOJLMB})
        Assert.Equal(7.0, s.JMOJHACJGPLFJGDKNDOMMHDMICICAMBOKNII.NOFAMBMHJHHPELKCOBJIHNPPPNMMBILGLGAL())
        Assert.Equal(0.5, s.IPLKNDNBDNEFDHNGJMAGGAOJOBODPNNMNJDE.NOFAMBMHJHHPELKCOBJIHNPPPNMMBILGLGAL())
    End Sub

    ' Helper bodies: the system section's barycentre button adds a body under the program's
    ' barycentre name.
    <Fact> Public Sub BarycentreButtonAddsAHelperBody()
        Sim()
        Squid.GUI.Renderer = New Gui.SquidRenderer
        G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK = New InputManager With {.OIPGOODHAPOBNKGEKLNEOBACDHLGHLHMJPAA = New InputManager.BECOBCKIKLFHGIKPOMOGAAPNJDJJNMLIPBOP}
        Add(1, 1, 1)
        Dim section = New ObjectPropertiesTab().Section3
        section.GetType().GetMethod("AddBarycenter_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(section, {Nothing})
        Assert.Equal(2, G.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM())
        Assert.Equal(T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(190830), G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(2).Name)
    End Sub
End Class

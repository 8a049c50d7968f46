' The readable globals the scene unload (SimulationModule.UnloadScene) names, written from its calls on the program's
' own objects: the simulation's clear-all, the program's log, the engine scene and factories, the light engine the
' scene's lights live in, the post effects and the engine; and the views the program holds, let go.
Imports N = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports MTV3D65

Partial Public Class Globals
    Public Shared ReadOnly Bodies As New BodyParts, AppLog As New AppLogParts, Hud As New HudParts, Materials As New MaterialParts, Effects As New EffectParts

    Public Shared ReadOnly Property Engine As TVScene
        Get
            Return N.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA
        End Get
    End Property
    Public Shared ReadOnly Property TextureFactory As TVTextureFactory
        Get
            Return N.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO
        End Get
    End Property
    Public Shared ReadOnly Property LightEngine As TVLightEngine
        Get
            Return N.DEDNAEJCENJPFPFAOBFFPDJJIFEPLLGIMMAL
        End Get
    End Property
    ' The 3D engine.
    Public Shared Property prm As TVEngine
        Get
            Return N.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP
        End Get
        Set(ByVal value As TVEngine)
            N.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP = value
        End Set
    End Property

    ' The simulation's clear-all: bodies, their meshes, explosions, trails and dust groups.
    Public Class BodyParts
        Public Sub Clear()
            N.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.CBJBLJHNPPFEFOPJDAMEBFKEMOGIOEILDEPL()
        End Sub
        ' True when the id is a slot of the body array that holds a body.
        Public Function Exists(ByVal id As Integer) As Boolean
            Return id >= 0 AndAlso id <= N.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO.GetUpperBound(0) AndAlso N.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(id) IsNot Nothing
        End Function
    End Class

    Public Class AppLogParts
        Inherits ProgramLog
        Public Sub Write(ByVal text As String, ByVal fileOnly As Boolean)
            WriteLine(text, fileOnly)
        End Sub
        Public Sub WriteError(ByVal text As String, ByVal ex As Exception)
            LogError(text, ex)
        End Sub
    End Class

    ' The marks the dev console draws over the scene.
    Public Class HudParts
        Public Sub Clear()
            N.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
        End Sub
    End Class

    Public Class MaterialParts
        Public Sub Clear()
            AppState.MaterialFactory.DeleteAllMaterials()
        End Sub
    End Class

    ' The post effects: their render target (when one was made) is freed and they are no longer ready.
    Public Class EffectParts
        Public Sub UnloadScene()
            If N.FFNJFMJNNHDDNEAIBCGAELOGNKDPNPHEFHKA IsNot Nothing Then N.FFNJFMJNNHDDNEAIBCGAELOGNKDPNPHEFHKA.Destroy()
            AppState.Settings.Effects.Ready = False
        End Sub
    End Class
End Class

Namespace UniverseSandbox
Partial Public Module SimulationModule
    ' The main and side viewports and the camera handler's engine camera.
    Sub ReleaseViews()
        N.GMPIPDGEHDBHBJAGJFCGKKGBPFLOBGMHLKAF = Nothing
        N.AOOFOFBMNKJGMNIBJKBDEPAGHLCAJIEAAGOB = Nothing
        If N.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI IsNot Nothing Then N.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP = Nothing
    End Sub
End Module
End Namespace

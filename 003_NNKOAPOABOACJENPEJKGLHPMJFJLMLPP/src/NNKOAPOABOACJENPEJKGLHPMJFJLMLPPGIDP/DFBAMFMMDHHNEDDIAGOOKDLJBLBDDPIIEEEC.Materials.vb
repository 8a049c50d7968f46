Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
        ' The material manager made at start-up (AppState.MaterialFactory), under the name the bodies use.
        Public ReadOnly Property FNAPKHFHLNDOHNCDIFGGNALBCDPFFDBPFOJJ As Global.UniverseSandbox.MaterialManager
            Get
                Return Global.AppState.MaterialFactory
            End Get
        End Property

        ' The last error message kept at start-up (AppState.LastErrorMessage); the loader does not report it twice.
        Public ReadOnly Property DIDHOFIIOKBPNIOLHILHHLJFGFNFEPHACEIJ As String
            Get
                Return Global.AppState.LastErrorMessage
            End Get
        End Property

        ' The mesh-file lookup the bodies use for their model names.
        Public ReadOnly JGMLHOODIDDDPGDLIDPLBHKPOKIKGPFAGJFH As New Global.Universe_Sandbox.MeshLibrary
    End Module
End Namespace

Namespace UniverseSandbox
    ' The material calls under the names the program's callers use.
    Partial Public Class MaterialManager
        Public Function BNCPHKOIOAEFCPBDKCJOLPJMHHKFHNKCHEDK(ByVal name As String) As Integer
            Return CreateMaterial(name)
        End Function
        Public Function JGGFEGCMAKKKGNJKPPPJEDFHJDIDMFMAHPBH(ByVal source As Integer) As Integer
            Return CloneMaterial(source)
        End Function
        Public Sub DCHFAHJJLBNAONBGIHEMODOGHAHMPFMECCHP(ByVal source As Integer, ByVal target As Integer)
            CopyMaterial(source, target)
        End Sub
        Public Sub HGOJJODFBHFDIKDMBFGDMIOPLLLHDDLDJGIN(ByVal material As Integer)
            ReleaseMaterial(material)
        End Sub
        Public Sub IIBNGFJDDDEINOMDKAJCKBONLCKPENCCCDGB(ByVal material As Integer, ByVal transp As Single)
            SetMaterialTransparency(material, transp)
        End Sub
        Public Sub NENKLLJHDDNPGNLOCBAGPEOFCINIEDNFJBPO(ByVal material As Integer, ByVal transp As Single)
            FadeMaterial(material, transp)
        End Sub
        Public Sub KECEHKFLHNBHCDDHJOCPMGNJMCKDPGIMFEPE(ByVal material As Integer, ByVal color As ShaderColor, ByVal power As Single, ByVal transp As Single, ByVal ambPower As Single)
            SetColorMaterial(material, color, power, transp, ambPower)
        End Sub
        ' The emitter's shield: blended (faint) while nothing touches it, unblended (stronger) on a hit.
        Public Sub MGEFBGDPFGEALOJOLAEGIJDEPJILLHJLNLGC(ByVal material As Integer)
            SetFaintDissolveMaterial(material)
        End Sub
        Public Sub NOMHFGHCGLGCIKJJGHJMEJNLNOKOFDONNIMO(ByVal material As Integer)
            SetDissolveMaterial(material)
        End Sub
    End Class
End Namespace

Namespace Universe_Sandbox
    Partial Public Class MeshLibrary
        Public Function KNECLDGOBPBCELGEAENPIAJCMADAPMILFFCJ(ByVal meshName As String, ByVal searchSubfolders As Boolean) As String
            Return FindMeshFileName(meshName, searchSubfolders)
        End Function
        Public Function ECAKLGNDCAOFONEIMPDHGGJPHPCGBBBGDHHJ(ByVal meshName As String, ByVal searchSubfolders As Boolean) As String
            Return FindMeshFile(meshName, searchSubfolders)
        End Function
    End Class
End Namespace

' Kinds and states of the events handed to the statistics recorder (DFBAMF….PNABLE….PJAFNP…(kind, state)).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public NotInheritable Class JGABFKMHBNMPFIHENHJEJDHAPBDKAOHMAKGE
        Public Enum BAEBMFBODNDDKGPNKMLOKKBAHPNCBEMGODIE : ButtonClick : CollisionEffects : End Enum
        Public Enum HHEPKGNAJALKHNDHOHEEICMFJHHPMIHKDBJM : Normal : Enabled : Disabled : End Enum
    End Class
End Namespace

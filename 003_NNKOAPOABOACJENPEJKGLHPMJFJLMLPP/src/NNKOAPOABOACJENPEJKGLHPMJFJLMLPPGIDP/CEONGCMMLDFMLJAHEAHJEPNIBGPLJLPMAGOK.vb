' Comparison of a catalogue filter rule (LOFELN….Angles): none found (0), equal (=), less (<), greater (>).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Enum CEONGCMMLDFMLJAHEAHJEPNIBGPLJLPMAGOK
        E = 1
        L
        G
    End Enum
End Namespace

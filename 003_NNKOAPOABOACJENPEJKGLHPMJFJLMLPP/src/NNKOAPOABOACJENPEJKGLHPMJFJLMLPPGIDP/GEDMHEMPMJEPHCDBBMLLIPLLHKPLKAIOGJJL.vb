' Holds an amount scaled by a fade factor that ramps linearly from 1 down to 0.
' PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA arms it at full amount.
' EBIAFJDICNNFLJBECDJHKOCFICOIOJEPBLNL starts a fade whose span is its argument, measured in
' readings of MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN. BOCDEENMGLFJOEELFJCNKOAIICNONJNNOFLD then
' recomputes fade on each call until it reaches zero.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class GEDMHEMPMJEPHCDBBMLLIPLLHKPLKAIOGJJL
    Public KINPMOCPAEIJMNLDFELBGFJOKPFOBPONCBCM As Boolean
    Public JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK As Double
    Public OJLKIPMJPDGEEBEDJLDBJLJDPEGIPNFAPDFI As Boolean
    Public BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP As Double
    Public FHPJCOFOOAMIGAMCOGNCCCKAANBNOAHEDNAG As Double
    Dim amount As Single  'min 0 max 1
    Dim fade As Single = 1 'read only
    Dim changed As Boolean

    Public ReadOnly Property HasChanged() As Boolean
        Get
            Return changed
        End Get
    End Property

    'reset anti gravity light
    Public Sub NPOPDEDNPFEHEAGNFKIAPGJHFNHCFIGMBCJO()
        changed = False
    End Sub

    Public Sub PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA(ByVal a As Double)
        KINPMOCPAEIJMNLDFELBGFJOKPFOBPONCBCM = True
        ' Cancels any earlier fade, so the effective amount starts at the full amount.
        fade = 1.0!

        BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
        OJLKIPMJPDGEEBEDJLDBJLJDPEGIPNFAPDFI = False
        JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = a
        ' This writes the field directly, so HasChanged stays unset by this call.
        amount = 1
    End Sub
    Public Sub EBIAFJDICNNFLJBECDJHKOCFICOIOJEPBLNL(ByVal a As Double)
        BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
        ' The fade end is the start reading plus a: with a = 2 and a reading of 10, the fade runs
        ' from 10 to 12.
        FHPJCOFOOAMIGAMCOGNCCCKAANBNOAHEDNAG = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() + a
        OJLKIPMJPDGEEBEDJLDBJLJDPEGIPNFAPDFI = True
    End Sub
    Public Property PCLLBNLOPGGDGLODIHGONNOJONOAGMJPDONM() As Single
        Get
            Return amount
        End Get
        Set(ByVal Value As Single)
            ' Equal values return early, so changed is raised only by a real change.
            If Value = amount Then Return

            amount = Value
            changed = True
        End Set
    End Property
    Public ReadOnly Property IAHCBLFBGIABLGFFJIFFJFLKJMPEAOPNCJEM() As Single
        Get
            Return amount * fade
        End Get
    End Property

    'must run every frame
    Public Sub BOCDEENMGLFJOEELFJCNKOAIICNONJNNOFLD()
        If OJLKIPMJPDGEEBEDJLDBJLJDPEGIPNFAPDFI Then
            ' With start 10, end 12 and a reading of 10.5, fade = 1 - 0.5/2 = 0.75.
            fade = CSng(1 - (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP) / (FHPJCOFOOAMIGAMCOGNCCCKAANBNOAHEDNAG - BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP))
            ' Past the end the ramp goes negative, so it is clamped to 0 and the first flag is
            ' cleared.
            If fade < 0 Then
                fade = 0
                KINPMOCPAEIJMNLDFELBGFJOKPFOBPONCBCM = False
            End If
        End If
    End Sub
End Class
End Namespace

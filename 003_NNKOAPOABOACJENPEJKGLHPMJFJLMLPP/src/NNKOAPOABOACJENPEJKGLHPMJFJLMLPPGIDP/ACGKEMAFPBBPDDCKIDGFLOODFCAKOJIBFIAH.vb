' Describes a scene light with position, range, two colors, a tint and a read-only ULong ID, plus
' a subclass that adds intensity and a timed fade. Each color setter stores the value both as the
' current color and as a base. The scaling method rebuilds the current colors from those bases.
' The subclass keeps a fade factor, which BOCDEENMGLFJOEELFJCNKOAIICNONJNNOFLD moves from 1 toward
' 0 using the clock value from MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN().
' ADBGPPIAFCANMKEHFGBHBMADFBGHNJNNIIIB then applies intensity times that fade factor to the
' colors.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class AMMPJBELNFIDEMPEIEKNDHFAFICHINNEDJCP
    Public GJCDLIFHKPFIOCBECNHAEEACJOKLAGMDODEO As MBCDAIPOHMFJALLLNMEEMNBENONKPHNEDGKP
    ''' <summary>
    ''' Readable only through INHNAONBMGCFAJCBHGADCCGEDLJHDOIEEGFE, which has no setter.
    ''' </summary>
    Private FCOGGDKKACJELFFGOINKLHADFHAPAFKCGEDN As ULong
    Public MHEJGDKHAEPGELGGNHHKKFDKMAPNOGJAKJPH As Boolean
    Public Sub HEBIHPJNMKPOBKNKODMIADNMNJFBEBGADPOC()
    End Sub
    Public Property NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN() As MTV3D65.TV_3DVECTOR
        Get
            Return _position
        End Get
        Set(ByVal value As MTV3D65.TV_3DVECTOR)
            _position = value
        End Set
    End Property
    Public Property LDIOFJBBGGGOIEMPEONOHDOFECIGAEJDJBJP() As Single
        Get
            Return _range
        End Get
        Set(ByVal value As Single)
            _range = value
        End Set
    End Property
    Private _position As MTV3D65.TV_3DVECTOR
    Private _range As Single
    ''' <summary>
    ''' Setting a color also stores it as the base that EJENLABCGLMPCHHNHJJGKEOHJIHEHGFIAEMG scales
    ''' from, so scaling never compounds: base (1, 0.5, 0) scaled by 0.5 and then by 2 ends at (2,
    ''' 1, 0).
    ''' </summary>
    Public Property OMKOOMLJDNCLNNDPOBAHOOBAINJNHFBKNPOA() As MTV3D65.TV_4DVECTOR
        Get
            Return _primaryColor
        End Get
        Set(ByVal value As MTV3D65.TV_4DVECTOR)
            _primaryColor = value
            _basePrimaryColor = value
        End Set
    End Property
    Public Property ADOMOBBFHKOLJJPELAMBMBNBACAIAJHBOKIL() As MTV3D65.TV_4DVECTOR
        Get
            Return _secondaryColor
        End Get
        Set(ByVal value As MTV3D65.TV_4DVECTOR)
            _secondaryColor = value
            _baseSecondaryColor = value
        End Set
    End Property
    Public Property FHPAPGIKEGAJDDLMJOPEKHMCIEHDIJDFMLJD() As MTV3D65.TV_COLOR
        Get
            Return _tint
        End Get
        Set(ByVal value As MTV3D65.TV_COLOR)
            _tint = value
        End Set
    End Property
    Private _primaryColor As MTV3D65.TV_4DVECTOR
    Private _basePrimaryColor As MTV3D65.TV_4DVECTOR
    Private _secondaryColor As MTV3D65.TV_4DVECTOR
    Private _baseSecondaryColor As MTV3D65.TV_4DVECTOR
    Private _tint As MTV3D65.TV_COLOR
    Public ReadOnly Property INHNAONBMGCFAJCBHGADCCGEDLJHDOIEEGFE() As ULong
        Get
            Return FCOGGDKKACJELFFGOINKLHADFHAPAFKCGEDN
        End Get
    End Property
    ''' <summary>
    ''' Recomputes only x, y and z of both colors from their bases; w keeps whatever was last set.
    ''' </summary>
    Public Sub EJENLABCGLMPCHHNHJJGKEOHJIHEHGFIAEMG(ByVal factor As Single)
        _primaryColor.x = _basePrimaryColor.x * factor
        _primaryColor.y = _basePrimaryColor.y * factor
        _primaryColor.z = _basePrimaryColor.z * factor
        _secondaryColor.x = _baseSecondaryColor.x * factor
        _secondaryColor.y = _baseSecondaryColor.y * factor
        _secondaryColor.z = _baseSecondaryColor.z * factor
    End Sub
End Class
Public Class JBJPEPBJECLPIOMBJBDEHPPAFCLKLLKGPFEK
    Inherits AMMPJBELNFIDEMPEIEKNDHFAFICHINNEDJCP
    Private _intensity As Single
    Public Property MJFNBFHLIMFDMLDOFAGCFILBICEBGLBOIGKN() As Single
        Get
            Return _intensity
        End Get
        Set(ByVal value As Single)
            ' Equal values return early, so the flag is raised only on a real change, and it stays
            ' raised until NPOPDEDNPFEHEAGNFKIAPGJHFNHCFIGMBCJO clears it.
            If value = _intensity Then
                Exit Property
            End If
            _intensity = value
            _intensityChanged = True
        End Set
    End Property
    Public ReadOnly Property CEIBPFOHFOEJDKIGEOFEABPJAJFMCJCOGIEN() As Boolean
        Get
            Return _intensityChanged
        End Get
    End Property
    ''' <summary>
    ''' Multiplies factor by the faded intensity, so factor 2 with intensity 0.8 and fade 0.5 scales
    ''' the base colors by 0.8.
    ''' </summary>
    Public Sub ADBGPPIAFCANMKEHFGBHBMADFBGHNJNNIIIB(ByVal factor As Single)
        EJENLABCGLMPCHHNHJJGKEOHJIHEHGFIAEMG(factor * OKPGKOFFDHEOPKLDJOCNFJPMDJPGEIJEKAEI)
    End Sub
    Private _fadeFactor As Single = 1.0F
    Public ReadOnly Property OKPGKOFFDHEOPKLDJOCNFJPMDJPGEIJEKAEI() As Single
        Get
            Return _intensity * _fadeFactor
        End Get
    End Property
    Private _intensityChanged As Boolean
    Public Sub NPOPDEDNPFEHEAGNFKIAPGJHFNHCFIGMBCJO()
        _intensityChanged = False
    End Sub
    ''' <summary>
    ''' Restarts at full strength: fade factor 1, fading off and start time taken from the clock.
    ''' Intensity is written to the field directly, so the changed flag is not raised.
    ''' </summary>
    Public Sub PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA(ByVal value As Double)
        _fadeFactor = 1.0F
        BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
        OJLKIPMJPDGEEBEDJLDBJLJDPEGIPNFAPDFI = False
        JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = value
        _intensity = 1.0F
    End Sub
    Public JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK As Double
    Public OJLKIPMJPDGEEBEDJLDBJLJDPEGIPNFAPDFI As Boolean
    Public BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP As Double
    Public FHPJCOFOOAMIGAMCOGNCCCKAANBNOAHEDNAG As Double
    ''' <summary>
    ''' Start and end come from two separate clock reads, so the span can differ slightly from
    ''' duration.
    ''' </summary>
    Public Sub EBIAFJDICNNFLJBECDJHKOCFICOIOJEPBLNL(ByVal duration As Double)
        BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
        FHPJCOFOOAMIGAMCOGNCCCKAANBNOAHEDNAG = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() + duration
        OJLKIPMJPDGEEBEDJLDBJLJDPEGIPNFAPDFI = True
    End Sub
    Public Sub New(ByVal id As ULong)
        MyBase.New(id)
    End Sub
    ''' <summary>
    ''' The fade factor changes only when this runs, so colors applied afterwards reflect the fade
    ''' as of the last call.
    ''' </summary>
    Public Sub BOCDEENMGLFJOEELFJCNKOAIICNONJNNOFLD()
        If OJLKIPMJPDGEEBEDJLDBJLJDPEGIPNFAPDFI Then
            ' Linear from 1 at the start time to 0 at the end time. With start 10, end 12 and now
            ' 11.5, the factor is 1 - 1.5 / 2 = 0.25. A zero duration gives negative infinity once
            ' time has passed, and the clamp below turns that into 0.
            _fadeFactor = CSng(1.0R - (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP) / (FHPJCOFOOAMIGAMCOGNCCCKAANBNOAHEDNAG - BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP))
            ' Past the end time the factor is held at 0. The fading flag stays set, so each later
            ' call recomputes and clamps again.
            If _fadeFactor < 0 Then
                _fadeFactor = 0
                MHEJGDKHAEPGELGGNHHKKFDKMAPNOGJAKJPH = False 'why did we break out of it?
            End If
        End If
    End Sub
    Public HPFHHMDODPPEALPEODNDHDFNAAIHDKGDFGPP As Integer = -99
End Class
End Namespace

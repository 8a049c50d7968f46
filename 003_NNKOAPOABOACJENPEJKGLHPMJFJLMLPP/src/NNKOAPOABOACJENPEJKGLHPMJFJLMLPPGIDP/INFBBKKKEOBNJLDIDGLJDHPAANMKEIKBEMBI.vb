Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class INFBBKKKEOBNJLDIDGLJDHPAANMKEIKBEMBI

    Public Const JGFGHMNOCMMKEDNMJDPHOOAODFMJPPFBOCGE As Single = 60.0!

    Private nearPlane As Double 'distance to near clipping plane
    Private farPlane As Double 'distance to far clipping plane
    Private reservedIndex1 As Integer
    Private reservedIndex2 As Integer
    Private fieldOfView As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
    ''' <summary>
    ''' savedView1 and savedView2 are CameraView structures, so assigning one to another field or to
    ''' a ViewState copies every member rather than sharing it.
    ''' </summary>
    Private savedView1 As CameraView
    Private savedView2 As CameraView
    Private shipDestination As VectorMath.DVector3
    Private elevation As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
    Private azimuth As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
    Private zoomDistance As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
    Private trackDistance As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
    Private zoomSpeed As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
    Private reservedFlag As Boolean
    Private cameraPosition As KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
    Private cameraTarget As KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
    Private smoothedTarget As KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
    Private targetOffset As KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
    Private storedOffset As KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
    Private reservedVector1 As VectorMath.DVector3
    Private cameraMode As GEHIBJNHFHNMMDHKEHOJGIIFNGIJHHFONBND
    Private previousMode As GEHIBJNHFHNMMDHKEHOJGIIFNGIJHHFONBND
    Private trackedPlanet As Integer
    Private secondPlanet As Integer
    Private lastTrackedPlanet As Integer
    Private lastSecondPlanet As Integer
    Private smoothTracking As Boolean
    Private restoreOffset As Boolean
    Private reservedVector2 As VectorMath.DVector3
    ''' <summary>
    ''' The constructor allocates this array with 16 slots, indices 0 through 15, each holding a
    ''' default CameraView; indexing outside that range throws.
    ''' </summary>
    Private savedViews As CameraView()
    Private maxDistance As Double
    Private minDistance As Double
    Private inputScale As Single

    ''' <summary>
    ''' The constructor does not assign this engine camera, so it remains Nothing until some other
    ''' code sets it.
    ''' </summary>
    Public LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP As MTV3D65.TVCamera

    Private stableTarget As VectorMath.DVector3

    Private orbitRotation As MTV3D65.TV_3DMATRIX 'what rotation should be applied to moon's orbit?
    Private surfaceRotation As MTV3D65.TV_3DMATRIX 'what rotation should be applied to the moon's surface?

    Private azimuthShift As Double
    Private startAngle As Double

    Public LMIAECCCODMINOPKJJDHHKCDLFKMECNJLMKC As Boolean
    Public OBKDPONMHKGAFNJPLIKHJHOLNIFFHGCBLLIJ As Integer
    Public PNNKPPADIAJEBDEOALDFEBMHPFGKPIFNFKMG As MTV3D65.TV_3DMATRIX
    Public JHJAEEJFKGJHCEAOBFAHCAHHODILGNMDCDFK As Double

    ''' <summary>
    ''' The constructor assigns a new instance, so this starts non-Nothing, but as a public field
    ''' any caller can replace it.
    ''' </summary>
    Public LKPGJJKOELELDFEFLHIAGJLHCOGBBPIGOPIB As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI 'controller class

    ''' <summary>
    ''' Holds a reference to another object of this same class type; it stays Nothing until some
    ''' code assigns it.
    ''' </summary>
    Public NMMLDPIFBKADIEFABGNBOGEALOECAAGBCCOH As INFBBKKKEOBNJLDIDGLJDHPAANMKEIKBEMBI

    Public CIGKEFBMCKNCHLPDANJBDHJKEGPFHNOPOKJE As Boolean

    ''' <summary>
    ''' Groups values with the same types as the camera's own state fields (distances, indices,
    ''' animated values, views, vectors and modes) so they can be kept together as one copyable
    ''' value.
    ''' </summary>
    Private Structure ViewState
        Public value1 As Double
        Public value2 As Double

        Public index1 As Integer
        Public index2 As Integer

        Public animatedValue1 As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
        Public view1 As CameraView
        Public view2 As CameraView
        Public point1 As VectorMath.DVector3
        Public animatedValue2 As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
        Public animatedValue3 As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
        Public animatedValue4 As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
        Public animatedValue5 As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
        Public animatedValue6 As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM

        Public flag1 As Boolean

        Public animatedVector1 As KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
        Public animatedVector2 As KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
        Public animatedVector3 As KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC

        Public point2 As VectorMath.DVector3
        Public point3 As VectorMath.DVector3

        Public mode1 As INFBBKKKEOBNJLDIDGLJDHPAANMKEIKBEMBI.GEHIBJNHFHNMMDHKEHOJGIIFNGIJHHFONBND
        Public mode2 As INFBBKKKEOBNJLDIDGLJDHPAANMKEIKBEMBI.GEHIBJNHFHNMMDHKEHOJGIIFNGIJHHFONBND

        Public index3 As Integer
        Public index4 As Integer

        Public index5 As Integer
        Public index6 As Integer

        Public flag2 As Boolean
        Public point4 As VectorMath.DVector3

        ''' <summary>
        ''' A VB Structure cannot declare its own parameterless constructor, so this method does the
        ''' setup instead; a ViewState used without calling it keeps only its default field values.
        ''' </summary>
        Public Sub Initialize()
            animatedValue1 = New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
            animatedValue2 = New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
            animatedValue3 = New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
            animatedValue4 = New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
            animatedValue5 = New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
            animatedValue6 = New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
            ' Because CameraView is a structure, New CameraView just resets view1 and view2 to
            ' all-default members: zero angles, zero distance, the default mode value and default
            ' vectors.
            view1 = New CameraView
            view2 = New CameraView
            animatedVector1 = New KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
            animatedVector2 = New KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
            animatedVector3 = New KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
        End Sub
    End Structure

    ''' <summary>
    ''' One camera view stored by value: a mode, azimuth and elevation, a target point, a field of
    ''' view and a distance, with the angles and fov held as Single while the distance is Double.
    ''' </summary>
    Private Structure CameraView

        Public mode As GEHIBJNHFHNMMDHKEHOJGIIFNGIJHHFONBND
        Public azimuth As Single
        Public elevation As Single
        Public spare1 As Single
        Public spare2 As Single
        Public target As VectorMath.DVector3
        Public spareVector As VectorMath.DVector3
        Public fov As Single
        Public distance As Double
    End Structure


    ''' <summary>
    ''' Sets up the saved-view storage and the controller object; the remaining fields keep their
    ''' language defaults of zero, False or Nothing.
    ''' </summary>
    Public Sub New()
        ' In VB the bound 15 is the highest index, not the count, so this makes 16 default
        ' CameraView entries.
        savedViews = New CameraView(15) {}
        LKPGJJKOELELDFEFLHIAGJLHCOGBBPIGOPIB = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
    End Sub

End Class
End Namespace

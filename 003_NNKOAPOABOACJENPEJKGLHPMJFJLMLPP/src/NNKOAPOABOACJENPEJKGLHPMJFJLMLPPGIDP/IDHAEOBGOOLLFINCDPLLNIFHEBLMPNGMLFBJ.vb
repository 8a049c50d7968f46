' Holds per-object state for XML serialization: vectors, numbers, a flag and two colors are
' written, while XmlIgnore fields stay runtime-only.
Imports System.Xml.Serialization
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
<Serializable()> _
Public Class IDHAEOBGOOLLFINCDPLLNIFHEBLMPNGMLFBJ
    ''' <summary>
    ''' Written under the element name "pos" instead of the field name.
    ''' </summary>
    <XmlElement(ElementName:="pos")> _
    Public BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO As VectorMath.DVector3

    <XmlElement(ElementName:="vel")> _
    Public GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI As VectorMath.DVector3

    Public BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL As Single

    Public CMIJHLENBEJABAOEAIPICOAEOLKGOKKLGMKF As Boolean

    Public BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP As Double

    Public FHPJCOFOOAMIGAMCOGNCCCKAANBNOAHEDNAG As Double

    <XmlElement(ElementName:="colorreal")> _
    Public ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF As MTV3D65.TV_COLOR

    <XmlElement(ElementName:="colorvivid")> _
    Public HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK As MTV3D65.TV_COLOR

    ''' <summary>
    ''' Excluded from XML, so after deserialization this and the following ignored fields keep their
    ''' default values.
    ''' </summary>
    <XmlIgnore()> _
    Public MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB As MTV3D65.TV_COLOR

    <XmlIgnore()> _
    Public OEDOCCADDBAJCMFNLCFFNLFFHFGEFAMAIDID As VectorMath.DVector3

    <XmlIgnore()> _
    Public DIDEPGMPDMECIMKCNJLPFJOOMAOPDDPHKCGJ As VectorMath.DVector3

    <XmlIgnore()> _
    Public EIHEPIGBHAMMPEOGALACBPMMFCBOFCLHNIMG As Integer

    ''' <summary>
    ''' XmlSerializer requires this public parameterless constructor, so the call inside also runs
    ''' on every deserialization.
    ''' </summary>
    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
    End Sub
End Class
End Namespace

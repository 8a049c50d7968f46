' Holds one particle for XML serialization. The runtime vectors and colors are marked XmlIgnore,
' and four string properties carry position, velocity and the two colors through helper
' conversions on BHHHLOABMBGLGHGJLBDICENGABADJGFAAJKN, while Size is written directly. The Order
' values fix the element sequence as pos, vel, color, coloralt, size.
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
<Xml.Serialization.XmlType("particle")> _
Public Class Particle
#Region "DO NOT PROPAGATE"
    <Xml.Serialization.XmlIgnore()> Public Position As VectorMath.DVector3
    <Xml.Serialization.XmlIgnore()> Public Velocity As VectorMath.DVector3
    <Xml.Serialization.XmlIgnore()> Public IsNew As Boolean
    <Xml.Serialization.XmlIgnore()> Public VanishAge As Double
    <Xml.Serialization.XmlIgnore()> Public TempScale As Double
    <Xml.Serialization.XmlIgnore()> Public Color As TV_COLOR
    <Xml.Serialization.XmlIgnore()> Public ColorB As TV_COLOR
    <Xml.Serialization.XmlIgnore()> Public ColorDark As TV_COLOR
    <Xml.Serialization.XmlIgnore()> Public ColDelta As VectorMath.DVector3
    <Xml.Serialization.XmlIgnore()> Public Nudge As VectorMath.DVector3
    <Xml.Serialization.XmlIgnore()> Public PNum As Integer
    ''' <summary>
    ''' Unlike the other fields in this region, Size is serialized as its own element, last in
    ''' order.
    ''' </summary>
    <Xml.Serialization.XmlElement("size", Order:=5)> Public Size As Single

#End Region
    <Xml.Serialization.XmlElement("pos", Order:=1)> Public Property XMLPosition() As String
        Get
            Return BHHHLOABMBGLGHGJLBDICENGABADJGFAAJKN.EKLEMEFJGKIEACCPCGKAKDANFBPPCKNCNOAD(Position)
        End Get
        Set(ByVal value As String)
            ' Reading a position from XML also raises IsNew, so any deserialized particle with a
            ' pos element comes back flagged. The velocity and color setters leave IsNew alone.
            Me.Position = BHHHLOABMBGLGHGJLBDICENGABADJGFAAJKN.AEFCNJCFCJLFFJALBODLMHOCJOCOIJJDJONL(value)
            Me.IsNew = True
        End Set
    End Property

    <Xml.Serialization.XmlElement("vel", Order:=2)> Public Property XMLVelocity() As String
        Get
            Return BHHHLOABMBGLGHGJLBDICENGABADJGFAAJKN.EKLEMEFJGKIEACCPCGKAKDANFBPPCKNCNOAD(Velocity)
        End Get
        Set(ByVal value As String)
            Me.Velocity = BHHHLOABMBGLGHGJLBDICENGABADJGFAAJKN.AEFCNJCFCJLFFJALBODLMHOCJOCOIJJDJONL(value)
        End Set
    End Property

    <Xml.Serialization.XmlElement("color", Order:=3)> Public Property XMLColor() As String
        Get
            Return BHHHLOABMBGLGHGJLBDICENGABADJGFAAJKN.OKFOMCHJHFHKLBCCGHIDBKFKEHIHJEFIBJOB(Color)
        End Get
        Set(ByVal value As String)
            Me.Color = BHHHLOABMBGLGHGJLBDICENGABADJGFAAJKN.OCOFMODFEBLCPKGBOEPDPONEAOOAFEHMNKNN(value)
        End Set
    End Property

    <Xml.Serialization.XmlElement("coloralt", Order:=4)> Public Property XMLColorAlt() As String
        Get
            ' ColorB is stored under the coloralt element, using the same color-to-string
            ' conversion as Color.
            Return BHHHLOABMBGLGHGJLBDICENGABADJGFAAJKN.OKFOMCHJHFHKLBCCGHIDBKFKEHIHJEFIBJOB(ColorB)
        End Get
        Set(ByVal value As String)
            Me.ColorB = BHHHLOABMBGLGHGJLBDICENGABADJGFAAJKN.OCOFMODFEBLCPKGBOEPDPONEAOOAFEHMNKNN(value)
        End Set
    End Property
End Class
End Namespace

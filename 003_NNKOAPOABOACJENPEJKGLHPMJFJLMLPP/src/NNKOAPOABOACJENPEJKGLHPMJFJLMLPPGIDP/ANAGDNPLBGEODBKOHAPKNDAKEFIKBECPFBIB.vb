' Holds one timed, colored position that is serialized to XML as the "time", "pos" and "color"
' elements. The position and color live in fields the serializer ignores, and they cross to and
' from XML through string properties whose getters and setters convert with shared helper methods.
' The other fields are runtime-only.
Imports MTV3D65
Imports System.Xml.Serialization


Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class ANAGDNPLBGEODBKOHAPKNDAKEFIKBECPFBIB
    <XmlIgnore()> Public HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM As VectorMath.DVector3
    <XmlIgnore()> Public MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG As Integer

    <XmlElement("time")> Public NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL As Double
    <XmlIgnore()> Public DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK As Single
    <XmlIgnore()> Public COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO As Integer

    <XmlElement("pos")> Public Property MIJGJEDLMABNEBPBBCOEDNCOLNIJOEPJHMNA() As String
        Get
            Return BHHHLOABMBGLGHGJLBDICENGABADJGFAAJKN.EKLEMEFJGKIEACCPCGKAKDANFBPPCKNCNOAD(Me.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM)
        End Get
        Set(ByVal value As String)
            'convert the string data from 'value' into a position for us to use later
            Me.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = BHHHLOABMBGLGHGJLBDICENGABADJGFAAJKN.AEFCNJCFCJLFFJALBODLMHOCJOCOIJJDJONL(value)
            ' Assigning a position through this property, as deserialization does, leaves this
            ' field at -9999 instead of the -99 the constructor gives it.
            Me.COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO = -9999
        End Set
    End Property

    <XmlElement("color")> Public Property IKHMIGHMJKDJAIHFJBJKEAFHFFNFDOAPNCHJ() As String
        Get
            ' Reads the ignored TV_COLOR field declared below; the setter writes that same field.
            Return BHHHLOABMBGLGHGJLBDICENGABADJGFAAJKN.OKFOMCHJHFHKLBCCGHIDBKFKEHIHJEFIBJOB(Me.MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB)
        End Get
        Set(ByVal value As String)
            'convert the string data from 'value' into a TV_COLOR for us to use later
            Me.MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB = BHHHLOABMBGLGHGJLBDICENGABADJGFAAJKN.OCOFMODFEBLCPKGBOEPDPONEAOOAFEHMNKNN(value)
        End Set
    End Property

    <XmlIgnore()> Public MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB As TV_COLOR
    <XmlIgnore()> Public AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL As Single

    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        ' Both integer fields start at -99; only the pos setter moves the second one to -9999.
        Me.MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG = -99
        Me.COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO = -99
    End Sub

End Class
End Namespace

' Holds one object record that XmlSerializer reads or writes, with each value kept as a string
' under the element name in its attribute, or under its own field name where there is none.
' Read-only properties marked XmlIgnore pass those strings to static members of
' DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC on every read and return the result, so the strings are the
' only stored data. The Name setter keeps a lowercase copy in step, which
' EAPIIOKPBEEOAHILNEDLBNJGHCEJOHHNFPJL returns. GetColor turns the color text into a TV_COLOR, the
' type this import supplies.
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
	<System.Xml.Serialization.XmlType(TypeName:="object")>
	Partial Public Class PMGBIJBBFOLPLEFKJCKABMOPGEEHAAFGINBN
		''' <summary>
		''' Backing field for Name. It is private, so XmlSerializer fills it only through the Name
		''' setter, and that setter therefore also fills lcName during deserialization.
		''' </summary>
		Private name_ As String
		''' <summary>
		''' Lowercase copy of name_, written only by the Name setter. It stays Nothing until Name is
		''' set and whenever Name is Nothing.
		''' </summary>
		Private lcName As String
		''' <summary>
		''' Public fields with no XmlElement attribute, like this one, serialize under their own
		''' field name, so renaming them changes the XML format.
		''' </summary>
		Public lspType As String
		Public lspSubtype As String
		Public lspID As String
		Public constellation As String
		<System.Xml.Serialization.XmlElement("subtype")>
		Public subtype As String
		Public GID As String
		Public catalogID As String
		Public designation As String
		Public category As String
		Public source As String
		Public notes As String
		Private hipIdValue As String
		<System.Xml.Serialization.XmlElement("glid")>
		Public glid As String
		<System.Xml.Serialization.XmlElement("temperature")>
		Public temperatureText As String
		<System.Xml.Serialization.XmlElement("luminosity")>
		Public luminosityText As String
		<System.Xml.Serialization.XmlElement("horizonID")>
		Public horizonID As String
		<System.Xml.Serialization.XmlElement("namealt")>
		Public nameAlt As String
		<System.Xml.Serialization.XmlElement("absmag")>
		Public absmag As String
		<System.Xml.Serialization.XmlElement("colorindexBV")>
		Public colorindexBV As String
		<System.Xml.Serialization.XmlElement("spectraltype")>
		Public spectralType As String
		<System.Xml.Serialization.XmlElement("color")>
		Public color As String
		<System.Xml.Serialization.XmlElement("RotationPeriod")>
		Public rotationPeriodText As String
		<System.Xml.Serialization.XmlElement("mass")>
		Public massText As String
		<System.Xml.Serialization.XmlElement("density")>
		Public densityText As String
		<System.Xml.Serialization.XmlElement("diameter")>
		Public diameter As String
		<System.Xml.Serialization.XmlElement("distance")>
		Public distanceText As String
		<System.Xml.Serialization.XmlElement("obliquity")>
		Public obliquityText As String
		<System.Xml.Serialization.XmlElement("moonof")>
		Public moonOf As String
		<System.Xml.Serialization.XmlElement("type")>
		Public objectType As String
		<System.Xml.Serialization.XmlElement("name")>
		Public Property Name As String
			Get
				Return name_
			End Get
			Set(ByVal value As String)
				' This is the only place lcName changes, so both values always match; for example,
				' "Sirius" stores "sirius".
				name_ = value
				If name_ IsNot Nothing Then
					lcName = name_.ToLower()
				Else
					lcName = Nothing
				End If
			End Set
		End Property
		<System.Xml.Serialization.XmlElement("hipid")>
		Public Property HipIDString() As String
			Get
				Return hipIdValue
			End Get
			Set(ByVal Value As String)
				hipIdValue = Value
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnore()>
		Public ReadOnly Property Temperature() As Nullable(Of Double)
			Get
				Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KBJIIPMHHPNKJDJMLABHCLJGCKOAECMGFIHO(temperatureText)
			End Get
		End Property
		<System.Xml.Serialization.XmlIgnore()>
		Public ReadOnly Property Luminosity() As Nullable(Of Double)
			Get
				Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DAKFEELIENKJPFNBNHMDBFGIOEHKIIKPOOAJ(luminosityText)
			End Get
		End Property
		<System.Xml.Serialization.XmlIgnore()>
		Public ReadOnly Property PPPHKOGFNJAOPBMJMIDJLAAHNEBKLOJPKACO() As Single
			Get
				' CSng narrows the helper's result to Single, so precision can be lost; obliquity
				' uses the same helper but is not narrowed.
				Return CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(absmag))
			End Get
		End Property
		<System.Xml.Serialization.XmlIgnore()>
		Public ReadOnly Property KGPIHNKLGEKLJCGOBHHKHCNGHCHOAJOKFAKF() As Single
			Get
				Return CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(colorindexBV))
			End Get
		End Property
		<System.Xml.Serialization.XmlIgnore()>
		Public ReadOnly Property JFDDOPDMPCBBGJHCFKHFKLMAEDDHLMJJNGNP() As Double
			Get
				Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DGMDNDJPFPJNLODEFEHHLKIELKOMCPIOPFKI(rotationPeriodText)
			End Get
		End Property
		<System.Xml.Serialization.XmlIgnore()>
		Public ReadOnly Property MPGHLIIEPAILDHILACGHIDJANMHJFDDFJBFL() As Double
			Get
				Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(obliquityText)
			End Get
		End Property
		<System.Xml.Serialization.XmlIgnore()>
		Public ReadOnly Property Distance() As Double
			Get
				' The helper receives a second argument of 0 along with the text; the diameter
				' property below passes the same 0.
				Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(distanceText, 0)
			End Get
		End Property
		<System.Xml.Serialization.XmlIgnore()>
		Public ReadOnly Property Mass() As Double
			Get
				Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PLOOPLJPAILOLCHGCCBIKACFKFFCJFKKKAKI(massText)
			End Get
		End Property
		<System.Xml.Serialization.XmlIgnore()>
		Public ReadOnly Property Density() As Double
			Get
				Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DALHFCBDDCAJCALNACLKIMHGDEHFBLEEMCGK(densityText)
			End Get
		End Property
		<System.Xml.Serialization.XmlIgnore()>
		Public ReadOnly Property JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK() As Double
			Get
				' Halves whatever number the helper returns for diameter; for example, 12 gives 6.
				Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(diameter, 0) / 2.0
			End Get
		End Property
		''' <summary>
		''' Because it is read-only, XmlSerializer skips this property even without XmlIgnore.
		''' </summary>
		Public ReadOnly Property HipID() As Integer
			Get
				' CInt throws InvalidCastException on text that is not numeric, and a Nothing
				' string converts to 0. A zero value makes this getter clear HipIDString, so a
				' later serialization omits the hipid element; the getter still returns 0.
				If CInt(HipIDString) = 0 Then
					HipIDString = Nothing
				End If
				Return CInt(HipIDString)
			End Get
		End Property
		Public Function EAPIIOKPBEEOAHILNEDLBNJGHCEJOHHNFPJL() As String
			' Returns the lowercase name cached by the Name setter instead of lowering the name on
			' each call.
			Return lcName
		End Function
		Public Function GetColor() As TV_COLOR
			Return EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.KBPJDBLELDEJPLJBDAKHEBBNOHNIKJAFBFGO(color)
		End Function
	End Class
End Namespace

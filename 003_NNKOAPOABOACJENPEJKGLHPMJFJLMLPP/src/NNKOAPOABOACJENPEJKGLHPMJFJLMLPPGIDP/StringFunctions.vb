' Converts colors and vectors to and from delimited text, and provides one helper that builds an
' XML element. Each writer joins the component values with separators taken from the shared string
' lookup. Each parser splits the text, converts the parts with CSng and, on any error, logs the
' input and returns whatever it had filled so far. The color parsers and StringToVector3 also
' split on the separators their writers emit, while the byte variants scale the channels between
' 0..1 and 0..255. When alpha is absent on read, it defaults to 1.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class StringFunctions
#Region "XML Helper Functions"
    ''' <summary>
    ''' The element is created by doc but not attached to it, so the caller must append it. Setting
    ''' InnerText escapes markup characters, and doc is ByRef but never reassigned.
    ''' </summary>
    Public Shared Function CreateXmlElement(ByRef doc As System.Xml.XmlDocument, ByVal name As String, ByVal innerText As String) As System.Xml.XmlElement
        Dim element As System.Xml.XmlElement = doc.CreateElement(name)
        element.InnerText = innerText
        Return element
    End Function
#End Region


    Public Shared Function ColorToByteString(ByVal color As MTV3D65.TV_COLOR) As String
        Dim parts As String() = Nothing
        ' When the check with 508 is False and alpha is exactly 1, only three channels are
        ' written. Any other alpha takes the four-channel form below.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(508) Then
            If color.a = 1.0! Then
                parts = New String(4) {}
                ' Each channel is scaled by 255 and rounded by CInt, which rounds halves to even.
                ' For example, r=1, g=0.5, b=0 gives 255, 128 (127.5 rounds to the even 128) and
                ' 0.
                parts(0) = CInt((color.r * 255)).ToString
                parts(1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36448)
                parts(2) = CInt((color.g * 255)).ToString
                parts(3) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36454)
                parts(4) = CInt((color.b * 255)).ToString
                Return (parts(0) & parts(1) & parts(2) & parts(3) & parts(4))
            End If
            parts = New String(6) {}
        End If
        parts(0) = CInt((color.r * 255)).ToString
        parts(1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36460)
        parts(2) = CInt((color.g * 255)).ToString
        parts(3) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36466)
        parts(4) = CInt((color.b * 255)).ToString
        parts(5) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36472)
        ' For example, an alpha of 0.25 becomes CInt(63.75) = 64.
        parts(6) = CInt((color.a * 255)).ToString
        Return (parts(0) & parts(1) & parts(2) & parts(3) & parts(4) & parts(5) & parts(6))
    End Function
    Public Shared Function ByteStringToColor(ByVal text As String) As MTV3D65.TV_COLOR
        Dim r As MTV3D65.TV_COLOR
        Try
            ' Only ';' splits here. For example, "255;128;0" gives three parts, so r=1, g≈0.502,
            ' b=0 and alpha defaults to 1.
            Dim Strings() As String = text.Split(";")
            r.r = CSng(Strings(0)) / 255.0!
            r.g = CSng(Strings(1)) / 255.0!
            r.b = CSng(Strings(2)) / 255.0!
            ' An upper bound above 2 means a fourth part exists, and any parts after the fourth
            ' are ignored.
            If Strings.GetUpperBound(0) > 2 Then
                r.a = CSng(Strings(3)) / 255.0!
            Else
                r.a = 1.0!
            End If
        Catch ex As Exception
            ' Too few parts or a non-numeric part is only logged, and r is returned as far as it
            ' was filled.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36478) & text, Nothing)
        End Try
        Return r
    End Function
    Public Shared Function ColorToString(ByVal color As MTV3D65.TV_COLOR) As String
        Dim parts As String() = Nothing
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(512) Then
            If color.a = 1.0! Then
                parts = New String(4) {}
                ' Channels are written unscaled with Single.ToString, so the decimal separator
                ' follows the current culture, as CSng does when reading the text back.
                parts(0) = color.r.ToString
                parts(1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36550)
                parts(2) = color.g.ToString
                parts(3) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36556)
                parts(4) = color.b.ToString
                Return (parts(0) & parts(1) & parts(2) & parts(3) & parts(4))
            End If
            parts = New String(6) {}
        End If
        parts(0) = color.r.ToString
        parts(1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36562)
        parts(2) = color.g.ToString
        parts(3) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36568)
        parts(4) = color.b.ToString
        parts(5) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36574)
        parts(6) = color.a.ToString
        Return (parts(0) & parts(1) & parts(2) & parts(3) & parts(4) & parts(5) & parts(6))
    End Function
    Public Shared Function StringToColor(ByVal text As String) As MTV3D65.TV_COLOR
        Dim r As MTV3D65.TV_COLOR
        Try
            ' Splitting also on the five separators ColorToString writes lets its output be read
            ' back, as well as plain ';' text. StringSplitOptions.None keeps empty parts, which
            ' then fail in CSng and reach the Catch.
            Dim Strings() As String = text.Split(New String() {";", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36550), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36556), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36562), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36568), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36574)}, StringSplitOptions.None)
            r.r = CSng(Strings(0))
            r.g = CSng(Strings(1))
            r.b = CSng(Strings(2))
            If Strings.GetUpperBound(0) > 2 Then
                r.a = CSng(Strings(3))
            Else
                ' Three parts mean an opaque color, so alpha is 1.
                r.a = 1.0!
            End If
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36580) & text, Nothing)
        End Try
        Return r
    End Function
    ''' <summary>
    ''' Writes the three components in field order with CStr, joined by two looked-up strings that
    ''' StringToVector3 also splits on.
    ''' </summary>
    Public Shared Function Vector3ToString(ByVal vector As VectorMath.DVector3) As String
        Dim f As String() = New String(4) {}
        f(0) = CStr(vector.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM)
        f(1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36652)
        f(2) = CStr(vector.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK)
        f(3) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36658)
        f(4) = CStr(vector.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP)
        Return (f(0) & f(1) & f(2) & f(3) & f(4))
    End Function
    ''' <summary>
    ''' Works like Vector3ToString, with a fourth component and its own three separators.
    ''' </summary>
    Public Shared Function Vector4ToString(ByVal vector As VectorMath.MLINCKMAPADDHEJHFCBCNJKJDLEFAKFAHDGK) As String
        Dim f As String() = New String(6) {}
        f(0) = CStr(vector.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM)
        f(1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36664)
        f(2) = CStr(vector.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK)
        f(3) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36670)
        f(4) = CStr(vector.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP)
        f(5) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36676)
        f(6) = CStr(vector.DDHKIOFMAALGMCMBOFFMICDHPMNKLJMKKJJK)
        Return (f(0) & f(1) & f(2) & f(3) & f(4) & f(5) & f(6))
    End Function
    Public Shared Function StringToVector4(ByVal text As String) As VectorMath.MLINCKMAPADDHEJHFCBCNJKJDLEFAKFAHDGK
        Dim r As VectorMath.MLINCKMAPADDHEJHFCBCNJKJDLEFAKFAHDGK
        Try
            ' Only ';' splits here, and exactly the first four parts are read. Fewer than four
            ' throws and is logged, and any extra parts are ignored.
            Dim Strings() As String = text.Split(";")
            r.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = CSng(Strings(0))
            r.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = CSng(Strings(1))
            r.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = CSng(Strings(2))
            r.DDHKIOFMAALGMCMBOFFMICDHPMNKLJMKKJJK = CSng(Strings(3))
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36682) & text, Nothing)
        End Try
        Return r
    End Function
    Public Shared Function StringToVector3(ByVal text As String) As VectorMath.DVector3
        Dim r As VectorMath.DVector3
        Try
            ' Accepts ';' or the two separators Vector3ToString writes, so both "1;2;3" and that
            ' function's output parse.
            Dim Strings() As String = text.Split(New String() {";", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36652), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36658)}, StringSplitOptions.None)
            r.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = CSng(Strings(0))
            r.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = CSng(Strings(1))
            r.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = CSng(Strings(2))
        Catch ex As Exception
            ' The logged message carries the original text, and the returned vector keeps the
            ' components set before the error.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36762) & text, Nothing)
        End Try
        Return r
    End Function
End Class
End Namespace

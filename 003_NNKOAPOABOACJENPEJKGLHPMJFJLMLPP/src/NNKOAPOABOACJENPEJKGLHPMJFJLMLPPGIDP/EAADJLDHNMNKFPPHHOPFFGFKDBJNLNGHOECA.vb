' Converts colors between the graphics library's float TV_COLOR, packed integers,
' System.Drawing.Color, text, and a three-field structure that
' MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO fills with hue (LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP),
' saturation (LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA) and the largest channel
' (MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP), each on a 0-1 scale. Most adjusters follow one path:
' decode to that structure with MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO, change one field, then
' rebuild RGB with FKMEJNEALHAIKDIFMJEIOBPGAACBACMDGHPP. Packing and unpacking of integer colors
' is handed to CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ, except for one local blue-green-red packing
' and its inverse. The random generators draw from VB's Rnd and share a counter held in
' IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
''' <summary>
''' All members are Shared and the constructor does nothing, so no instance state exists; the only
''' state outside a call is the external counter read by BDIPCLJBMFPOCLHIMHNMJNLIJMOPNENMGDOC.
''' </summary>
Public Class EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA


#Region "Contructors"
	Public Sub New()
	End Sub
#End Region

#Region "Color Equals"
	''' <summary>
	''' Compares all four float channels exactly, so two colors that would pack to the same integer
	''' can still be unequal here; MDCHGHMKHCKPPEDOJHIIJMJGGPLHFNPKPGOK compares after packing
	''' instead.
	''' </summary>
	Public Shared Function BNDIMFMNOECLLJPBKGOJCGJKDAPHGGMBDOGJ(a As MTV3D65.TV_COLOR, b As MTV3D65.TV_COLOR) As Boolean
		If a.a = b.a And a.r = b.r And a.g = b.g And a.b = b.b Then
			Return True
		End If
		Return False
	End Function
#End Region

#Region "Conversions"

#Region "To"

#Region "RGBA"
	Public Shared Function NFJINKFHMBGMAGNCAPBEEDEBPNLOEDOCKEGK(a As MTV3D65.TV_COLOR) As Integer
		Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA(a.r, a.g, a.b, a.a)
	End Function

	''' <summary>
	''' Keeps the channels of a but replaces its alpha with b.
	''' </summary>
	Public Shared Function NFJINKFHMBGMAGNCAPBEEDEBPNLOEDOCKEGK(a As MTV3D65.TV_COLOR, b As Single) As Integer
		Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA(a.r, a.g, a.b, b)
	End Function

	Public Shared Function NFJINKFHMBGMAGNCAPBEEDEBPNLOEDOCKEGK(a As Integer, b As Single) As Integer
		' The integer is first unpacked by KLDHAHEBIGGAPMOFAMBNFBEELHMMGNJLKALP, so it must use
		' that method's blue-green-red byte order; the alpha it sets is then replaced by b.
		Return NFJINKFHMBGMAGNCAPBEEDEBPNLOEDOCKEGK(KLDHAHEBIGGAPMOFAMBNFBEELHMMGNJLKALP(a), b)
	End Function

	Public Shared Function NFJINKFHMBGMAGNCAPBEEDEBPNLOEDOCKEGK(a As Single, b As Single, e As Single, g As Single) As Integer
		Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA(a, b, e, g)
	End Function

	Public Shared Function NFJINKFHMBGMAGNCAPBEEDEBPNLOEDOCKEGK(a As Single) As Integer
		' Makes an opaque gray with a in all three channels.
		Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA(a, a, a, 1.0!)
	End Function

#End Region

#Region "RGBAf"

#Region "256 Byte"
	Public Shared Function FILBPPCEOMLEMDDHDIGPOGCGGHMFAPNIDLDF(a As Color, b As Color, e As Single) As Color
		' Both colors go through the structure's Color constructor, are blended by the HSV
		' overload of JMAGBDFJCFBDEMLPFBKPBEGJOPPBLOHNDMDM, and the result is read through the
		' structure's MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC member; alpha does not take part.
		Return JMAGBDFJCFBDEMLPFBKPBEGJOPPBLOHNDMDM(New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(a), New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(b), e).MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC
	End Function
	Public Shared Function PJNCKPLNMPHPANJHHLKCPHJGDANCCDFNJPLC(a As MTV3D65.TV_COLOR) As Integer
		' Alpha is dropped because the packed form built below has no alpha byte.
		Return PJNCKPLNMPHPANJHHLKCPHJGDANCCDFNJPLC(a.r, a.g, a.b)
	End Function
	Public Shared Function PJNCKPLNMPHPANJHHLKCPHJGDANCCDFNJPLC(a As Byte, b As Byte, e As Byte) As Integer
		' The division is done in Double and then narrowed, so 255 becomes 1.0 and 128 becomes
		' about 0.502.
		Return PJNCKPLNMPHPANJHHLKCPHJGDANCCDFNJPLC(CSng(a / 255), CSng(b / 255), CSng(e / 255))
	End Function


	Public Shared Function CPGJPHPPIOAOBCOANECPLJBMHPKNMIINMFCD(a As String) As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
		' Parses the text with KBPJDBLELDEJPLJBDAKHEBBNOHNIKJAFBFGO, then converts the result to
		' the hue, saturation and value structure; text that cannot be parsed yields the all-zero
		' color's conversion.
		Return MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(KBPJDBLELDEJPLJBDAKHEBBNOHNIKJAFBFGO(a))
	End Function
#End Region

#Region "0-1.0 Single"
	Public Shared Function PJNCKPLNMPHPANJHHLKCPHJGDANCCDFNJPLC(a As Single, b As Single, e As Single) As Integer
		' Each channel goes through NNBOAINAHEIKIKGLAABCDJMDJKJIMBGIDIJG with bounds 0 and 1
		' before scaling.
		a = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NNBOAINAHEIKIKGLAABCDJMDJKJIMBGIDIJG(a, 0, 1)
		b = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NNBOAINAHEIKIKGLAABCDJMDJKJIMBGIDIJG(b, 0, 1)
		e = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NNBOAINAHEIKIKGLAABCDJMDJKJIMBGIDIJG(e, 0, 1)

		' Scaling by 256 rather than 255 and capping at 255 maps 1.0 to 255 and 0.5 to 128; CInt
		' rounds half to even.
		Dim red As Int32 = Math.Min(CInt(a * 256), 255)

		Dim green As Int32 = Math.Min(CInt(b * 256), 255)
		Dim blue As Int32 = Math.Min(CInt(e * 256), 255)

		' Packs red into the low byte and blue into the third byte. For example, r=1, g=0.5, b=0
		' gives 255 + 128*256 = 33023. No alpha is stored.
		Return blue * 256 * 256 + green * 256 + red
	End Function

#End Region

#End Region

#Region "From"

	''' <summary>
	''' Reverses the blue-green-red packing above with alpha fixed at 1. Dividing by 256 means 255
	''' comes back as about 0.996, not 1; for 33023 the result is r≈0.996, g=0.5, b=0.
	''' </summary>
	Public Shared Function KLDHAHEBIGGAPMOFAMBNFBEELHMMGNJLKALP(a As Integer) As MTV3D65.TV_COLOR
		Dim col As MTV3D65.TV_COLOR
		col.a = 1
		col.r = CSng((a Mod 256) / 256)
		col.g = CSng(((a \ 256) Mod 256) / 256)
		' Blue is not reduced with Mod, so every bit above the low 16 lands in blue; only values
		' below 2^24 give a blue at or under 1.
		col.b = CSng(((a \ 256) \ 256) / 256)

		Return col
	End Function

	Public Shared Function AHDKCGGPKEANBDGNMFHGJDLHBOBILDKOBLAA(a As Integer, b As Single) As Integer
		Dim alpha, blue, green As Single
		' Each channel calls DecodeRGBA again on the same input; only red, green and blue are
		' passed on.
		Dim red As Single = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.DecodeRGBA(a).r
		green = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.DecodeRGBA(a).g
		blue = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.DecodeRGBA(a).b
		alpha = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.DecodeRGBA(a).a

		' Re-encodes the decoded channels with b as the new alpha, so this is the integer
		' counterpart of the two-argument TV_COLOR overload of
		' NFJINKFHMBGMAGNCAPBEEDEBPNLOEDOCKEGK.
		Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA(red, green, blue, b)
	End Function

#End Region

#End Region

#End Region

#Region "Color"
	''' <summary>
	''' The structure arrives by value, so the caller's copy is unchanged. b is added to the value
	''' field and e to saturation, and then each is clamped to 0-1; for example, value 0.9 with
	''' b=0.3 ends at 1.
	''' </summary>
	Public Shared Function AKGIKLNEGLALKAEHAHLONMMCKNBFAAJANCOL(a As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL, b As Single, e As Single) As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
		a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP + (b)
		a.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = a.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA + (e)
		a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = Math.Max(a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, 0)
		a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = Math.Min(a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, 1)
		a.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = Math.Max(a.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, 0)
		a.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = Math.Min(a.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, 1)
		Return a
	End Function

#Region "Lightness"
#Region "TV_COLOR"

	Public Shared Function JPNDILPELINBPHGEKKGCKJALPGJLPAFGPJJF(a As MTV3D65.TV_COLOR, b As Single) As MTV3D65.TV_COLOR
		' The structure is built through its TV_COLOR constructor and read back through
		' LDNKMOBJPHFNAMKBDGANGLJKKBFAMDPKNHOH, so both conversions sit in that type.
		Dim hsv As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL = New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(a)
		' Sets the value field to b outright instead of scaling it; b is not clamped here.
		hsv.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = b
		Return hsv.LDNKMOBJPHFNAMKBDGANGLJKKBFAMDPKNHOH
	End Function

	Public Shared Function IMJEKFLNOIOBMCEFCKNIHOOHJPHECOCNKIKG(a As Integer, b As Single, e As Single) As Integer
		Dim hsv As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL = MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(a)
		' A negative b or e means "keep the current field": only non-negative arguments overwrite
		' hue and saturation.
		If b >= 0 Then hsv.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = b
		If e >= 0 Then hsv.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = e
		Return hsv.HHGLOKEPALBAMMLKDMBHIKNFIFDHGHINABCF
	End Function
#End Region
#End Region

#Region "Saturation"
	Public Shared Function GBGPPDLKALIJBALKLAACGBCHIGCGPCCGBMJG(a As MTV3D65.TV_COLOR, b As Single) As MTV3D65.TV_COLOR
		Dim hsv = MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(a)
		' Saturation is multiplied without clamping, so b above 1 can push it past 1 before
		' conversion back.
		hsv.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = hsv.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA * b
		Return hsv.LDNKMOBJPHFNAMKBDGANGLJKKBFAMDPKNHOH
	End Function

	Public Shared Function GKNPBMFCIAIKHPKALGEBNDOEHJHDJDNMKKMC(a As Integer, b As Single) As Integer
		Dim hsv As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL = MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(a)
		' Integer version of the same saturation scaling, decoded by DecodeRGBA and re-encoded
		' through HHGLOKEPALBAMMLKDMBHIKNFIFDHGHINABCF.
		hsv.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = hsv.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA * b
		Return hsv.HHGLOKEPALBAMMLKDMBHIKNFIFDHGHINABCF
	End Function
#End Region

#Region "Alpha"
#Region "4Tv-Color"
	Public Shared Function IFCNBBNPAJJLIDPLDELBIABHJLDHLKIBGMMC(a As MTV3D65.TV_COLOR, b As Single) As MTV3D65.TV_COLOR
		Dim hsv As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL = New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(a)
		' Scales the value field, the one holding the largest channel, by b; the TV_COLOR's alpha
		' is not touched by this line.
		hsv.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = hsv.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP * b
		Return hsv.LDNKMOBJPHFNAMKBDGANGLJKKBFAMDPKNHOH
	End Function
	Public Shared Function IFCNBBNPAJJLIDPLDELBIABHJLDHLKIBGMMC(a As Integer, b As Single) As Integer
		Dim hsv As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL = MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(a)
		' Integer version of the value scaling above, with the same unclamped multiplication.
		hsv.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = hsv.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP * b
		Return hsv.HHGLOKEPALBAMMLKDMBHIKNFIFDHGHINABCF
	End Function
#End Region

#Region "Drawing"


	''@DATE: 11/09/2008
	''@Version 0.2
	''@param one The Drawing.COLOR
	''Returns a converted TV for TV Engine work. 
	Public Shared Function FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(a As Color) As MTV3D65.TV_COLOR
		' The Color's own alpha is ignored: bytes are packed with alpha forced to 255 by RGBA256
		' and then unpacked into floats.
		Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.DecodeRGBA(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA256(a.R, a.G, a.B, 255))
	End Function


	Public Shared Function OADIHBKBKEFGHLEEKGFDLLGMJHLFIAFPBDLO(a As MTV3D65.TV_COLOR) As Color
		' Each channel is scaled by 255 and rounded; a channel outside 0-1 gives a number outside
		' 0-255, which FromArgb rejects with an exception.
		Return System.Drawing.Color.FromArgb(CInt(a.a * 255), CInt(a.r * 255), CInt(a.g * 255), CInt(a.b * 255))
	End Function

	Public Shared Function CPFOCMBNBCBLBDHKDDMJMBPMONBCMGAJHFOK(a As Color) As Integer
		' ToArgb packs alpha, red, green and blue from high to low byte, a different order from
		' the blue-green-red packing of PJNCKPLNMPHPANJHHLKCPHJGDANCCDFNJPLC.
		Return a.ToArgb
	End Function

#End Region

#End Region


#Region "Pastels"
	Public Shared Function BLCICEOJMONBFFKJCBDBPGLOLNLILLMJHMKH(a As MTV3D65.TV_COLOR, b As Single, e As Single) As MTV3D65.TV_COLOR
		Dim hsv = MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(a)

		' Saturation is scaled by b and value by e, and then both are clamped to 0-1, so factors
		' below 1 give lighter, greyer tones; AFJDKLHKCDHOMILDJLOPBIILCNPBFLKDCAFB uses 0.5 and
		' 0.7.
		hsv.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = hsv.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA * b
		hsv.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = hsv.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP * e
		If hsv.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA > 1 Then hsv.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = 1
		If hsv.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA < 0 Then hsv.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = 0
		If hsv.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP > 1 Then hsv.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = 1
		If hsv.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP < 0 Then hsv.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = 0
		' Rebuilds RGB with the default alpha of 1, so the input alpha is lost.
		Return FKMEJNEALHAIKDIFMJEIOBPGAACBACMDGHPP(hsv)
	End Function
#End Region


#Region "Sins"

	''@DATE 11/12/2008
	''@return TV format
	''Randomly varies the hue, saturation and value of a color by up to the given amount.
	Public Shared Function DDILHENMMMGALAMLEMLPLIGABJMEFFEENIFE(a As MTV3D65.TV_COLOR, b As Single) As MTV3D65.TV_COLOR
		Dim var As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
		Dim lvl As Single
		var = MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(a)
		' A saturation of zero means a gray, whose hue carries no information. Such colors get a
		' random hue and a saturation near 0.25 so that the variation below has something to act
		' on.
		If var.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = 0 Then

			var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = CSng(Rnd())

			' Rnd returns values in [0,1), so lvl falls in [-b, b); with b=0.04 the saturation
			' lands between 0.21 and 0.29.
			lvl = CSng(((Rnd()) * (b) * 2)) - b
			var.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = lvl + 0.25


		Else
			Dim nu As Single = CSng(Rnd())
			nu = CSng(Rnd())
		End If

		lvl = CSng((Rnd() * b * 2)) - b
		' Shifts hue by a fresh offset in [-b, b).
		var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP + (lvl)
		lvl = CSng(Rnd() * b * 2) - b
		' The offset is lvl, which ranges over -b to b. The value can be raised or
		' lowered.
		var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP + (lvl)
		' Hue is clamped rather than wrapped. A hue pushed to zero or below becomes 1/360, so a
		' red shifted downward stays red instead of turning around to magenta.
		If (var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP) > 1 Then var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = 1
		If var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP <= 0 Then
			var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = 1 / 360
		End If
		If var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP > 1 Then var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = 1
		If var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP < 0 Then var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = 0
		If var.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA > 1 Then var.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = 1
		If var.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA < 0 Then var.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = 0
		' Alpha is reset to 1 regardless of the input.
		Return FKMEJNEALHAIKDIFMJEIOBPGAACBACMDGHPP(var, 1)
	End Function


	Public Shared Function FKMEJNEALHAIKDIFMJEIOBPGAACBACMDGHPP(a As Single, b As Single, e As Single, Optional g As Single = 1) As MTV3D65.TV_COLOR
		Dim hsv As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
		' The structure is a value type, so it can be filled field by field without New; all three
		' fields are set before conversion.
		hsv.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = a
		hsv.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = b
		hsv.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = e
		Return FKMEJNEALHAIKDIFMJEIOBPGAACBACMDGHPP(hsv, g)
	End Function


	''@DATE 1/18/2009
	''@Version 0.9
	''Param A HSL h Value
	''Param B HSL s Value
	''Param C HSL l Value
	''Converts HSL [0-1,0-1,0-1] to an Integer RGB Color
	Public Shared Function HNFLEBFFJDJDKCLFGAMBAKGFALDNLOMEBIBG(a As Single, b As Single, e As Single, Optional g As Single = 1) As Integer
		' The conversion applied is the one in FKMEJNEALHAIKDIFMJEIOBPGAACBACMDGHPP, which treats
		' the third argument as the largest channel; the result is packed by
		' OHGPAIMGLIKJHILMCBJGAKFADIOGOBPOLJLK with alpha g.
		Dim var As New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(a, b, e)
		Return OHGPAIMGLIKJHILMCBJGAKFADIOGOBPOLJLK(FKMEJNEALHAIKDIFMJEIOBPGAACBACMDGHPP(var, g))
	End Function
#End Region

#Region "Processing"


	''@DATE: 1/23/2009
	''@Version 0.9
	''@Return The TV Color Version of u.X,Y,Z,W
	''Obtain the literal form of an HSL vector. Suggestion is to normalize H(Degree/360) to a 0-1 scale.
	''Function is semi-usefull for anyone doing direct manipulations.
	Public Shared Function NGBIAFFOMNDINOPMHMFBLFAINDGBJCBPLABH(a As MTV3D65.TV_4DVECTOR) As MTV3D65.TV_COLOR
		' Only an upper bound of 1 is applied; negative components pass through unchanged. x, y, z
		' and w map to r, g, b and a.
		Dim C As New MTV3D65.TV_COLOR(Math.Min(a.x, 1), Math.Min(a.y, 1), Math.Min(a.z, 1), Math.Min(a.w, 1))
		Return C
	End Function

	Public Shared Function NGBIAFFOMNDINOPMHMFBLFAINDGBJCBPLABH(a As MTV3D65.TV_4DVECTOR, b As Single) As MTV3D65.TV_COLOR
		' Alpha comes from b and is not capped like the other channels.
		Dim C As New MTV3D65.TV_COLOR(Math.Min(a.x, 1), Math.Min(a.y, 1), Math.Min(a.z, 1), b)
		Return C
	End Function

	''The Same function, but uses the TV Color instead
	Public Shared Function JMAEMIFMBJLGPHECLCKHAFDGECALIAFEPCJF(a As MTV3D65.TV_COLOR) As MTV3D65.TV_COLOR
		' Caps each channel at 1 and leaves values below 0 as they are.
		Dim C As New MTV3D65.TV_COLOR(Math.Min(a.r, 1), Math.Min(a.g, 1), Math.Min(a.b, 1), Math.Min(a.a, 1))
		Return C

	End Function


	''@DATE: 11/04/2008
	''@return A Boolean
	''Returns whether or not the two Integer Color Codes are equal using TV_Color inputs
	Public Shared Function MDCHGHMKHCKPPEDOJHIIJMJGGPLHFNPKPGOK(a As MTV3D65.TV_COLOR, b As MTV3D65.TV_COLOR) As Boolean
		' Equality is tested on the packed integers, so colors that differ only by less than one
		' quantization step compare equal.
		Dim col1 As Integer = OHGPAIMGLIKJHILMCBJGAKFADIOGOBPOLJLK(a)
		Dim col2 As Integer = OHGPAIMGLIKJHILMCBJGAKFADIOGOBPOLJLK(b)
		If col1 = col2 Then Return True
		Return False
	End Function

	''Returns a 4D vector based on 4 D3DCOLOR
	Public Shared Function MIAJJGKPDLMNIBBHDBBKKBJMJBEIFDPIBEHE(a As MTV3D65.TV_COLOR) As MTV3D65.TV_4DVECTOR
		' Inverse of the vector-to-color mapping above for in-range values: r, g, b and a become
		' x, y, z and w.
		Dim c As New MTV3D65.TV_4DVECTOR(a.r, a.g, a.b, a.a)
		Return c
	End Function


	Public Shared Function OHGPAIMGLIKJHILMCBJGAKFADIOGOBPOLJLK(a As MTV3D65.TV_COLOR) As Integer
		' Produces the same result as the single-argument overload of
		' NFJINKFHMBGMAGNCAPBEEDEBPNLOEDOCKEGK.
		Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA(a.r, a.g, a.b, a.a)
	End Function
#End Region


#Region "Users"

#Region "Alpha"
	''@DATE 11/12/2008
	''@Version 0.1
	''@param three:Optional, Alpha of [0-1]
	''@Return A TV_COLOR
	''Converts a HSL(h,s,l) Color to it's equivalent RGB
	Public Shared Function FKMEJNEALHAIKDIFMJEIOBPGAACBACMDGHPP(a As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL, Optional b As Single = 1) As MTV3D65.TV_COLOR
		Dim low, one, two As Single
		Dim var As MTV3D65.TV_COLOR
		' Alpha comes only from b; the structure carries no alpha.
		var.a = b
		' Hue is spread over six sectors. The integer part picks the sector and the fraction (h6 -
		' i) is the position inside it.
		Dim h6 As Single = (a.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP) * 6


		Dim i As Integer

		Try
			' CInt overflows when h6 is NaN or beyond Integer range; the handler logs the value
			' through LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA and falls back to sector 0.
			i = CInt(Math.Floor(h6))
		Catch ex As Exception
			DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4270) & h6.ToString, Nothing)
			i = CInt(Math.Floor(0))
		End Try

		' Operate on hue section


		low = a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP * (1 - (a.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA))
		one = a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP * (1 - (a.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA * ((h6) - (i))))
		two = a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP * (1 - ((a.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA) * (1 - ((h6) - (i)))))
		Select Case i
			' Sector 6 occurs only when hue is exactly 1, and it is treated as hue 0.
			Case 0, 6
				var.r = a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP
				var.g = two
				var.b = low
			Case 1
				var.r = one
				var.g = a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP
				var.b = low
			Case 2
				var.r = low
				var.g = a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP
				var.b = two
			Case 3
				var.r = low
				var.g = one
				var.b = a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP
			Case 4
				var.r = two
				var.g = low
				var.b = a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP
			' Any sector outside 0-4 lands here, not only sector 5. That includes
			' negative hues.
			Case Else
				var.r = a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP
				var.g = low
				var.b = one
		End Select

		Return var

	End Function
#End Region

#Region "TV Format->TV_COLOR TO HSL/L"
	Public Shared Function MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(a As Color) As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
		' Routes through the integer overload, so the result depends on DecodeRGBA reading the
		' layout produced by ToArgb.
		Return MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(a.ToArgb)
	End Function

	Public Shared Function MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(a As Integer) As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
		Return MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.DecodeRGBA(a))

	End Function

	''@DATE 11/09/2008
	''@Version 0.1.2
	''@param A TV_COLOR
	''@returns AN IDHG 
	''Converts TV or Drawing color to HSL.
	''EXAMPLE objVarName.MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(MTV.COLOR)
	Public Shared Function MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(a As MTV3D65.TV_COLOR) As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
		' Standard RGB to hue, saturation and value: value is the largest channel and saturation
		' is the spread divided by it. Alpha is not carried over.
		Dim var As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
		Dim Var_Min As Single = Math.Min(Math.Min(a.r, a.g), a.b)
		Dim Var_Max As Single = Math.Max(Math.Max(a.r, a.g), a.b)
		Dim Del_Max As Single = Var_Max - Var_Min

		var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = Var_Max

		' A zero spread covers every gray, including black, where Var_Max is also 0; returning hue
		' and saturation 0 avoids dividing by zero.
		If Del_Max = 0 Then
			var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = 0
			var.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = 0
		Else
			var.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = Del_Max / Var_Max
			' Each del term measures how far a channel sits below the maximum. Subtracting two of
			' them gives the hue offset within the third of the circle owned by the largest
			' channel.
			Dim del_R As Single = (((Var_Max - a.r) / 6) + (Del_Max / 2)) / Del_Max
			Dim del_G As Single = (((Var_Max - a.g) / 6) + (Del_Max / 2)) / Del_Max
			Dim Del_B As Single = (((Var_Max - a.b) / 6) + (Del_Max / 2)) / Del_Max

			'Determine HUE
			If (a.r = Var_Max) Then
				' Example: r=1, g=0.5, b=0 gives del_G≈0.583 and Del_B≈0.667, so hue≈0.083, which
				' is 30 degrees out of 360.
				var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = Del_B - del_G
			Else
				If (a.g = Var_Max) Then
					var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = (1.0! / 3) + del_R - Del_B
				Else
					If (a.b = Var_Max) Then
						var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = (2.0! / 3) + del_G - del_R
					End If
				End If
			End If
			' Offsets can step just outside 0-1 and are wrapped back by one full turn.
			If (var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP < 0) Then
				var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP + 1
			End If
			If (var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP > 1) Then
				var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP - 1
			End If
		End If
		Return var
	End Function

	''@DATE 11/09/2008
	''@param the first blending color
	''@parma b The second blending color
	''@param e The amount of blending %[0-1]
	''@Return An IDHG Variable containing the HSL equivalent color
	''Blends the Colors A and B using the HSL value of their equivalents, by the amount e.
	Public Shared Function JMAGBDFJCFBDEMLPFBKPBEGJOPPBLOHNDMDM(a As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL, b As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL, e As Single) As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
		Dim blended As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
		' Each of the three fields goes through GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI with the same
		' amount e; no alpha is involved.
		blended.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI(a.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP, b.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP, e)
		blended.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI(a.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, b.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, e)
		blended.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI(a.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, b.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, e)
		Return blended
	End Function

	''A TV_COLOR version of the blend above.
	Public Shared Function JMAGBDFJCFBDEMLPFBKPBEGJOPPBLOHNDMDM(a As MTV3D65.TV_COLOR, b As MTV3D65.TV_COLOR, e As Single) As MTV3D65.TV_COLOR
		' Both inputs are converted to hue, saturation and value first. The result is rebuilt with
		' the default alpha 1, so both input alphas are dropped.
		Dim hsvA As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL = MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(a)
		Dim var As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
		Dim hsvB As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL = MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(b)
		var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI(hsvA.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP, hsvB.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP, e)
		var.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI(hsvA.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, hsvB.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, e)
		var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI(hsvA.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, hsvB.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, e)

		Return FKMEJNEALHAIKDIFMJEIOBPGAACBACMDGHPP(var)
	End Function

	''@DATE 11/12/2008
	''@Version 0.1
	''@return A random TV_COLOR
	''Generates a random color based on HSL vector generation. 
	Public Shared Function BDIPCLJBMFPOCLHIMHNMJNLIJMOPNENMGDOC() As MTV3D65.TV_COLOR
		Dim var As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
		Dim ponk As Boolean = False
		' Saturation is drawn from [0.75, 1) and value from [0.5, 1) before any hue-specific
		' adjustment.
		var.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = CSng(Rnd() * 0.25 + 0.75)
		var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = CSng(Rnd() * 0.5 + 0.5)

		' The shared counter moves forward on every call and picks one of six fixed hues; the
		' three cases that lower value dim those hues.
		DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.KLALHNHBINOBDMJOOGEADMBNILGJONENAJMM += 1
		Select Case DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.KLALHNHBINOBDMJOOGEADMBNILGJONENAJMM
			Case 1
				var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = 1 / 360
			Case 2
				var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = 30 / 360
			Case 3
				var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = 60 / 360
				var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = (var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP) - (0.2)
			Case 4
				var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = 120 / 360
				var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = (var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP) - (0.2)
			Case 5
				var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = 240 / 360
			Case 6
				var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = 300 / 360
				var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = (var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP) - (0.25)
		End Select
		' Resetting at 6 makes the counter cycle 1 to 6 across calls. A counter already outside
		' 0-5 on entry matches no case, keeps hue at 0 and is not reset.
		If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.KLALHNHBINOBDMJOOGEADMBNILGJONENAJMM = 6 Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.KLALHNHBINOBDMJOOGEADMBNILGJONENAJMM = 0

		' About half the time the fixed hue is replaced by a random one, and the later variation
		' is then doubled from 0.03 to 0.06.
		If Rnd() > 0.5 Then
			ponk = True
			var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = CSng(Rnd())
		Else
			Dim wtf As Single = CSng(Rnd())
		End If
		Dim mang As MTV3D65.TV_COLOR = FKMEJNEALHAIKDIFMJEIOBPGAACBACMDGHPP(var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP, var.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, 1)
		If ponk = True Then
			Return DDILHENMMMGALAMLEMLPLIGABJMEFFEENIFE(mang, 0.06)
		Else
			Return DDILHENMMMGALAMLEMLPLIGABJMEFFEENIFE(mang, 0.03)
		End If
	End Function

	''@DATE 11/12/2008
	''@Version 0.1
	''@param one Kelvin temperature
	''@param mxxy Multiplier
	''@return A new TV_COLOR instance
	''Shifts the color usng a color temperature in Kelvin Units, adjusted through a multiplier. 
	Public Shared Function JJBKLBNDOBJHOMJKKDLLAKMCFIJIADCCJNAN(a As Single, b As Single) As MTV3D65.TV_COLOR
		Dim var As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
		Dim freq As Single = b
		Dim v1, v2 As Single
		Dim tox1, tox2 As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL

		' b selects a segment bounded by v1 and v2 with endpoint colors tox1 and tox2. Each
		' segment starts at the previous one's end color, so results meet at the thresholds -0.4,
		' 0.1, 0.4, 0.85, 1.5, 1.8, 1.9 and 2.0.
		If freq < -0.4 Then
			' The outermost segments use the same color at both ends, so the result is constant
			' below -0.4 and from 2.0 upward.
			tox1 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.62777776, 0.39, 1))
			v1 = -10
			tox2 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.62777776, 0.39, 1))
			v2 = -0.4
		ElseIf freq < 0.1 Then
			tox1 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.62777776, 0.39, 1))
			v1 = -0.4
			tox2 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.63611114, 0.13, 1))
			v2 = 0.1
		ElseIf freq < 0.4 Then
			tox1 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.63611114, 0.13, 1))
			v1 = +0.1
			tox2 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.6388889, 0.02, 1))
			v2 = 0.4
		ElseIf freq < 0.85 Then
			tox1 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.08611111, 0.02, 1))
			v1 = 0.4
			tox2 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.08611111, 0.18, 1))
			v2 = 0.85
		ElseIf freq < 1.5 Then
			tox1 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.08611111, 0.18, 1))
			v1 = 0.85
			tox2 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.09166667, 0.37, 1))
			v2 = 1.5
		ElseIf freq < 1.8 Then
			tox1 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.09166667, 0.37, 1))
			v1 = 1.5
			tox2 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.08888889, 0.6, 1))
			v2 = +1.8F
		ElseIf freq < 1.9 Then
			tox1 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.08888889, 0.6, 1))
			v1 = 1.8
			tox2 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.08611111, 0.86, 1))
			v2 = +1.9
		ElseIf freq < 2.0 Then
			tox1 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.08611111, 0.86, 1))
			v1 = 1.9
			tox2 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.05277778, 1, 1))
			v2 = 2
		ElseIf freq >= 2.0 Then
			tox1 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.05277778, 1, 1))
			tox2 = (New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.05277778, 1, 1))
			v1 = 2
			v2 = 10


		End If

		' Each field is produced separately by AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL from b, the
		' segment bounds and the two endpoint fields; value stays 1 at both ends of every segment.
		var.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(b, v1, v2, tox1.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP, tox2.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP))
		var.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(b, v1, v2, tox1.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, tox2.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA))
		var.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(b, v1, v2, tox1.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, tox2.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP))
		Return FKMEJNEALHAIKDIFMJEIOBPGAACBACMDGHPP(var, 1)
	End Function

	Public Shared Function AFJDKLHKCDHOMILDJLOPBIILCNPBFLKDCAFB() As MTV3D65.TV_COLOR
		Dim mp As MTV3D65.TV_COLOR
		' Only results 1 to 3 are handled; any other value leaves mp as the all-zero default
		' color.
		Select Case DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IENMNOAFPKLAKHMPEMPDCBFKAKMBCMLNEFON(1, 3)
			Case 1
				' Each base color is nudged randomly by up to 0.04 in hue and value before the
				' pastel step.
				mp = DDILHENMMMGALAMLEMLPLIGABJMEFFEENIFE(FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(Color.Brown), 0.04)
			Case 2
				mp = DDILHENMMMGALAMLEMLPLIGABJMEFFEENIFE(FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(Color.Gray), 0.04)
			Case 3
				mp = DDILHENMMMGALAMLEMLPLIGABJMEFFEENIFE(FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(Color.SandyBrown), 0.04)
		End Select


		' Halves saturation and scales value by 0.7, then returns the color with alpha 1.
		Return BLCICEOJMONBFFKJCBDBPGLOLNLILLMJHMKH(mp, 0.5, 0.7!)
	End Function
#End Region


	''@DATE: 11/09/2008
	''@Version 0.2
	''@return A string
	''Converts a tv color to an rgb string
	Public Shared Function OKFOMCHJHFHKLBCCGHIDBKFKEHIHJEFIBJOB(a As MTV3D65.TV_COLOR) As String
		' Channels become 0-255 whole numbers through implicit string conversion, joined with
		' separators from KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL. CInt rounds half to even, so 0.5
		' gives 128, and channels outside 0-1 give numbers outside 0-255.
		Dim parts As String() = New String(4) {}
		parts(0) = CInt(a.r * 255)
		parts(1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4320)
		parts(2) = CInt(a.g * 255)
		parts(3) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4326)
		parts(4) = CInt(a.b * 255)
		Return String.Concat(parts)
	End Function

	''@DATE: 11/10/2008
	''@Version 0.1
	''@param a The t_col
	''Converts to RGBA tangential color format as a string.
	Public Shared Function FHLHMHHOFGFCDIMODMKDJIHFGHONLJJEBJBP(a As MTV3D65.TV_COLOR) As String
		' Same layout as the three-channel string, with alpha appended after a third separator.
		Dim parts As String() = New String(6) {}
		parts(0) = CInt(a.r * 255)
		parts(1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4332)
		parts(2) = CInt(a.g * 255)
		parts(3) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4338)
		parts(4) = CInt(a.b * 255)
		parts(5) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4344)
		parts(6) = CInt(a.a * 255)
		Return String.Concat(parts)
	End Function

	''@date 11/09/2008a
	''@Version 0.1.3
	''@param one
	''Returns a Tv_Color from a string. Function is ext1nsively complex, as there  are a lot of     'Literals' to account for.
	''@param a A color name, or "r,g,b[,a]", or "rrggbb" / "#rrggbb"
	Public Shared Function KBPJDBLELDEJPLJBDAKHEBBNOHNIKJAFBFGO(a As String) As MTV3D65.TV_COLOR
		Dim col As MTV3D65.TV_COLOR
		Dim mp As String()
		' Nothing returns the default color with every channel, including alpha, at 0.
		If a Is Nothing Then Exit Function
		a = a.Trim(" "c)
		Dim tmpString = a.ToLower
		' Named colors are matched on a lowercased copy, while the numeric branches below parse
		' the trimmed original. Input that is blank after trimming matches the empty case and also
		' returns the all-zero default.
		Select Case tmpString
			Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4350)
				col = New MTV3D65.TV_COLOR(1, 0.5!, 0, 1)
			Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4366)
				col = New MTV3D65.TV_COLOR(1, 1, 0, 1)
			Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4382)
				col = New MTV3D65.TV_COLOR(0, 0, 1, 1)
			Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4394)
				col = New MTV3D65.TV_COLOR(1, 1, 1, 1)
			Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4408)
				col = New MTV3D65.TV_COLOR(0, 1, 0, 1)
			Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4422)
				col = New MTV3D65.TV_COLOR(0.7!, 0.7!, 0.7!, 1)
			Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4434)
				col = New MTV3D65.TV_COLOR(1, 0, 1, 1)
			Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4450)
				col = New MTV3D65.TV_COLOR(1, 0, 0, 1)

			Case ""
			Case Else
				If a.Contains(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4460)) Then 'if a string has a comma enter this
					' The split is on commas. ReDim Preserve to four slots drops any fields after
					' the fourth and leaves a missing fourth field as Nothing, which means alpha
					' 1.
					mp = a.Split(","c)
					ReDim Preserve mp(3)
					' Fields are divided by 255 through implicit string-to-number conversion, so a
					' non-numeric field throws. For example, "255,128,0" gives r=1, g≈0.502, b=0,
					' a=1.
					col.r = mp(0) / 255
					col.g = mp(1) / 255
					col.b = mp(2) / 255
					If mp(3) Is Nothing Then
						col.a = 1
					Else
						col.a = mp(3) / 255
					End If

				Else
					' IF A's symbol is # or it's a varying color . make vary
					If (a.Substring(0, 1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4466) And a.Length = 7) Then a = a.Substring(1, 6)
					' Any other length leaves col at its all-zero default.
					If a.Length = 6 Then 'if input length is 6
						col.a = 1
						' Each two-character pair is joined to a prefix string and read with Val,
						' then divided by 255; Val returns 0 for text it cannot read instead of
						' throwing.
						col.r = CSng(Val(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4472) & a.Substring(0, 2)) / 255)
						col.g = CSng(Val(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4480) & a.Substring(2, 2)) / 255)
						col.b = CSng(Val(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(4488) & a.Substring(4, 2)) / 255)
					End If
				End If
		End Select
		Return col
	End Function

#End Region

#End Region


End Class
End Namespace

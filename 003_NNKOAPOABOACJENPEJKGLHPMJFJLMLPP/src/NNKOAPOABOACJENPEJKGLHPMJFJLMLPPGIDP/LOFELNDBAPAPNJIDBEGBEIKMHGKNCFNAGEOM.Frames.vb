' Builds fixed 4×4 frame matrices from looked-up latitude and longitude strings and hard-coded
' reference points, then uses them to carry positions from one frame into another.
' PIFHMAALGPANIMMEKMOBOKBIPEIDBENGICBH and FLNCPANJMMFBJNGAOJGOPAANBGAMNOMEFGJI each build a
' matrix in the same two steps: align one surface spot with a reference direction, then rotate
' about that direction by an angle taken from a second spot. ECNDOGALBBMOCOIMNHJJCIGLCDJDFGELBPGN
' goes back through the inverse of the first and then forward through the second.
' BEKINOIDADOKEKGKLDCPGNPBLFLIHENMFNHL places a latitude/longitude spot through whichever of the
' two a mode string selects. All of them keep the matrices in Static locals, so each is built on
' first use only.
Imports VectorMath

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class LOFELNDBAPAPNJIDBEGBEIKMHGKNCFNAGEOM

    Shared Function PIFHMAALGPANIMMEKMOBOKBIPEIDBENGICBH() As MTV3D65.TV_3DMATRIX
        ' The two strings are looked up by fixed ids and parsed by separate functions for latitude
        ' and longitude, so the two ids must not be swapped.
        Dim LatitudeText As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31456)
        Dim LongitudeText As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31482)
        Dim Latitude As Double = CFJNLHEOMIHEKIKNCFIDJEAKPLHALDFLKDNK(LatitudeText)
        Dim Longitude As Double = BHHHCKPIMPIPPNEMNKPEEBPIGNPEFDFJJODC(LongitudeText)

        ' Fixed reference vector; after it passes through HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN it
        ' is both the alignment target and the rotation axis below.
        Dim ReferencePosition As DVector3
        ReferencePosition.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = -25082993.71074693
        ReferencePosition.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = 144943652.5092498
        ReferencePosition.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = -2281.966173253953

        ' Both angles are negated before use, and the origin and 1 are passed along with them.
        ' Every spot in this file is built this way, so any change must be made in all of them.
        Dim SpotOnPlanet As DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JJIFNHNJFCBIMLLGDIEFBKAHFEHBBJEBENGN(New DVector3(0, 0, 0), 1, -Latitude, -Longitude)
        ' The align matrix is built from the surface spot and the reference direction. Both go
        ' through the same two conversions first.
        Dim AlignMatrix As MTV3D65.TV_3DMATRIX = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JMANDOKJLEIFKIKOKAHJMBJLELBGKKOPGAJK(SpotOnPlanet.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA(), ReferencePosition.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA())

        ' The second spot must be turned to face this fixed position. The same values appear in
        ' FLNCPANJMMFBJNGAOJGOPAANBGAMNOMEFGJI.
        Dim TargetPosition As DVector3
        TargetPosition.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = 5951525121.92968
        TargetPosition.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = -1210262537.18126
        TargetPosition.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = 2506275861.38656

        Dim TargetLatitudeText As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31508)
        Dim TargetLongitudeText As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31534)
        Dim TargetLatitude As Double = CFJNLHEOMIHEKIKNCFIDJEAKPLHALDFLKDNK(TargetLatitudeText)
        Dim TargetLongitude As Double = BHHHCKPIMPIPPNEMNKPEEBPIGNPEFDFJJODC(TargetLongitudeText)

        Dim TargetSpotDirection As DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JJIFNHNJFCBIMLLGDIEFBKAHFEHBBJEBENGN(New DVector3(0, 0, 0), 1, -TargetLatitude, -TargetLongitude).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
        Dim TranslationMatrix As MTV3D65.TV_3DMATRIX
        ' Components are passed in the order FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM,
        ' EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK. That order
        ' differs from the order the fields are assigned, and every translation in this file uses
        ' it.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixTranslation(TranslationMatrix, TargetSpotDirection.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, TargetSpotDirection.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, TargetSpotDirection.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK)
        Dim AlignedMatrix As MTV3D65.TV_3DMATRIX
        ' Row 4 of a translation matrix is (x, y, z, 1), so row 4 of Translation × AlignMatrix is
        ' the point carried through AlignMatrix. The next line reads that point back from m41–m43.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(AlignedMatrix, TranslationMatrix, AlignMatrix)
        Dim AlignedPosition As New DVector3(AlignedMatrix.m41, AlignedMatrix.m42, AlignedMatrix.m43)

        ' The angle is measured at the origin between the fixed target and where the aligned
        ' second spot landed. Rotating by it about the reference axis closes that gap.
        Dim Angle As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDHKIOFMAALGMCMBOFFMICDHPMNKLJMKKJJK(New DVector3(0, 0, 0), TargetPosition, AlignedPosition)
        Dim RotationMatrix As MTV3D65.TV_3DMATRIX
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationAxis(RotationMatrix, ReferencePosition.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA(), Angle)

        Dim IdentityMatrix As MTV3D65.TV_3DMATRIX
        ' Multiplying the identity by AlignMatrix only copies it. ResultMatrix therefore ends up
        ' as AlignMatrix followed by RotationMatrix, with the alignment applied first.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixIdentity(IdentityMatrix)
        Dim ResultMatrix As MTV3D65.TV_3DMATRIX
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(ResultMatrix, IdentityMatrix, AlignMatrix)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(ResultMatrix, ResultMatrix, RotationMatrix)

        Return ResultMatrix
    End Function

    ''' <summary>
    ''' Builds the matrix from two hard-coded points alone, with no latitude or longitude. It is an
    ''' instance method, so its result is cached once per object by
    ''' PJEBHOEOGMJHEAENEHBKAEBJNIPLKPINEIDA.
    ''' </summary>
    Function EMCCEKALKFMOJKALDPECIDPBOAJPEEOAPGOI() As MTV3D65.TV_3DMATRIX
        Dim FirstPoint As New DVector3
        FirstPoint.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = 102787261566196.0
        FirstPoint.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = -4.94992907658807E+16
        FirstPoint.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = 2.66223461970679E+16
        Dim PointsToCameraPoint As MTV3D65.TV_3DMATRIX

        Dim SecondPoint As New DVector3
        SecondPoint.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = -533514102081276.0
        SecondPoint.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = -5.60152792960036E+16
        SecondPoint.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = 4.5742122366263E+15

        ' The operands are in the same order as the other alignment calls: first the point to
        ' move, then the direction to meet.
        PointsToCameraPoint = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JMANDOKJLEIFKIKOKAHJMBJLELBGKKOPGAJK(FirstPoint.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA(), SecondPoint.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA())
        Return PointsToCameraPoint

    End Function

    ''' <summary>
    ''' Same steps as PIFHMAALGPANIMMEKMOBOKBIPEIDBENGICBH, with different lookup ids. Here the
    ''' fixed vector (0, 1, 0) replaces the reference vector as both the alignment target and the
    ''' rotation axis.
    ''' </summary>
    Shared Function FLNCPANJMMFBJNGAOJGOPAANBGAMNOMEFGJI() As MTV3D65.TV_3DMATRIX
        Dim LatitudeText As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31558)
        Dim LongitudeText As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31586)
        Dim Latitude As Double = CFJNLHEOMIHEKIKNCFIDJEAKPLHALDFLKDNK(LatitudeText)
        Dim Longitude As Double = BHHHCKPIMPIPPNEMNKPEEBPIGNPEFDFJJODC(LongitudeText)

        Dim SpotOnPlanet As DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JJIFNHNJFCBIMLLGDIEFBKAHFEHBBJEBENGN(New DVector3(0, 0, 0), 1, -Latitude, -Longitude)
        ' UpDirection has already been through HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN here. The
        ' rotation call below therefore converts it directly.
        Dim UpDirection As DVector3 = New DVector3(0, 1, 0).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
        Dim AlignMatrix As MTV3D65.TV_3DMATRIX = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JMANDOKJLEIFKIKOKAHJMBJLELBGKKOPGAJK(SpotOnPlanet.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA(), UpDirection.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA())

        Dim TargetPosition As DVector3
        TargetPosition.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = 5951525121.92968
        TargetPosition.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = -1210262537.18126
        TargetPosition.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = 2506275861.38656

        Dim TargetLatitudeText As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31612)
        Dim TargetLongitudeText As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31640)
        Dim TargetLatitude As Double = CFJNLHEOMIHEKIKNCFIDJEAKPLHALDFLKDNK(TargetLatitudeText)
        Dim TargetLongitude As Double = BHHHCKPIMPIPPNEMNKPEEBPIGNPEFDFJJODC(TargetLongitudeText)

        Dim TargetSpotDirection As DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JJIFNHNJFCBIMLLGDIEFBKAHFEHBBJEBENGN(New DVector3(0, 0, 0), 1, -TargetLatitude, -TargetLongitude).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
        Dim TranslationMatrix As MTV3D65.TV_3DMATRIX
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixTranslation(TranslationMatrix, TargetSpotDirection.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, TargetSpotDirection.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, TargetSpotDirection.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK)
        Dim AlignedMatrix As MTV3D65.TV_3DMATRIX
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(AlignedMatrix, TranslationMatrix, AlignMatrix)
        Dim AlignedPosition As New DVector3(AlignedMatrix.m41, AlignedMatrix.m42, AlignedMatrix.m43)

        Dim Angle As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDHKIOFMAALGMCMBOFFMICDHPMNKLJMKKJJK(New DVector3(0, 0, 0), TargetPosition, AlignedPosition)
        Dim RotationMatrix As MTV3D65.TV_3DMATRIX
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationAxis(RotationMatrix, UpDirection.HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA(), Angle)

        Dim IdentityMatrix As MTV3D65.TV_3DMATRIX
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixIdentity(IdentityMatrix)
        Dim ResultMatrix As MTV3D65.TV_3DMATRIX
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(ResultMatrix, IdentityMatrix, AlignMatrix)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(ResultMatrix, ResultMatrix, RotationMatrix)

        Return ResultMatrix
    End Function

    ''' <summary>
    ''' Moves a coordinate out of the first frame and into the second. The result then goes through
    ''' HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN and AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL with the
    ''' input's own EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI value.
    ''' </summary>
    Shared Function ECNDOGALBBMOCOIMNHJJCIGLCDJDFGELBPGN(ByVal Coordinate As DVector3) As DVector3
        ' Static locals run their initializer only on the first call of this method. Both frame
        ' builders run then and are reused afterwards, separately from the Static copies in
        ' BEKINOIDADOKEKGKLDCPGNPBLFLIHENMFNHL.
        Static FirstSystemMatrix As MTV3D65.TV_3DMATRIX = PIFHMAALGPANIMMEKMOBOKBIPEIDBENGICBH()
        Static SecondSystemMatrix As MTV3D65.TV_3DMATRIX = FLNCPANJMMFBJNGAOJGOPAANBGAMNOMEFGJI()

        Dim CoordinateMatrix As MTV3D65.TV_3DMATRIX
        ' The first-frame matrix is inverted again on every call. The -1 is passed as-is to the
        ' library's determinant argument.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixInverse(CoordinateMatrix, -1, FirstSystemMatrix)

        Dim ShipCoordinate As DVector3 = Coordinate.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
        Dim TranslationMatrix As MTV3D65.TV_3DMATRIX
        Dim FinalFinalMatrix1_2 As MTV3D65.TV_3DMATRIX
        Dim FinalFinalMatrix2 As MTV3D65.TV_3DMATRIX
        ' Translation × inverse(first) × second: reading m41–m43 afterwards gives the coordinate
        ' undone from the first frame and then placed in the second, in that order.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixTranslation(TranslationMatrix, ShipCoordinate.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, ShipCoordinate.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, ShipCoordinate.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(FinalFinalMatrix1_2, TranslationMatrix, CoordinateMatrix)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(FinalFinalMatrix2, FinalFinalMatrix1_2, SecondSystemMatrix)

        Dim ShipVectorPosition As New DVector3(FinalFinalMatrix2.m41, FinalFinalMatrix2.m42, FinalFinalMatrix2.m43)
        ShipVectorPosition = ShipVectorPosition.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()

        ' Whatever EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI returns for the input is applied to the
        ' converted position before it is returned.
        Return ShipVectorPosition.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(Coordinate.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI())
    End Function

    ''' <summary>
    ''' Carries a coordinate through the single matrix from EMCCEKALKFMOJKALDPECIDPBOAJPEEOAPGOI,
    ''' with no inversion. The steps before and after match ECNDOGALBBMOCOIMNHJJCIGLCDJDFGELBPGN.
    ''' </summary>
    Function PJEBHOEOGMJHEAENEHBKAEBJNIPLKPINEIDA(ByVal Coordinate As DVector3) As DVector3
        ' This method is not Shared, so this Static local is kept per instance. Each new object
        ' builds the matrix again on its first call.
        Static InverseCameraMatrix As MTV3D65.TV_3DMATRIX = EMCCEKALKFMOJKALDPECIDPBOAJPEEOAPGOI()
        Dim ShipCoordinate As DVector3 = Coordinate.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
        Dim FinalFinalMatrix1_2 As MTV3D65.TV_3DMATRIX
        Dim FinalFinalMatrix2 As MTV3D65.TV_3DMATRIX
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixTranslation(FinalFinalMatrix1_2, ShipCoordinate.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, ShipCoordinate.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, ShipCoordinate.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(FinalFinalMatrix2, FinalFinalMatrix1_2, InverseCameraMatrix)
        Dim ShipVectorPosition As New DVector3(FinalFinalMatrix2.m41, FinalFinalMatrix2.m42, FinalFinalMatrix2.m43)

        ShipVectorPosition = ShipVectorPosition.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
        Return ShipVectorPosition.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(Coordinate.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI())

    End Function

    ''' <summary>
    ''' Parses the two strings with the same latitude and longitude parsers used above, then hands
    ''' off to the Double overload.
    ''' </summary>
    Function BEKINOIDADOKEKGKLDCPGNPBLFLIHENMFNHL(ByVal Latitude$, ByVal Longitude$, ByVal StablizationYAngle As Double) As DVector3
        Dim lat = CFJNLHEOMIHEKIKNCFIDJEAKPLHALDFLKDNK(Latitude)
        Dim lon = BHHHCKPIMPIPPNEMNKPEEBPIGNPEFDFJJODC(Longitude)
        Return BEKINOIDADOKEKGKLDCPGNPBLFLIHENMFNHL(lat, lon, StablizationYAngle)

    End Function

    ''' <summary>
    ''' Turns a latitude/longitude into a unit spot, carries it through the frame matrix chosen by a
    ''' mode string, and then applies StablizationYAngle through
    ''' AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL.
    ''' </summary>
    Function BEKINOIDADOKEKGKLDCPGNPBLFLIHENMFNHL(ByVal Latitude As Double, ByVal Longitude As Double, ByVal StablizationYAngle As Double) As DVector3
        ' Per-instance Static copies, separate from those in ECNDOGALBBMOCOIMNHJJCIGLCDJDFGELBPGN,
        ' so both frame builders also run once for each object.
        Static FirstSystemMatrix As MTV3D65.TV_3DMATRIX = PIFHMAALGPANIMMEKMOBOKBIPEIDBENGICBH()
        Static SecondSystemMatrix As MTV3D65.TV_3DMATRIX = FLNCPANJMMFBJNGAOJGOPAANBGAMNOMEFGJI()

        Dim SpotDirection As DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JJIFNHNJFCBIMLLGDIEFBKAHFEHBBJEBENGN(New DVector3(0, 0, 0), 1, -Latitude, -Longitude).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
        Dim TranslationMatrix As MTV3D65.TV_3DMATRIX
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixTranslation(TranslationMatrix, SpotDirection.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, SpotDirection.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, SpotDirection.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK)

        Dim ResultMatrix As MTV3D65.TV_3DMATRIX
        ' The mode property is compared with two looked-up strings. If neither matches,
        ' ResultMatrix keeps its all-zero default, and m41–m43 below read as (0, 0, 0).
        Select Case DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.CAILNBIENHDIMCDELCPFGCIMMNHBILJNOFAL
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31668)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(ResultMatrix, TranslationMatrix, FirstSystemMatrix)
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31682)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(ResultMatrix, TranslationMatrix, SecondSystemMatrix)
        End Select

        ' Reads the transformed spot from row 4, the same technique used in the frame builders.
        Dim SpotPosition As New DVector3(ResultMatrix.m41, ResultMatrix.m42, ResultMatrix.m43)
        SpotPosition = SpotPosition.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
        Return SpotPosition.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(StablizationYAngle)
    End Function

    ''' <summary>
    ''' Converts an hours/minutes/seconds angle to degrees at 15 per hour, 0.25 per minute and
    ''' 15/3600 per second.
    ''' </summary>
    Shared Function EIBNLDNENJOHDDMKHDDHGMDNGLAAOHIAPDIH(ByVal Hours As Single, ByVal Minutes As Single, ByVal Seconds As Single) As Single
        ' Example: 2 h 30 m 36 s gives 30 + 7.5 + 0.15 = 37.65. The arithmetic is done in Single,
        ' so small rounding is possible.
        Return Hours * 15 + Minutes * 0.25 + Seconds * 0.004166666666666667
    End Function
End Class
End Namespace

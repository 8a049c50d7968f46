' Vector and matrix helpers for a TrueVision3D (MTV3D65) scene. They build look-at view matrices
' with optional roll, fill in axis-angle rotations, unproject a screen point at a given view
' depth, convert between degrees and radians, measure the angle at a vertex, and carry a DVector3
' through a matrix. Beside them sit text helpers that pull values from comma- and colon-separated
' strings, a process launcher and a message-box wrapper. Many math methods call through the shared
' math-library field, so it and the camera, screen and other module fields must be assigned before
' the methods that read them. Several methods consult the same guard call with different numeric
' arguments and take another path depending on its result.
Imports FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports MTV3D65
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PDCNCLMHFLBFAKPAPJHDIIOLJGKLFMPNEHCA
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.CEIKCNHGLIIMDAOLJAMLCAEHOCOIJKLNLIME

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

        ''' <summary>
        ''' Shared math library that the matrix, vector-normalisation, projection and dot-product
        ''' calls below go through.
        ''' </summary>
        Public CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG As TVMathLibrary
        Public LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH As TVScreen2DImmediate
        Public HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD As KBDFODBNBHKMOOFDJNCAFGPJADHDECOOLCJI
        Public BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE As NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        ''' <summary>
        ''' Camera read by the unprojection function for its two clip-plane distances.
        ''' </summary>
        Public ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI As ViewCamera
        Public DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK As InputManager

#Region "Sub"

        Public Sub LJKEHDOGPNMPPNAJLKLECJJDFHKBLEIDEEME(ByRef mOut As TV_3DMATRIX, ByVal vEye As TV_3DVECTOR, ByVal vAt As TV_3DVECTOR, ByVal vUp As TV_3DVECTOR, ByVal radians_roll As Single)
            Dim xaxis, yaxis, zaxis As TV_3DVECTOR, m As TV_3DMATRIX

            ' The whole body runs only when this guard returns False; otherwise mOut keeps
            ' whatever the caller passed in.
            If Not NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(632) Then
                CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixIdentity(mOut)
                ' zaxis is the unit direction from eye to target, so vAt equal to vEye gives a
                ' zero vector to normalise.
                CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Subtract(zaxis, vAt, vEye)
                CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Normalize(zaxis, zaxis)

                ' xaxis = vUp × zaxis and yaxis = zaxis × xaxis give the left-handed look-at
                ' layout; vUp parallel to the view direction makes xaxis zero.
                CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Cross(xaxis, vUp, zaxis)
                CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Cross(yaxis, zaxis, xaxis)

                CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Normalize(xaxis, xaxis)
                CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Normalize(yaxis, yaxis)

                ' The axes go in as columns of the upper 3x3, so multiplying a row vector by mOut
                ' projects it onto each camera axis.
                mOut.m11 = xaxis.x
                mOut.m21 = xaxis.y
                mOut.m31 = xaxis.z
                mOut.m12 = yaxis.x
                mOut.m22 = yaxis.y
                mOut.m32 = yaxis.z
                mOut.m13 = zaxis.x
                mOut.m23 = zaxis.y
                mOut.m33 = zaxis.z
                ' The fourth row holds minus each axis dotted with the eye, which moves the eye to
                ' the origin. Example: eye (0,0,-5), target origin, up (0,1,0) gives x (1,0,0), y
                ' (0,1,0), z (0,0,1) and m43 = 5, so the eye's z of -5 becomes 0.
                mOut.m41 = -CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Dot(xaxis, vEye)
                mOut.m42 = -CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Dot(yaxis, vEye)
                mOut.m43 = -CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Dot(zaxis, vEye)

                'Add the roll element here rather than rotating the finished view matrix.
                If radians_roll <> 0 Then
                    ' A zero roll skips this step; otherwise a Z rotation by the negated angle is
                    ' combined with the view matrix, with mOut passed as both input and output.
                    CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationZ(m, -radians_roll)
                    CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(mOut, m, mOut)
                End If
            End If
        End Sub
        'Creates a left handed view matrix
        Public Sub MLHMBFEENFNKEANKBEGHIPJFDPFBONPMNLIH(ByRef mOut As TV_3DMATRIX, ByVal vEye As TV_3DVECTOR, ByVal vAt As TV_3DVECTOR, ByVal vUp As TV_3DVECTOR, ByVal radians_roll As Single)
            Dim xaxis, yaxis, zaxis As TV_3DVECTOR, m As TV_3DMATRIX

            ' Same guard pattern and the same steps as the method above; the body runs only when
            ' the guard returns False.
            If Not NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(636) Then
                CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixIdentity(mOut)
                CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Subtract(zaxis, vAt, vEye)
                CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Normalize(zaxis, zaxis)

                CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Cross(xaxis, vUp, zaxis)
                CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Cross(yaxis, zaxis, xaxis)

                CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Normalize(xaxis, xaxis)
                CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Normalize(yaxis, yaxis)

                mOut.m11 = xaxis.x
                mOut.m21 = xaxis.y
                mOut.m31 = xaxis.z
                mOut.m12 = yaxis.x
                mOut.m22 = yaxis.y
                mOut.m32 = yaxis.z
                mOut.m13 = zaxis.x
                mOut.m23 = zaxis.y
                mOut.m33 = zaxis.z
                mOut.m41 = -CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Dot(xaxis, vEye)
                mOut.m42 = -CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Dot(yaxis, vEye)
                mOut.m43 = -CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Dot(zaxis, vEye)

                'Add the roll element here rather than rotating the finished view matrix.
                If radians_roll <> 0 Then
                    CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationZ(m, -radians_roll)
                    CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(mOut, m, mOut)
                End If
            End If
        End Sub

        Public Function IMHHIJNODNMILLFOCLNJEOMLLPHBMKMGDADM(screenX As Single, screenY As Single, depth As Single) As TV_3DVECTOR
            ' The first camera accessor feeds farPlane and the second nearPlane; both are narrowed
            ' to Single.
            Dim farPlane As Single = CSng(ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.NCNNFOHOIPNBKBHPDBMAMHCNAPONOPMBBMDM())
            Dim nearPlane As Single = CSng(ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.BJBHLDJNJKBCLBPOCIOECHKOJDKABFGHKEPC())
            Dim result As TV_3DVECTOR
            ' Turns a view-space depth into the perspective depth value that Project2DPointTo3D
            ' expects. Example: nearPlane 1 and farPlane 101 give 1.01 - 1.01/depth, which is 0 at
            ' depth 1 and 1 at depth 101. The mapping assumes a nonzero depth.
            Dim z As Single = farPlane / (farPlane - nearPlane) - nearPlane * farPlane / (farPlane - nearPlane) * (1.0F / depth)
            ' The projected point comes from the screenX and screenY passed in.
            CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.Project2DPointTo3D(screenX, screenY, z, result)
            Return result
        End Function

        Public Sub NNKDJBJEMPJKGEANOICHOPLDBBAADCFFNNGG(ByRef pout As TV_3DMATRIX, v As TV_3DVECTOR, a As Single)
            'This turns a matrix by an axis and angle (NOT EULER ANGLES)
            If Not NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(640) Then

                ' Rodrigues form with c = cos a, s = sin a and t = 1 - c. The axis v is used as
                ' given, so it must be unit length for a pure rotation.
                Dim c As Single = Math.Cos(a), s As Single = Math.Sin(a), t As Single = 1.0F - c

                ' Only the upper 3x3 of pout is written; the fourth row and column keep whatever
                ' the caller supplied. Example: v (0,0,1) and a = π/2 give m11 = m22 = 0, m33 = 1,
                ' m21 = 1 and m12 = -1.
                pout.m11 = c + (v.x * v.x) * t
                pout.m22 = c + (v.y * v.y) * t
                pout.m33 = c + (v.z * v.z) * t

                Dim tmp1 As Single = v.x * v.y * t
                Dim tmp2 As Single = v.z * s

                ' Each off-diagonal pair shares the t term and differs only in the sign of the s
                ' term, which gives the antisymmetric part of the rotation.
                pout.m21 = tmp1 + tmp2
                pout.m12 = tmp1 - tmp2

                tmp1 = v.x * v.z * t
                tmp2 = v.y * s

                pout.m31 = tmp1 - tmp2
                pout.m13 = tmp1 + tmp2

                tmp1 = v.y * v.z * t
                tmp2 = v.x * s

                pout.m32 = tmp1 + tmp2
                pout.m23 = tmp1 - tmp2
            End If
        End Sub


        Public Function GMLFLBLJGHIMOHHIOHANLAOOPFEEPCGGKNDI(file As String, key As String, tokennum As Integer) As String
            Dim fileloc() As String
            Dim CheckLoc() As String
            Dim tmpline As String
            Dim i As Integer
            Dim words() As String
            Dim value As String

            If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(652) Then Return words(tokennum)
            If file = "" Then Return ""

            ' The whole input is split on commas first, so each entry is expected to look like
            ' key:value.
            fileloc = file.Split(CChar(","))                                                            'fileloc(0)="Cars:new car","Name = Standard Car","Chassis = Standard Car"    'remember checkloc(0)=key!!!!!!
            For i = 0 To fileloc.GetUpperBound(0)                                                   'Loop for each line divided by commas in a file
                If fileloc(i) <> "" Then                                                            'if the line isnt blank
                    CheckLoc = fileloc(i).ToString.Split(CChar(":"))                                'CheckLoc="Cars","new car"
                    ' Keys match case-insensitively and after trimming spaces only; tabs and other
                    ' whitespace still count.
                    If CheckLoc(0).ToString.ToLower.Trim(CChar(" ")) = key.ToLower.Trim(CChar(" ")) Then  'if the first token (Cars) is the key were looking for
                        ' Exactly one colon is required. An entry with none or with several goes
                        ' to the error report at the inner Else, and the scan continues.
                        If CheckLoc.GetUpperBound(0) = 1 Then
                            tmpline = CheckLoc(1).ToString.Trim(CChar(" "))
                            ' Because the input was already split on commas, tmpline has no comma,
                            ' so words holds one element here. Example: "Cars: new car" with key
                            ' "cars" and tokennum 0 yields "new car" before the replacement below.
                            words = tmpline.Split(CChar(","))
                            If tokennum <= words.GetUpperBound(0) Then
                                value = words(tokennum).ToString.Trim(CChar(" "))
                                value = value.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42136), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42142))
                                value = value.Trim(CChar(" "))
                                Return value
                            Else
                                ' A tokennum past the last word is reported through the shared
                                ' error call and is not returned; the loop goes on to later
                                ' entries.
                                JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42148), Nothing)
                            End If
                        Else
                            JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42226), Nothing)
                        End If
                    End If
                End If
            Next
            ' Reached when no entry matched, or when every matching entry was reported as
            ' malformed.
            Return ""                                                                                'No Key found
        End Function


        Public Function HMGIKKFJAFBEHPPABLPHNJKCBAKFIDJIINDJ(message As String, title As String, Optional icon As GOMGAOGEBALHFGCBMPMIBADKKMIILJDCKOCL.KNFPCFNKLPPMGBGDFCJNNGLJEENCNCJEAHLB = GOMGAOGEBALHFGCBMPMIBADKKMIILJDCKOCL.KNFPCFNKLPPMGBGDFCJNNGLJEENCNCJEAHLB.Information, Optional button1 As String = "OK", Optional button2 As String = "", Optional button3 As String = "") As String
            ' Only non-empty button labels are added, in argument order, so passing an empty
            ' button1 leaves a box with the remaining buttons.
            Dim box As New GOMGAOGEBALHFGCBMPMIBADKKMIILJDCKOCL.AKIGLKAIHHEHNAMCIKJENHLGHIIHJMOIANJA()
            If button1 <> "" Then
                box.ACMBHINJDNKNFLJKOKPJKBOMHKBPMDCLCANA(button1, button1, False)
            End If
            If button2 <> "" Then
                box.ACMBHINJDNKNFLJKOKPJKBOMHKBPMDCLCANA(button2, button2, False)
            End If
            If button3 <> "" Then
                box.ACMBHINJDNKNFLJKOKPJKBOMHKBPMDCLCANA(button3, button3, False)
            End If
            box.DCLOLDBKCGLEOOGNKCBCCFHJNOIODAFBHDLN(message)
            box.MOFOKHGAAKEEHJJOJKNGGAKHFHCCIBCGKEPJ(icon)
            box.IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ(title)
            ' The box's result is lowercased before it is returned, so callers must compare it
            ' against lowercase text.
            Return box.GNDCPFEGDAGMIJCGPHJCBCMNIGNDNONDIHHM().ToLower()
        End Function


        Public Sub ACLNKOPIGLEMIEMBNPOEHEJDNAMFLEADJGFA(Path As String, file As String, param As String)
            If Not NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(644) Then
                ' The preparatory call runs only when the shared object reports True; the launch
                ' below happens either way.
                If HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.IGCIDMALCNAPEHBDOELPGMBCFKMAHMGGMLPD() Then KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.IOKILOLIJAFMDGLPAPMNLIGMEFAKBCOPHFIG()
                param = param.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(41994), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42002))
                Try
                    ' The command line is built by plain concatenation with no quoting of Path,
                    ' file or param. A start failure is passed to the error report together with
                    ' the exception rather than thrown to the caller.
                    System.Diagnostics.Process.Start(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42018) + Path + NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42038) + file + NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42060) + param)
                Catch ex As Exception
                    JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42076), ex)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' The ByRef parameter is only read. Example: 180 becomes π.
        ''' </summary>
        Public Function HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(ByRef value As Double) As Double
            Dim rad As Double
            rad = value * Math.PI / 180
            Return rad
        End Function
        Public Function CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(ByRef value As Double) As Double
            Dim degree As Double
            degree = value * (180 / Math.PI)
            Return degree
        End Function

        ''' <summary>
        ''' Single overloads do the arithmetic in Double because Math.PI is Double, then narrow the
        ''' result on assignment.
        ''' </summary>
        Public Function HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(ByRef value As Single) As Single
            Dim rad As Single
            rad = value * Math.PI / 180
            Return rad
        End Function
        Public Function CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(ByRef value As Single) As Single
            Dim degree As Single
            degree = value * (180 / Math.PI)
            Return degree
        End Function

        Public Function KOADGFIFJBAIPEEMBJOODKFPPLFFLBPFEAPE(ByVal x As Single, ByVal y As Single, ByVal z As Single) As TV_3DVECTOR
            Dim vec3 As TV_3DVECTOR
            vec3.x = x
            vec3.y = y
            vec3.z = z
            Return vec3
        End Function

        Public Function FPLNLGFKHGJEIIAKDNGGIEEJDAPFIGHLGIAL(ByVal pv1 As VectorMath.DVector3, ByVal pv2 As VectorMath.DVector3) As Double
            Return pv1.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM * pv2.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM + pv1.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP * pv2.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP + pv1.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK * pv2.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK
        End Function

        ''' <summary>
        ''' Computes sqrt(2 * k * a / t), where k is the shared object's field. t must be nonzero
        ''' and the product non-negative, or the result is not a real number (Math.Sqrt gives NaN
        ''' for negatives).
        ''' </summary>
        Public Function NEGJEBJDHJCBDIFOBFAICAGGJNOELDLIJNPF(ByVal a As Double, ByVal t As Double) As Double
            Return System.Math.Sqrt(2.0 * BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * a / t)
        End Function
        ''' <summary>
        ''' Returns the angle at v0 between the directions to v1 and v2, in degrees. The
        ''' HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN result is fed to the dot product, and the Single
        ''' overload converts the Acos result. Example: perpendicular unit directions give dot 0,
        ''' π/2, then 90.
        ''' </summary>
        Public Function DDHKIOFMAALGMCMBOFFMICDHPMNKLJMKKJJK(ByVal v0 As VectorMath.DVector3, ByVal v1 As VectorMath.DVector3, ByVal v2 As VectorMath.DVector3) As Single
            Dim f, c As Single
            Dim a, b As VectorMath.DVector3
            a = v1 - v0
            b = v2 - v0
            a = a.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
            b = b.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
            c = CSng(FPLNLGFKHGJEIIAKDNGGIEEJDAPFIGHLGIAL(a, b))
            ' Acos returns 0 to π, so the result stays between 0 and 180 degrees; a dot nudged
            ' past ±1 by rounding gives NaN.
            f = CType(System.Math.Acos(c), Single)
            f = CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(f)
            Return f
        End Function

        'v1 is the origin; the angle is measured between the directions to v2 and v3
        Public Function DDHKIOFMAALGMCMBOFFMICDHPMNKLJMKKJJK(ByVal v1 As TV_3DVECTOR, ByVal v2 As TV_3DVECTOR, ByVal v3 As TV_3DVECTOR) As Single
            Dim rad As Single, dot As Single
            Dim a, b As TV_3DVECTOR

            'Vec's a - b
            CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Subtract(a, v2, v1)
            CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Subtract(b, v3, v1)

            'Determine our directions
            CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Normalize(a, a)
            CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Normalize(b, b)

            'get the dot product
            dot = CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Dot(a, b)
            rad = CType(System.Math.Acos(dot), Single)
            rad = CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(rad)
            Return rad
        End Function

        Public Function OFFILEPAGCMJFIPJLHCJNJOJNLDMFBGMEJGD(ByVal daPath As String) As String
            Dim Temp() As String
            If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(648) Then
            Else
                If daPath = "" Then Return ""
                ' Returns the text before the first '=', trimmed of spaces. Example: "Name =
                ' Standard Car" gives "Name".
                Temp = daPath.Split(CChar("="))
            End If
            If Temp(0) <> "" Then Return Temp(0).ToString.Trim(CChar(" "))
            Return ""
        End Function


#End Region

        Public Sub CMEKIPNMAJDIABIFJMJKCFOJKBIPKEJKPGIP(v1 As VectorMath.DVector3, v2 As VectorMath.DVector3, col As Int32)
            Dim a, b As TV_3DVECTOR
            ' Both endpoints are converted through the shared object, then drawn as one
            ' immediate-mode 3D line in colour col.
            a = BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.CIDEDAAOLPPFINECJNJBOGCIBKNCCHOLCNIB(v1)
            b = BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.CIDEDAAOLPPFINECJNJBOGCIBKNCCHOLCNIB(v2)
            LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Draw_Line3D(a.x, a.y, a.z, b.x, b.y, b.z, col)
        End Sub

        Public Function LGAGHDKEDOCNDKDLMJLMHBGEBLJKAAFNLAIF(ByVal v As VectorMath.DVector3, ByVal m As TV_3DMATRIX) As VectorMath.DVector3
            Dim mTrans, mTemp As TV_3DMATRIX
            Dim vResult As VectorMath.DVector3

            Dim vv As VectorMath.DVector3

            vv = v.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
            ' vv is placed in the translation row, so the fourth row of the product with m is vv
            ' carried through m, translation included.
            CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixTranslation(mTrans, CType(vv.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, System.Single), CType(vv.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, System.Single), CType(vv.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK, System.Single))
            CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(mTemp, mTrans, m)


            ' The result is read back from m41..m43 of that product; the 3x3 part of mTemp is not
            ' used.
            vResult = New VectorMath.DVector3(CType(mTemp.m41, Double), CType(mTemp.m42, Double), CType(mTemp.m43, Double))
            vResult = vResult.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
            ' The final call combines the processed result with a value taken from the original v.
            Return vResult.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(v.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI())
        End Function

        Public Function IGKKGAPFDCGDHCEMAMDJJAAPMGAPNELOFPHL(m1 As TV_3DMATRIX, m2 As TV_3DMATRIX) As TV_3DMATRIX
            Dim mTemp As TV_3DMATRIX

            Dim iMatrix As TV_3DMATRIX


            'I = identity matrix
            CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixIdentity(iMatrix)

            'mTemp = I * m1
            CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(mTemp, iMatrix, m1)


            'mTemp = mTemp * m2
            CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(mTemp, mTemp, m2)

            Return mTemp
        End Function

    End Module
End Namespace

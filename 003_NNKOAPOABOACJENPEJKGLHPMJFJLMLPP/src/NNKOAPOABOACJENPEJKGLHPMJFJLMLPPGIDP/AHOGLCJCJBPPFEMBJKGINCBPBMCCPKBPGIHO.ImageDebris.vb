' Spawns debris particles around one object by sampling a texture image. The object's type string
' picks the image file, a mode string and a spread factor. For each particle slot, a pixel is
' drawn at random and accepted with a chance tied to a component of its HSB colour. The pixel's
' place in the image becomes a position offset from the object, and its colour tints the particle.
' A velocity is then derived from that offset, both are turned by a rotation matrix, and both are
' added to the object's own position and velocity. The texture is loaded once per call and
' disposed after every slot is filled.
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO

        Public Sub LCIPNGHKMHMOBPFIOMFNIEDFNAGKHJBBDCMA(ByVal objectIndex As Integer, ByVal source As String, ByVal particleCount As Integer)
            'objectIndex - Object Index
            'particleCount - Number of particles to spawn

            If particleCount <= 0 Then Exit Sub  'If no particles to spawn then stop this function now and don't waste resources!
            ' Records the source object in a class field before the other calls run.
            HLJMJBMOCMDKFNHFGLFAHOHDPLGHPKANGIIM = objectIndex

            ' The requested count is scaled by a shared setting, and CInt rounds the product to an
            ' integer. The loop below is bounded by a field, not by particleCount.
            OMGCPAKIFOEAKEEHMCBMHKKPHJKIPHJEHPNJ(CInt(particleCount * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEJJJHEBGCFGDBEDNHLPKCAGJDMJLKDNNMHC))

            Dim texture As Bitmap
            Dim fileName As String
            Dim radius As Double
            Dim spreadScale As Double
            Dim modeName As String
            Dim offset As VectorMath.DVector3
            Dim velocityOffset As VectorMath.DVector3
            Dim localOffset As VectorMath.DVector3
            Dim rotation As TV_3DMATRIX
            Dim randomRotation As TV_3DMATRIX
            Dim pixelHsb As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
            Dim particleHsb As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL

            spreadScale = 1
            modeName = "888890E41A10CDC506200422010873AC"

            ' Matching ignores case. Only crack_glass changes spreadScale, and the cases without a
            ' mode string keep the default set above. Any other type, including lift_bubbles,
            ' falls to Case Else.
            Select Case DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(objectIndex).GOFHBMFJLKOLFODJJKLCAGKKLIOFIMJKOEPK.ToLower
                Case "crack_glass"
                    fileName = "C_Crack.oxf"
                    modeName = "888890E4199AC5C5D3002004508C0000"
                    spreadScale = 1.29
                Case "crack_wall"
                    fileName = "C_Crack_Wall.oxf"
                    modeName = "888890E4199DC5C26200220060880C00"
                Case "splash_med"
                    fileName = "C_LiquidWaterSurfaceSplash.oxf"
                Case "bio_chunk"
                    fileName = "C_Bio_Chunk.oxf"
                Case "fire_med"
                    fileName = "C_Fire_Med.oxf"
                    modeName = "888890E41A10CDC506200422010873AC"
                Case "explosion_large"
                    fileName = "C_TexturedChunks.oxf"
                    modeName = "8888103103F8C8462000401680060000"
                Case "dust_small"
                    fileName = "C_DustPuff.oxf"
                    modeName = "888890E41A14CDC2C00022420893C084"
                Case "shockwave"
                    fileName = "C_ExplosionFireShockwave.oxf"
                    modeName = "7888D0CD60940220CDA138039620"
                Case Else
                    fileName = "C_LiquidWaterEruptSplash.oxf"
                    modeName = "888890E41A18CDC7C40024011094C3C7"
            End Select

            ' The file name is appended directly to the returned folder path. A missing or
            ' unreadable file makes the Bitmap constructor throw, so no particles are spawned.
            texture = New Bitmap(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC() & fileName)
            ' The image is mirrored horizontally, so a sampled pixel column is reversed relative
            ' to the file on disk.
            texture.RotateFlip(RotateFlipType.RotateNoneFlipX)
            radius = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(objectIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK
            ' One rotation is taken from the object and reused for every particle unless it is
            ' replaced further down.
            rotation = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(objectIndex).HJFENHBMCPBPFPNCLBEOBNDPIGCHIOGFHKCF()).GetRotationMatrix()

            For index As Integer = 0 To OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1
                em.EnableMiniMesh(index, True)

                ' These colours are only provisional; an accepted pixel overwrites both.
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(objectIndex).ColorVivid
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.AFJDKLHKCDHOMILDJLOPBIILCNPBFLKDCAFB()

                ' Maps image pixels to world units. With radius 10, a 256-pixel-wide image and a
                ' spread of 1.29, each pixel is 10 / 128 * 1.29 ≈ 0.1008, so a pixel at the image
                ' edge (128 from centre) lands about 12.9 units out.
                Dim pixelScale As Double = radius / (texture.Width / 2) * spreadScale
                Dim attempts As Integer = 0
                Dim depth As Double = 0
                Dim heightScale As Double = 1
                Dim halfWidth As Single = CSng(texture.Width / 2)
                Dim useLocalOffset As Boolean = False

                'Pick a pixel of the texture; brighter pixels are more likely to spawn a particle
                Do
                    Dim px As Integer
                    Dim py As Integer
                    Dim distance As Single

                    ' About 94% of draws pick any pixel uniformly across the whole image.
                    If Rnd() < 0.94 Then
                        px = CInt(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(0, texture.Width - 1))
                        py = CInt(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(0, texture.Height - 1))
                        heightScale = 0.06
                        useLocalOffset = False
                        ' Here px and py are not yet centred, so this distance is measured from
                        ' the texture centre.
                        distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.GetDistance2D(halfWidth, CSng(texture.Height / 2), px, py)
                        ' The height factor depends on the pixel's distance from the image centre.
                        ' The call receives that distance, the bounds 0 and half the width, and
                        ' the values 0.12 and 0.03.
                        heightScale = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(distance, 0, texture.Width / 2, 0.12, 0.03)
                    Else
                        heightScale = 0.1
                        useLocalOffset = False
                        ' The other draws build a vector from two random values through a helper,
                        ' scale it with texture.Width / 10, and then shift it by half the image
                        ' size to get pixel coordinates.
                        Dim direction As VectorMath.DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JJIFNHNJFCBIMLLGDIEFBKAHFEHBBJEBENGN(New VectorMath.DVector3(0, 0, 0), Rnd(), Rnd() * 360, 0).AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(texture.Width / 10)
                        px = CInt(direction.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM + texture.Width / 2)
                        py = CInt(direction.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK + texture.Height / 2)
                    End If

                    Dim pixelColor As Color = texture.GetPixel(px, py)
                    pixelHsb = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(pixelColor)

                    ' Rnd() lies in [0, 1), so a component of 0.7 is accepted on about half the
                    ' tries. A value of 0.2 or less never passes.
                    If Rnd() + 0.2 < pixelHsb.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP Then
                        ' Moves the origin to the image centre, e.g. on a 256-wide image px 200
                        ' becomes 72 and px 10 becomes -118.
                        px = CInt(px - texture.Width / 2)
                        py = CInt(py - texture.Height / 2)
                        ' Random jitter of up to one pixelScale in each direction on every axis,
                        ' so neighbouring particles from the same pixel do not stack.
                        offset = New VectorMath.DVector3((Rnd() - 0.5) * pixelScale * 2, (Rnd() - 0.5) * pixelScale * 2, (Rnd() - 0.5) * pixelScale * 2)

                        If modeName = "dkbb_spark" Then
                            distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.GetDistance2D(0, 0, px, py)
                            ' The distance is clamped to at least a fortieth of the image width,
                            ' e.g. 6.4 on a 256-wide image.
                            Dim minDistance As Single = halfWidth / 20
                            If distance < minDistance Then distance = minDistance
                            localOffset = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PLKMJGNNGJCDJCENIIPNAIHBKDJNNAHPKIAK(New VectorMath.DVector3(0, 0, 0), minDistance, distance, 1)
                            useLocalOffset = True
                        End If

                        If useLocalOffset Then
                            offset += localOffset.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(pixelScale)
                        Else
                            ' Image X and Y become world X and Z. The vertical spread lies in [-1,
                            ' 1) times radius, heightScale and the pixel component, so dim pixels
                            ' give flatter debris.
                            depth = (Rnd() - 0.5) * 2 * radius * heightScale * pixelHsb.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP
                            offset += New VectorMath.DVector3(px * pixelScale, depth, py * pixelScale)
                        End If

                        ' About 90% of particles take the pixel's colour as sampled. The rest
                        ' first pass that component through a helper with the bounds 0 to 1 and
                        ' 0.7 to 1.
                        If Rnd() > 0.1 Then
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF = pixelHsb.LDNKMOBJPHFNAMKBDGANGLJKKBFAMDPKNHOH()
                        Else
                            pixelHsb.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(pixelHsb.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, 0, 1, 0.7, 1))
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF = pixelHsb.LDNKMOBJPHFNAMKBDGANGLJKKBFAMDPKNHOH()
                        End If

                        ' The tint starts from the object's ColorVivid. Two of its components are
                        ' replaced by values computed from the pixel's components, using the
                        ' bounds 0.8 to 1 and 0.5 to 1.
                        particleHsb = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(objectIndex).ColorVivid)
                        particleHsb.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(pixelHsb.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, 0, 1, 0.8F, 1))
                        particleHsb.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(pixelHsb.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, 0, 1, 0.5, 1))
                        GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = particleHsb.LDNKMOBJPHFNAMKBDGANGLJKKBFAMDPKNHOH()
                        Exit Do
                    End If

                    attempts += 1
                    ' Stops an image whose pixels almost never pass the test from hanging the
                    ' call. The failure is reported with the file name, and the slot keeps the
                    ' offset from the previous particle.
                    If attempts > 500000 Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA("" & fileName, Nothing)
                        Exit Do
                    End If
                Loop

                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL = AKJAOMGNLGJIPHBMBFJMNOPAJLKKNICBEIPN()
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB = PJGNOCIJHMKEIDCBDDNBJFGNCBLIFMLBEJBF(index)

                'Velocity
                Do
                    ' The result is computed from the offset and the object's Mass, then negated.
                    velocityOffset = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.PCENJFMGFKEICMFIPJAGOJIBOBOGIHDCJPNL(offset, New VectorMath.DVector3(0, 0, 0), New VectorMath.DVector3(0, 0, 0), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(objectIndex).Mass)
                    velocityOffset = velocityOffset.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(-1)
                    Dim angle As Single = 40
                    ' The value 40 goes through a helper before Math.Sin, and the limit grows in
                    ' proportion to the offset's length.
                    Dim speedLimit As Double = Math.Sin(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(angle)) * offset.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI() / DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH()
                    If Not (speedLimit < velocityOffset.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI()) Then Exit Do
                    ' While the velocity length is above the limit, the offset is pushed outward
                    ' by a random 0 to 30% and the velocity is recomputed. The loop ends once the
                    ' velocity is within the limit.
                    offset = offset.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(1 + Rnd() * 0.3)
                Loop

                If modeName = "" Then
                    ' Each particle then gets its own random yaw, pitch and roll. Because rotation
                    ' is overwritten, later particles no longer use the object's rotation.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationYawPitchRoll(randomRotation, 360 * Rnd(), 360 * Rnd(), 360 * Rnd())
                    rotation = randomRotation
                End If

                ' Offset and velocity are turned by the same matrix so they stay aligned in the
                ' object's frame.
                offset = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HIGANEBNAELFBLDHONBIJGGGECHIPLMAAJLG(offset, rotation)
                velocityOffset = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HIGANEBNAELFBLDHONBIJGGGECHIPLMAAJLG(velocityOffset, rotation)

                ' Results are absolute: the object's position and velocity plus the particle's
                ' rotated offsets. The flag is set once both values are in place.
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(objectIndex).Position + offset
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(objectIndex).Velocity + velocityOffset
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).CMIJHLENBEJABAOEAIPICOAEOLKGOKKLGMKF = True

                JFIHAPADOAGFACKHNKIIICEKJMBFNDIAGGLB(index)
            Next
            texture.Dispose()

            ' Bubble lifts add one further spawn at the object's position and velocity, with a
            ' fixed -47 rotation about Y.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(objectIndex).GOFHBMFJLKOLFODJJKLCAGKKLIOFIMJKOEPK.ToLower = "lift_bubbles" Then
                Dim bubbleRotation As TV_3DMATRIX
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationY(bubbleRotation, -47)
                GMINKEJPAHAMGGCFHJHDEEFODFILIJDJEPPO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(objectIndex).Position, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(objectIndex).Velocity, bubbleRotation)
            End If

        End Sub

    End Class
End Namespace

' Lays out particles in a grid around a chosen body, and looks up colors from a gradient texture.
' PlaceParticlesAroundBody works out the grid size from the requested count and a shared
' multiplier, then passes the resulting total on. For each particle it copies the body's colors
' and velocity and places a grid point relative to the body's position. It then projects that
' point to set the particle's per-index scale and position. GetGradientColor maps where a value
' falls between a minimum and maximum to a column of the texture's top row, then decodes that
' pixel into a color.
Imports MTV3D65
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO

    Public Sub PlaceParticlesAroundBody(ByVal bodyIndex As Integer, ByVal particleCount As Integer, ByVal dimensions As Integer)
        Dim isThreeD As Boolean
        ' Everything below runs only when this check on 2128 passes; otherwise the method changes
        ' nothing.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2128) Then
            ' Any dimensions value other than 3 takes the flat, two-dimensional path.
            If dimensions = 3 Then
                isThreeD = True
            End If

            Dim totalCount As Integer

            ' Assigning the Double from Pow to Integer rounds it, so the grid can hold fewer or
            ' more points than requested. With a multiplier of 1, a 3D count of 1000 gives side
            ' 10, squareCount 100 and totalCount 1000, while a 2D count of 50 gives side 7 and
            ' totalCount 49.
            Dim side As Integer
            Dim squareCount As Integer
            If isThreeD Then
                side = System.Math.Pow(particleCount, 1 / 3.0) * System.Math.Pow(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEJJJHEBGCFGDBEDNHLPKCAGJDMJLKDNNMHC, 1 / 3.0)
                squareCount = System.Math.Pow(side, 2)
                totalCount = System.Math.Pow(side, 3)
            Else
                side = System.Math.Pow(particleCount, 1 / 2.0) * System.Math.Pow(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEJJJHEBGCFGDBEDNHLPKCAGJDMJLKDNNMHC, 1 / 2.0)
                squareCount = System.Math.Pow(side, 2)
                totalCount = System.Math.Pow(side, 2)
            End If

            ' The rounded totalCount, not particleCount, is what is handed on here and to the next
            ' call.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(CStr(totalCount))
            OMGCPAKIFOEAKEEHMCBMHKKPHJKIPHJEHPNJ(totalCount)
            MPFHDCGOGNGNADMIEOHLDPMKNAOCMBFBNGKM = False
            HLJMJBMOCMDKFNHFGLFAHOHDPLGHPKANGIIM = bodyIndex

            Dim i As Integer
            Dim screenPosition As TV_3DVECTOR
            Dim scale As Single
            ' The loop is bounded by this field rather than by totalCount directly.
            For i = 0 To OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1
                em.EnableMiniMesh(i, True)


                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).ColorVivid
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).ColorReal
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB = PJGNOCIJHMKEIDCBDDNBJFGNCBLIFMLBEJBF(i)
                ' This fixed factor later multiplies the projected scale.
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL = 0.8F
                If isThreeD Then
                    ' In 3D the layout receives squareCount, the size of one layer. The 2D branch
                    ' passes totalCount. Either way the point is multiplied by the same constant
                    ' and then shifted by the body's position.
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = GMEDFNMDNCGHKNBIEOLICAOOAJMCIEFELPKM(squareCount, i, True).AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(1274202000.0) + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Position
                Else
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = PPNIGAIGFBAFOFKFJJBBBHMIMDBMJLONJNLD(totalCount, i, True).AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(1274202000.0) + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Position
                End If

                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Velocity
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).CMIJHLENBEJABAOEAIPICOAEOLKGOKKLGMKF = True

                ' The stored world position is projected first, because both the scale and the
                ' final position are taken from the projected point.
                screenPosition = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO)
                ' For example, if the lookup returns 2, the scale becomes 1.6 on every axis
                ' because of the 0.8 stored above.
                scale = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.ACEOLEIPGDEGIBNAOHFGJEOCAJNAKDKEPLKF(screenPosition, 30.0F) * GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL
                em.SetScale(scale, scale, scale, i)
                JFIHAPADOAGFACKHNKIIICEKJMBFNDIAGGLB(i)
                em.SetPosition(screenPosition.x, screenPosition.y, screenPosition.z, i)
            Next
        End If
    End Sub
    Public Function GetGradientColor(ByVal textureName As String,
                                     ByVal value As Single,
                                     ByVal minimum As Single,
                                     ByVal maximum As Single) As TV_COLOR

        ' A missing texture yields Nothing instead of a lookup.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.TextureExists(textureName) = False Then
            Return Nothing
        End If

        Dim textureIndex As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(textureName)
        Dim textureInfo As TV_TEXTURE = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.GetTextureInfo(textureIndex)
        Dim pixel As Integer
        Dim column As Integer = 0
        ' When maximum equals minimum the column stays 0, which avoids dividing by zero.
        If maximum <> minimum Then
            ' The fraction of the range is scaled to the texture width and capped at the last
            ' column. With minimum 0, maximum 10 and width 256, a value of 5 gives column 128, and
            ' a value of 10 gives 256, which is capped to 255.
            column = System.Math.Min(CInt((value - minimum) / (maximum - minimum) * textureInfo.Width), textureInfo.Width - 1)
        End If
        ' Only row 0 is read, so the gradient is taken along the texture's top row.
        pixel = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.GetPixel(textureIndex, column, 0)
        Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.DecodeRGBA(pixel)


    End Function


End Class
End Namespace

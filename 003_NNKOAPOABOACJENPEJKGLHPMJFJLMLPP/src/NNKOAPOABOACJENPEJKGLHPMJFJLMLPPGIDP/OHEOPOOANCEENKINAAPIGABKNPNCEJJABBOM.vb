' An override that acts only on bodies whose name matches a fixed looked-up string and that pass a
' shared check on one of the body's members. The first time such a body is at or below 273.15 K, a
' flag is set on the body and a shared counter goes up by one. When that counter reaches exactly
' 1, one extra shared action runs. The other overrides are empty.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class OHEOPOOANCEENKINAAPIGABKNPNCEJJABBOM
    Inherits KMIFKDCMNAIIMIKAKEDMHGMIDAIAGKAGDBCM 'Attractor:Spawner


    Public Overrides Sub AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI(ByRef body As Body)

    End Sub
    Public Overrides Sub AKNEPOIJGFJJDFCFFMBGKNGCNDGIDBDPJADB()
    End Sub
    Public Overrides Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(ByRef body As Body)
    End Sub
    Public Overrides Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL(ByRef body As Body)
        ' Only the body's name is lowercased, so the looked-up string must already be lowercase to
        ' ever match.
        If body.Name.ToLower = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(120196) Then
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(body.MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP) Then
                'Cooling liquid
                If body.SurfaceTemperature <= 273.15 Then
                    ' This flag makes later calls for the same body skip the increment, so each
                    ' body adds to the counter at most once.
                    If Not body.AFIAGGPNLBFPKLOPJCGHOLAFIPDMADFLBMIP Then 'flag of first run
                        body.AFIAGGPNLBFPKLOPJCGHOLAFIPDMADFLBMIP = True
                        With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABHBMNKOELJNJAJCIJGJCEMHIOIOIDBPCNMG.NEHLKMMAPAJMAPDPKBJBNJOCPDLJKKENAIIM
                            ' The increment is a read-then-write through a getter and setter pair,
                            ' for example 0 becomes 1.
                            .NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM() + 1)
                            ' The count only equals 1 after the first qualifying body. The second
                            ' body makes it 2, so the action below runs at most once as long as
                            ' the counter only rises.
                            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABHBMNKOELJNJAJCIJGJCEMHIOIOIDBPCNMG.NEHLKMMAPAJMAPDPKBJBNJOCPDLJKKENAIIM.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM() = 1 Then 'the first flow turn on earth
                                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PNABLEJIHPFELGPPOHFALMIOFCBAEKEBDDCH.LGAGHNANMENOGMMCHFBBEEOOBMEDMHICLNHN()
                            End If
                        End With
                    End If
                End If
            End If
        End If
    End Sub
End Class
End Namespace

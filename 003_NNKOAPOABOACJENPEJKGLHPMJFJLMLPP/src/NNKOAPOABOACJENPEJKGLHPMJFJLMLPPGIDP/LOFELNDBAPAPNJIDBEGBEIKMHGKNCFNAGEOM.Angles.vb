' Turns colon- or space-separated numeric text into a Single, and expands array entries whose text
' has the form key, operator, value. Each shared function first rewrites marker substrings, then
' splits the text into up to three numeric parts. The first function hands those parts to
' EIBNLDNENJOHDDMKHDDHGMDNGLAAOHIAPDIH; the second combines them itself as first + second/60 +
' third/3600. The private sub walks CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG and, for each parsed
' entry, appends new entries built from matching PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM items to the
' end of that same array.
Imports FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class LOFELNDBAPAPNJIDBEGBEIKMHGKNCFNAGEOM

    ''' <summary>
    ''' Returns a Single from text by checking three markers in turn. Text that matches neither the
    ''' colon nor the space branch is returned as is, so VB's implicit String-to-Single conversion
    ''' decides the result, and it throws when the text is not numeric.
    ''' </summary>
    Public Shared Function CFJNLHEOMIHEKIKNCFIDJEAKPLHALDFLKDNK(ByVal text As String) As Single
        ' These replacements run before the branch checks below, so they can change which branch
        ' the text takes.
        If text.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31698)) Then
            text = text.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31704), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31710))
            text = text.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31716), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31722))
            text = text.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31728), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31734))
        End If
        ' The colon branch returns, so the space check below is reached only when this marker is
        ' absent.
        If text.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31740)) Then
            text = text.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31746), "")

            ' One, two or three parts are accepted; missing minute and second parts stay 0.
            Dim s() As String = text.Split(":"c)
            Dim d, m, h As Single
            d = AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(s(0))
            m = 0
            If s.GetUpperBound(0) > 0 Then
                m = AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(s(1))
            End If

            Dim sec As Single = 0
            If s.GetUpperBound(0) > 1 Then
                sec = AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(s(2))
            End If
            ' Parts are combined by EIBNLDNENJOHDDMKHDDHGMDNGLAAOHIAPDIH rather than by inline
            ' arithmetic, unlike the second function.
            Return EIBNLDNENJOHDDMKHDDHGMDNGLAAOHIAPDIH(d, m, sec)
        End If
        If text.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31752)) Then
            ' s(1) is read without a bound check, so this branch needs at least two
            ' space-separated tokens; a single token throws IndexOutOfRangeException.
            Dim s() As String = text.Split(" "c)
            Dim d, m, h As Single
            d = AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(s(0))
            m = AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(s(1))
            h = 0
            If s.GetUpperBound(0) > 1 Then
                h = AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(s(2))
            End If

            Return EIBNLDNENJOHDDMKHDDHGMDNGLAAOHIAPDIH(d, m, h)
        Else
            ' Implicit conversion of the remaining text to the Single return type.
            Return text
        End If

    End Function


    ''' <summary>
    ''' Same shape as the function above, with five replacements and an inline sum. Both branches
    ''' read s(1) without a check, so at least two parts are required.
    ''' </summary>
    Public Shared Function BHHHCKPIMPIPPNEMNKPEEBPIGNPEFDFJJODC(ByVal text As String) As Single
        If text.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31758)) Then
            text = text.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31764), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31770))
            text = text.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31776), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31782))
            text = text.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31788), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31794))
            text = text.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31800), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31806))
            text = text.Replace(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31812), NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31818))
        End If
        ' ElseIf makes the colon form take priority when both markers are present.
        If text.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31824)) Then
            Dim s() As String = text.Split(":"c)
            Dim ss, m, sec As Single
            ss = AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(s(0))
            m = AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(s(1))

            sec = 0
            If s.GetUpperBound(0) > 1 Then
                sec = AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(s(2))
            End If
            ' Example: if the parts evaluate to 10, 30 and 36, the result is 10 + 0.5 + 0.01 =
            ' 10.51.
            Return ss + (m / 60.0F) + (sec / 3600.0F)
        ElseIf text.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31830)) Then
            Dim s() As String = text.Split(" "c)
            Dim ss, m As Single
            ss = AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(s(0))
            m = AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(s(1))
            Dim sec As Single = 0
            If s.GetUpperBound(0) > 1 Then
                sec = AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(s(2))
            End If
            Return ss + (m / 60.0F) + (sec / 3600.0F)
        Else
            ' Neither form matched; VB's implicit conversion of the text gives the Single result.
            Return text
        End If
    End Function


    ''' <summary>
    ''' Expands rule entries in place. Each entry's OHKGFFFDFBGHFDKMHPEDOKEOLOFCKOHPCLAJ text is
    ''' split on the first operator found. The rule entry is flagged False in
    ''' NDNENMPPEPCJHCLOIECGDAGAACGEOOHANPMI, and each generated entry is flagged True.
    ''' </summary>
    Private Sub GAIOOMFKOJABAHOGPHGAIPNFAOMJDHGJEJLH()
        ' Starts at 1, so element 0 is never read. VB evaluates the upper bound once, so entries
        ' appended by ReDim Preserve during this loop are not visited again in this pass.
        For I As Integer = 1 To CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG.GetUpperBound(0)
            If CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(I).OHKGFFFDFBGHFDKMHPEDOKEOLOFCKOHPCLAJ IsNot Nothing Then

                ' Stays 0 when no operator marker matches, and the check below uses that to skip
                ' the entry.
                Dim index As CEONGCMMLDFMLJAHEAHJEPNIBGPLJLPMAGOK = 0
                Dim spl As Array
                '=,<,>
                If CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(I).OHKGFFFDFBGHFDKMHPEDOKEOLOFCKOHPCLAJ.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31836)) Then
                    index = CEONGCMMLDFMLJAHEAHJEPNIBGPLJLPMAGOK.E
                    spl = CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(I).OHKGFFFDFBGHFDKMHPEDOKEOLOFCKOHPCLAJ.ToString.Split("="c)
                ElseIf CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(I).OHKGFFFDFBGHFDKMHPEDOKEOLOFCKOHPCLAJ.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31842)) Then
                    index = CEONGCMMLDFMLJAHEAHJEPNIBGPLJLPMAGOK.L
                    spl = CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(I).OHKGFFFDFBGHFDKMHPEDOKEOLOFCKOHPCLAJ.ToString.Split("<"c)
                ElseIf CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(I).OHKGFFFDFBGHFDKMHPEDOKEOLOFCKOHPCLAJ.Contains(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31848)) Then
                    index = CEONGCMMLDFMLJAHEAHJEPNIBGPLJLPMAGOK.G
                    spl = CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(I).OHKGFFFDFBGHFDKMHPEDOKEOLOFCKOHPCLAJ.ToString.Split(">"c)
                End If
                If index <> 0 Then
                    CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(I).NDNENMPPEPCJHCLOIECGDAGAACGEOOHANPMI = False
                    ' Both sides are lowercased and trimmed of spaces, so key matching and name
                    ' comparison ignore case and padding.
                    spl(0) = spl(0).ToString.ToLower.Trim(" "c)
                    Dim s1 As String = spl(1).ToString.ToLower.Trim(" "c)


                    Select Case spl(0)
                        Case NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31854)
                            ' The key in this case accepts only the equality operator; any other
                            ' operator is reported instead of expanded.
                            If index = CEONGCMMLDFMLJAHEAHJEPNIBGPLJLPMAGOK.E Then
                                For I2 As Integer = 1 To PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM.GetUpperBound(0)
                                    ' The item's field is lowercased before it is compared with
                                    ' the lowercased value, so the match ignores case. Null fields
                                    ' are skipped.
                                    If PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(I2).KBHCEEEKLDCEKBLJEFBEGKIAOFEAAHFJCJMB IsNot Nothing AndAlso PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(I2).KBHCEEEKLDCEKBLJEFBEGKIAOFEAAHFJCJMB.ToLower = s1 Then
                                        ' Grows the array by one for each match; the new last slot
                                        ' is filled on the next lines.
                                        ReDim Preserve CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG.GetUpperBound(0) + 1)

                                        ' The generated entry stores the matched item's Name as
                                        ' its text.
                                        CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG.GetUpperBound(0)).OHKGFFFDFBGHFDKMHPEDOKEOLOFCKOHPCLAJ = PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(I2).Name
                                        CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG.GetUpperBound(0)).NDNENMPPEPCJHCLOIECGDAGAACGEOOHANPMI = True
                                    End If
                                Next
                            Else
                                ' Reports the unsupported operator together with the entry's full
                                ' original text.
                                JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31872) & CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(I).OHKGFFFDFBGHFDKMHPEDOKEOLOFCKOHPCLAJ, Nothing)
                            End If
                        Case NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31944)
                            ' The value side is converted with 0 passed as the second argument;
                            ' the raw spl(1) is used here, not the lowercased s1.
                            Dim si1 As Double = CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(CStr(spl(1)), 0)
                            If index = CEONGCMMLDFMLJAHEAHJEPNIBGPLJLPMAGOK.L Then
                                For I2 As Integer = 1 To PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM.GetUpperBound(0)
                                    ' Selects items whose GJCDLIFHKPFIOCBECNHAEEACJOKLAGMDODEO
                                    ' equals a fixed marker and whose Distance is strictly below
                                    ' the parsed value; an item exactly at the value is excluded.
                                    If PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(I2).GJCDLIFHKPFIOCBECNHAEEACJOKLAGMDODEO = NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31984) AndAlso PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(I2).Distance < si1 Then
                                        ReDim Preserve CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG.GetUpperBound(0) + 1)
                                        ' This case stores the item's index I2 rather than its
                                        ' name, so the entries generated here and those generated
                                        ' above carry different fields.
                                        CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG.GetUpperBound(0)).GFIHLELEMFFBPOMPMCOGOFKJKOBIALCENJHA = I2
                                        CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG.GetUpperBound(0)).NDNENMPPEPCJHCLOIECGDAGAACGEOOHANPMI = True
                                    End If
                                Next
                            Else
                                ' Only the less-than operator is expanded for this key; '=' and
                                ' '>' are reported instead.
                                JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(31996) & CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(I).OHKGFFFDFBGHFDKMHPEDOKEOLOFCKOHPCLAJ, Nothing)
                            End If
                    End Select
                End If
            End If
        Next
    End Sub

End Class


End Namespace

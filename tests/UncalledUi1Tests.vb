Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports T = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN

' Session 5 audit of first-commit methods nothing called: the ones a caller expects, run through the program's code.
<Collection("Program globals")>
Public Class UncalledUi1Tests
    ' A focus command with the view turned: focus mode's layout step turns the camera's target area the way its
    ' turn step works out from the view (a quarter turn about the view's forward line), so the flat grid stands up.
    <Fact> Public Sub FocusModeTurnsTheTargetAreaWithTheView()
        NewWorld(0.5)
        G.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN = New SceneLights
        AddBody(1, 1, New ICMPGOODLPGGOCPMECDEMFMJNIGPMNIINPFA.JNBKBJKIOOHEMLKOJILMIHKEOIFFHEBPHHBN(0, 0, 0))
        Dim yaw As MTV3D65.TV_3DMATRIX
        G.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationY(yaw, 30)
        G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.SetRotationMatrix(yaw)
        Dim camera = G.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF
        Call New DHNHNOCLHMMDNDHAGFPFBHMEBMGCENEIHPFI().INDGFBHCLLGOMKALPMBOLKJIPPKLHKPHIMLN(T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(86294) & "=1")
        Dim area = CType(GetType(PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB).GetField("targetArea", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(camera), MTV3D65.TVMesh)
        Dim r = area.GetRotationMatrix()
        Assert.InRange(Math.Abs(r.m22), 0, 0.001)
    End Sub
End Class

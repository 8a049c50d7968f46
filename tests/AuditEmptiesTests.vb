Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports T = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN

' Added Subs left empty and first-commit methods nothing called: focus mode's target area,
' run through the command handler (the view's command lines) and the camera's own steps.
<Collection("Program globals")>
Public Class AuditEmptiesTests
    ' A world with one body and the scene's lights, and a command handler.
    Private Shared Function FocusWorld() As CameraScript
        G.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN = New SceneLights
        AddBody(1, 1, New VectorMath.DVector3(0, 0, 0))
        Return New CameraScript
    End Function

    ' The focus command (key of its text) with the value given; the camera it acts on.
    Private Shared Function Send(commands As CameraScript, key As Integer, value As Integer) As PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB
        commands.INDGFBHCLLGOMKALPMBOLKJIPPKLHKPHIMLN(T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(key) & "=" & value)
        Return G.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF
    End Function

    ' The two focus commands make the camera's target area before focus mode starts: the camera's frame step places
    ' it each frame, and a command with a false value leaves focus.
    <Theory>
    <InlineData(86294)>
    <InlineData(86322)>
    Public Sub FocusCommandPlacesTheTargetAreaAndLeaves(key As Integer)
        NewWorld(0.5)
        Dim commands = FocusWorld()
        Dim camera = Send(commands, key, 1)
        Assert.True(camera.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ())
        camera.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Send(commands, key, 0)
        Assert.True(camera.MDMKACLCIFNENBOEGMHAHJCJHLGMJIFEGFFJ)
    End Sub

    ' With the view turned, focus mode's layout step turns the target area the way its turn step works out from the
    ' view (a quarter turn about the view's forward line), so the flat grid stands up.
    <Fact> Public Sub FocusModeTurnsTheTargetAreaWithTheView()
        NewWorld(0.5)
        Dim yaw As MTV3D65.TV_3DMATRIX
        G.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationY(yaw, 30)
        G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.SetRotationMatrix(yaw)
        Dim camera = Send(FocusWorld(), 86294, 1)
        Dim area = CType(GetType(PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB).GetField("targetArea", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(camera), MTV3D65.TVMesh)
        Assert.InRange(Math.Abs(area.GetRotationMatrix().m22), 0, 0.001)
    End Sub

    ' The target area's grid spans -1 to 1 on both flat axes (tiled twice), so the layout step's scale of half the
    ' area size gives it the ±areaSize/2 its clamp keeps the camera in.
    <Fact> Public Sub TargetAreaGridSpansMinusOneToOne()
        NewWorld(0.5)
        Dim camera = Send(FocusWorld(), 86294, 1)
        Dim area = CType(GetType(PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB).GetField("targetArea", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(camera), MTV3D65.TVMesh)
        Dim x0, z0, x5, z5, tu, u, n As Single, c As Integer
        area.GetVertex(0, x0, n, z0, n, n, n, u, u, u, u, c)
        area.GetVertex(5, x5, n, z5, n, n, n, tu, u, u, u, c)
        Assert.Equal({-1.0F, -1.0F, 1.0F, 1.0F, 2.0F}, {x0, z0, x5, z5, tu})
    End Sub
End Class

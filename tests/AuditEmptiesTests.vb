Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports T = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN

' Session 5 audit of the added Subs left empty: the ones whose callers expect work, run through the program's code.
<Collection("Program globals")>
Public Class AuditEmptiesTests
    ' The two focus commands of the command handler (the view's command lines) make the camera's target area before
    ' focus mode starts: the camera's frame step places it each frame, and a command with a false value leaves focus.
    <Theory>
    <InlineData(86294)>
    <InlineData(86322)>
    Public Sub FocusCommandPlacesTheTargetAreaAndLeaves(key As Integer)
        NewWorld(0.5)
        G.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN = New SceneLights
        AddBody(1, 1, New ICMPGOODLPGGOCPMECDEMFMJNIGPMNIINPFA.JNBKBJKIOOHEMLKOJILMIHKEOIFFHEBPHHBN(0, 0, 0))
        Dim camera = G.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF, commands = New DHNHNOCLHMMDNDHAGFPFBHMEBMGCENEIHPFI
        commands.INDGFBHCLLGOMKALPMBOLKJIPPKLHKPHIMLN(T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(key) & "=1")
        Assert.True(camera.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ())
        camera.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        commands.INDGFBHCLLGOMKALPMBOLKJIPPKLHKPHIMLN(T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(key) & "=0")
        Assert.True(camera.MDMKACLCIFNENBOEGMHAHJCJHLGMJIFEGFFJ)
    End Sub
End Class

Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3

' The selection model (a script callback hands the selection a group of bodies, the
' delete command acts on the selected body and the whole group) and the body labels of the renderer's 2D
' pass (opened per body, faded each frame, dropped once closed and faded out or once the body is gone).
<Collection("Program globals")>
Public Class SelectionAndLabelsTests
    Public Sub New()
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New FrameTimer
        NewWorld()
        GetType(ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO).GetField("screenText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC, New MTV3D65.TVScreen2DText)
        G.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN = New MTV3D65.TVScreen2DText
        G.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA = New FrameRenderer
        For i = 1 To 3
            AddBody(1, 0.1, New V(5 * i, 0, 0))
        Next
    End Sub

    Private Shared ReadOnly Property Selection As SelectionList
        Get
            Return G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF
        End Get
    End Property

    ' A command of the command module (KENCAK…, reached by name): delete, focus next / previous body.
    Private Shared Sub Command(name As String)
        GetType(G).Assembly.GetType("NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC").GetMethod(name).Invoke(Nothing, Nothing)
    End Sub

    Private Shared Sub Delete()
        Command("ILAKOLCPIGPHEILGLEOIKIMLDBLGFGLJIDIB")
    End Sub

    Private Shared Function Alive() As Integer()
        Return Enumerable.Range(1, 3).Where(Function(i) G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(i)).ToArray()
    End Function

    ' The selection model: a script callback hands the selection two bodies; the delete command (the
    ' object panel's delete button) then removes the selected body and the rest of the group.
    <Fact> Public Sub ScriptSelectedGroupIsDeletedTogether()
        Dim queue As New CallbackQueue
        queue.AddCallback(New Integer() {3, 2})
        queue.ProcessNext()
        Assert.Equal(3, Selection.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB())
        Delete()
        Assert.Equal({1}, Alive())
    End Sub

    ' The delete command's branches: no selection, one body, a group, a selected index with no body.
    <Theory>
    <InlineData(New Integer() {}, New Integer() {1, 2, 3})>
    <InlineData(New Integer() {2}, New Integer() {1, 3})>
    <InlineData(New Integer() {1, 3}, New Integer() {2})>
    <InlineData(New Integer() {9}, New Integer() {1, 2, 3})>
    <InlineData(New Integer() {9, 2}, New Integer() {1, 3})>
    Public Sub DeleteActsOnTheSelectedBodiesThatExist(selected As Integer(), left As Integer())
        Selection.ALJLEJOILDNOGAKBABKPDLMKLEIDBHBDFHBP(selected)
        Delete()
        Assert.Equal(left, Alive())
    End Sub

    ' Body labels: a label opened for a body (as the script command does) fades in over the frames of
    ' the renderer's 2D pass; closed (the script's other command), it is gone from the next pass.
    <Fact> Public Sub BodyLabelFadesInUntilClosed()
        Dim renderer = G.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA
        renderer.EBKHKCMNACHOHIEAIBKNDEJDCJDPMGBIBKKO.PKKEDFIALIFGCCHNOIGDCIOABEPMMKGHONMK(2)
        renderer.KPNKFPOLCOLMHPCLKBMGAONHIDKBGCLCNHEA()
        Dim label = renderer.EBKHKCMNACHOHIEAIBKNDEJDCJDPMGBIBKKO.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB().Single()
        Dim first = label.DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL()
        Threading.Thread.Sleep(20)
        renderer.KPNKFPOLCOLMHPCLKBMGAONHIDKBGCLCNHEA()
        Assert.Equal(2, label.LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI)
        Assert.InRange(first, 0.0001F, label.DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL() - 0.0001F)
        renderer.EBKHKCMNACHOHIEAIBKNDEJDCJDPMGBIBKKO.FEGEAMABADBCNKAADNMEMKGEKIHIHGEDHNKO(2)
        renderer.KPNKFPOLCOLMHPCLKBMGAONHIDKBGCLCNHEA()
        Assert.Empty(renderer.EBKHKCMNACHOHIEAIBKNDEJDCJDPMGBIBKKO.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB())
    End Sub

    ' The label list's rules: a label opened twice has one entry; a closed label stays until it has faded
    ' out; when the list is compacted, labels of bodies that are gone go too; the renderer's reset empties
    ' both lists and clears the hover label.
    <Fact> Public Sub LabelsReopenInPlaceAndCloseAfterFading()
        Dim renderer = G.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA, labels = renderer.JKPHIAHKEFKGKOAGDKPAMDFEBGCFJKOEHOIB
        labels.PKKEDFIALIFGCCHNOIGDCIOABEPMMKGHONMK(1)
        labels.PKKEDFIALIFGCCHNOIGDCIOABEPMMKGHONMK(3)
        labels.PKKEDFIALIFGCCHNOIGDCIOABEPMMKGHONMK(1)
        labels.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Assert.Equal({1, 3}, labels.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB().Select(Function(l) l.LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI))
        Dim fade = labels.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB()(0).DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK
        fade.ACJBBMJGMHCCMCMMCFMBFANDAPOHAPDOIEMG(False) ' one 60th of a second per frame
        fade.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
        labels.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Assert.Equal(2, labels.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB().Length)
        For i = 1 To 400
            labels.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Next
        Assert.Equal({3}, labels.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB().Select(Function(l) l.LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI))
        labels.PKKEDFIALIFGCCHNOIGDCIOABEPMMKGHONMK(2)
        G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(3).IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
        labels.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Assert.Equal({2}, labels.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB().Select(Function(l) l.LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI))
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HODJHBKNDLLHPCGFBCNDFDKJLOCJOALCEBEL = 3
        renderer.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        Assert.Empty(labels.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB())
        Assert.Equal(-99, G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HODJHBKNDLLHPCGFBCNDFDKJLOCJOALCEBEL)
    End Sub

    ' Focus mode: the next / previous body keys move the camera's focus to the next body that exists,
    ' wrapping round the ends of the body list.
    <Theory>
    <InlineData(1, 0, "IOANCOMEFFAOLBFMIILKOANNEAMPAGMOAEDM", 2)>
    <InlineData(2, 3, "IOANCOMEFFAOLBFMIILKOANNEAMPAGMOAEDM", 1)>
    <InlineData(3, 0, "IOANCOMEFFAOLBFMIILKOANNEAMPAGMOAEDM", 1)>
    <InlineData(1, 3, "KLGININFNOOGIFDNKODDJKCFKLHBOPMLBCIE", 2)>
    <InlineData(3, 2, "KLGININFNOOGIFDNKODDJKCFKLHBOPMLBCIE", 1)>
    Public Sub FocusKeysStepToTheNextBodyThatExists(start As Integer, gone As Integer, key As String, expected As Integer)
        Dim camera = G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI
        camera.HCINDCADBGNJNANJIIEGELILIFKJCMPNPADC(start)
        If gone > 0 Then G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(gone).IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
        Command(key)
        Assert.Equal(expected, camera.LEIEHCJBCBLONILJNLHDFFLNEIPAFLCBLAAG())
    End Sub
End Class

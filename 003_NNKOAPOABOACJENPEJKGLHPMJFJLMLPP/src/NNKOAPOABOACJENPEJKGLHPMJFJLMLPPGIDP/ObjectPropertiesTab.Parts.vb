' The object-properties tab's parts and its sections under the names the tab calls: the tab makes its list,
' scroll box, summary, sections, preview camera and buttons; each section takes the selected body under its
' own index name and fills its texts under its own name. Five sections the tab names exist nowhere else:
' written from the tab's calls, they are empty sections that keep the body index. The star page's first
' section is the star temperature and luminosity panel (NMOONA…).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class ObjectPropertiesTab
        Public Sub New()
            tabList = New LICPMIOIGJEGKBBNDEIKNHDMMHPNMMBMIBEO
            Box = New LCKNEABAJAOFFODPDEFNIDMFICMFMNJMELKA
            InnerFrame = New Squid.Frame
            SummaryPanel = New IGOIPAKAAKEDJIMJCCLOJKBNDKLKNBPOPMPD
            MessageLabel = New Squid.Label
            Section1 = New PMPALGKIFJLIKJHBOEGJJNDFCAKOHNENEGJL : Section2 = New FFEPAJDHPPBJDAFBPDDJBNDIMIILNAGJHEKJ
            Section3 = New BMBMHLFOEMLCMJDBJJALMEKNPNAOJHECGPNA : Section4 = New DBOANKLKILIAACLMNNKHJCANJMDCLBGNGLPL
            Section5 = New JEBOKCOKNOEDEHIHIBCGCFKELKDPHEHOFFNH : Section6 = New PEAOHHNJDBPONKNOAOEODAIDHCHENDGENIJN
            Section7 = New PELDNJIGLMHEFBMIFAHNGJGBDEDAECAMIGIK : Section8 = New AGHFAMLDAMEHOOLEHBICFBHNHCMAEBOGKLJB
            Section9 = New EHKNOIABAPFNNNAELJDJEKEJMOOINKPKIKIH : Section10 = New BBFOLNKPDEEFPLJFIADDHJNDGFLEEJEGMGJM
            Section11 = New PGEFNNPELHAAKOIEEBBBCDHGNMDLBKCOBCLK : Section12 = New CBIEGJFEDGFOOGLFAGOLFFHFECIHJEJPAJOJ
            Section13 = New LPFADPBLOAPAOEGHOLGKGAKMHMKEBAPKKLCK : Section14 = New EFEGLGEFODIJNHEMHAAEDBONNGAFGBNGKNII
            Section15 = New EIGIDBCEKMEENOPLEGNJNLELLALAHDONHAAE : Section16 = New NMOONAHEPDHDADFIMBLGFOCPCCGJCPCGDBOH
            Section17 = New PNEKCOFHBMFLOJKDPNNMGBEHFPBLNGPMAKNO : Section18 = New BGMIBHLNCCFKOHFBBKIOPMDOCBIECDANCJDE
            Section19 = New MLHFEMLLOFBDNLACGAAGNPAOLDIJPCMBMGDC
            PreviewCamera = New ViewCamera
            Close = New GuiButton
            txtName = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
            InnerFrame.Controls.Add(Box)
            For Each c As Squid.Control In {tabList, SummaryPanel, InnerFrame, MessageLabel, Close, txtName}
                Controls.Add(c)
            Next
            ' The tab list, above the box (LayoutControls puts the box at 10, 70), and its four pages, under the names
            ' ShowPage compares; a click on one shows its page, and the first is chosen to begin with. The tabs are
            ' 60 wide, so the four fit in one row of the list (at 70 the fourth wraps below it).
            tabList.Position = New Squid.Point(10, 10) : tabList.Size = New Squid.Point(280, 55)
            For Each page In {168236, 168266, 168352, 168430}
                Dim name = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(page)
                tabList.AddTabSegment(name, name)
                tabList.EFNPECDHCAFGOKGCHIAEFECFHGCPNGDFMEGC(name).Size = New Squid.Point(60, 50)
                AddHandler tabList.EFNPECDHCAFGOKGCHIAEFECFHGCPNGDFMEGC(name).OnMouseClick, Sub(c) ShowPage(c.Name)
            Next
            tabList.JKGPEFDANHDICFGKMOOIIKHPKBNNBPBJGIBG(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(168236))
            For Each s As Squid.Control In {SummaryPanel, Section1, Section2, Section3, Section4, Section5, Section6, Section7, Section8, Section9, Section10, Section11, Section12, Section13, Section14, Section15, Section16, Section17, Section18, Section19}
                MakeParts(s)
            Next
            ' The name row sits above the tab list, where the message label that replaces it in the one-section
            ' mode sits (LayoutControls puts that label at 10, -50).
            SummaryPanel.Position = New Squid.Point(10, -50)
            Visible = False
        End Sub

        ' The interface root's step: on the first, the tab's texts, default page and layout; the selected body is handed to
        ' the tab when the selection (any of its bodies, so also one body less or more) changes, then the tab steps.
        Private handed As String, textsSet As Boolean
        Public Sub StepWithSelection()
            If Not textsSet Then textsSet = True : ApplyLanguage() : Setup() : LayoutControls()
            Dim selected = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB()
            Dim selection = String.Join(",", DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB())
            ' A body still being placed by the add-body window is handed once placed (showing a page ends the placing).
            If selection <> handed AndAlso Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB.ALNLMIMGIBBFACNMKCHENBHDJNNJNDFKCNBE Then
                handed = selection : BodyIndex = selected
            End If
            UpdateTab()
        End Sub

        ' The sections' designer parts are missing: each control a section declares and has not made is made
        ' here (with its constructor's defaults, or its field's name as the key), and stacked under the others, as is
        ' one it has made and not placed; a section's part without a size gets a row's (a box's or a labelled toggle's).
        Private Shared Sub MakeParts(ByVal section As Squid.Control)
            Const Flags = Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly
            Dim y = 0
            Dim t = section.GetType()
            Do While GetType(BOPDHNKLHBKDFODMOLGPAHNJPLICANGOAPAI).IsAssignableFrom(t) OrElse t Is GetType(IGOIPAKAAKEDJIMJCCLOJKBNDKLKNBPOPMPD)
                For Each f In t.GetFields(Flags)
                    If Not GetType(Squid.Control).IsAssignableFrom(f.FieldType) OrElse f.FieldType.IsAbstract Then Continue For
                    Dim c = CType(f.GetValue(section), Squid.Control)
                    If c Is Nothing Then
                        Dim name = f.Name.TrimStart("_"c)
                        Dim k = f.FieldType.GetConstructors().OrderBy(Function(x) x.GetParameters().Length).First()
                        c = CType(k.Invoke(k.GetParameters().Select(Function(a) If(a.IsOptional, a.DefaultValue, CObj(name))).ToArray()), Squid.Control)
                        ' A WithEvents field's property (its name without the one leading "_") attaches its handlers.
                        Dim p = t.GetProperty(If(f.Name.StartsWith("_"), f.Name.Substring(1), f.Name), Flags)
                        If p IsNot Nothing AndAlso p.CanWrite Then p.SetValue(section, c) Else f.SetValue(section, c)
                    ElseIf c.Parent IsNot Nothing Then
                        Continue For
                    End If
                    If c.Size.y = 0 Then c.Size = New Squid.Point(200, 20)
                    c.Position = New Squid.Point(0, y)
                    y += c.Size.y + 5
                    section.Controls.Add(c)
                    ' A slider gets its own set-up (its bar, 100 by 20) once placed.
                    If TypeOf c Is MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH Then CType(c, MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH).NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
                Next
                t = t.BaseType
            Loop
            ' The section is as tall as its stacked parts (and as wide as the tab's box), so they take clicks.
            If y > section.Size.y Then section.Size = New Squid.Point(Math.Max(section.Size.x, 280), y)
        End Sub
    End Class

    ' The selection as the tab asks it: is a body selected, is it a body that exists, deselect.
    Partial Public Class SelectionList
        Public Function DGPLOEEJFPBABLPEDAKOANIDFKADLHIFKMCB() As Boolean
            Return BNHLGPADGCAJMNGOHOPDKBGDPMJIDAPHBAIH()
        End Function
        Public Function FCGAJPOFGIMCEAPPGCPEFMIFLJAHCGAOPBDH() As Boolean
            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB())
        End Function
        Public Sub MDJLLOJEDJOLIOMMGLNFEBPNGLKPBFHPPDMO()
            JNBEPEOHGDJJGFNIEBIKMOGMAIHIBILINANA()
        End Sub
    End Class

    ' The five sections that exist only as the tab's fields.
    Public Class BodySection
        Inherits BOPDHNKLHBKDFODMOLGPAHNJPLICANGOAPAI
        Protected BodyIndex As Integer
        Public Sub AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(ByVal index As Integer)
            BodyIndex = index
        End Sub
        Public Sub JCNLHECKPJDEEKGOHOIEPLHNHDIDGEHBKLAC()
        End Sub
        Public Sub FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
        End Sub
    End Class
    Public Class FFEPAJDHPPBJDAFBPDDJBNDIMIILNAGJHEKJ : Inherits BodySection : End Class
    Public Class JEBOKCOKNOEDEHIHIBCGCFKELKDPHEHOFFNH : Inherits BodySection : End Class
    Public Class AGHFAMLDAMEHOOLEHBICFBHNHCMAEBOGKLJB : Inherits BodySection : End Class
    Public Class EFEGLGEFODIJNHEMHAAEDBONNGAFGBNGKNII : Inherits BodySection : End Class
    Public Class PNEKCOFHBMFLOJKDPNNMGBEHFPBLNGPMAKNO : Inherits BodySection : End Class

    Partial Public Class PMPALGKIFJLIKJHBOEGJJNDFCAKOHNENEGJL
        Public Sub AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(ByVal index As Integer)
            BodyIndex = index
        End Sub
        Public Sub JCNLHECKPJDEEKGOHOIEPLHNHDIDGEHBKLAC()
            SetupUI()
        End Sub
    End Class

    Partial Public Class BBFOLNKPDEEFPLJFIADDHJNDGFLEEJEGMGJM
        Public Sub AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(ByVal index As Integer)
            Me.Index = index
        End Sub
    End Class

    ' The star section's redraw steps the add-body window's body settings panel, which is handed the same body.
    Partial Public Class PGEFNNPELHAAKOIEEBBBCDHGNMDLBKCOBCLK
        Public Sub AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(ByVal index As Integer)
            ObjectIndex = index
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB.PNPACEEFDKPPMJMNCIHKDCPAGFEDDDEMOOIM.BodyIndex = index
        End Sub
    End Class

    Partial Public Class LPFADPBLOAPAOEGHOLGKGAKMHMKEBAPKKLCK
        Public Sub AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(ByVal index As Integer)
            BodyIndex = index
        End Sub
    End Class

    Partial Public Class EIGIDBCEKMEENOPLEGNJNLELLALAHDONHAAE
        Public Sub AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(ByVal index As Integer)
            BodyIndex = index
        End Sub
        Public Sub FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
            SetupControls()
        End Sub
        Public Sub CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
            ResetSystem()
        End Sub
    End Class

    Partial Public Class BGMIBHLNCCFKOHFBBKIOPMDOCBIECDANCJDE
        Public Sub AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(ByVal index As Integer)
            VectorIndex = index
        End Sub
        Public Sub FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
            SetTexts()
        End Sub
    End Class

    Partial Public Class MLHFEMLLOFBDNLACGAAGNPAOLDIJPCMBMGDC
        Public Sub JCNLHECKPJDEEKGOHOIEPLHNHDIDGEHBKLAC()
            LoadTypeList()
        End Sub
    End Class

    Partial Public Class DBOANKLKILIAACLMNNKHJCANJMDCLBGNGLPL
        Public Sub AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(ByVal index As Integer)
            ObjectNum = index
        End Sub
        Public Sub FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
            LoadTexts()
        End Sub
    End Class

    Partial Public Class PEAOHHNJDBPONKNOAOEODAIDHCHENDGENIJN
        Public Sub AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(ByVal index As Integer)
            Me.Index = index
        End Sub
        Public Sub FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
            InitializeUI()
        End Sub
    End Class

    Partial Public Class PELDNJIGLMHEFBMIFAHNGJGBDEDAECAMIGIK
        Public Sub AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(ByVal index As Integer)
            BodyIndex = index
        End Sub
    End Class

    Partial Public Class EHKNOIABAPFNNNAELJDJEKEJMOOINKPKIKIH
        Public Sub AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(ByVal index As Integer)
            BodyIndex = index
        End Sub
        ' Its toggles are laid out (label beside the box) as the appearance section lays out its Auto toggle.
        Public Sub JCNLHECKPJDEEKGOHOIEPLHNHDIDGEHBKLAC()
            InitializeTexts() : Auto.KAFMGAJEALKHONGCHANBBJAPKDNGHMNJCELH() : LightOnOff.KAFMGAJEALKHONGCHANBBJAPKDNGHMNJCELH()
        End Sub
    End Class

    Partial Public Class IGOIPAKAAKEDJIMJCCLOJKBNDKLKNBPOPMPD
        Public Sub AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(ByVal index As Integer)
            IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB = index
        End Sub
    End Class
End Namespace

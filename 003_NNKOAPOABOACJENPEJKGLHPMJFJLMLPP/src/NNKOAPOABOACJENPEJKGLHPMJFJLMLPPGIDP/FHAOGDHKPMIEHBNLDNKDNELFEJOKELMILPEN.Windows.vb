' The GUI root's smaller windows under the names the tutorial pointer, the tools and the panels use
' (written from their callers: each hands out the controls the pointer moves to), and the root's
' refresh and layout steps.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class FHAOGDHKPMIEHBNLDNKDNELFEJOKELMILPEN
        ' After the licence state changes: bring the windows' values up to date.
        Public Sub PKJMMKFNJOJAGIDMMIIBGNEDJIEBKKKCFEFJ()
            LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK()
        End Sub

        ' While the tutorial waits for the user the side panel steps aside.
        Public Sub MCLAKMEGJEPDIOKOPFEJFJAGAOGKNLKLIACP()
            PCIJCACPOPPCGGGBDBJLIIFALGFLHCJDHAGJ()
        End Sub

        ' A bar changes height while it fades: lay the root's lines out again.
        Public Sub JCHJJJNJODEFGHNEENKJAJFNNDAHFECHNEKA()
            GODEFENKOOHGNDCEKMMBLNLIFNEBDAODGBDI()
        End Sub

        Public Sub MFMNMHGFGOCNGBIBGOMFLOAFPIBADMEHHMKK()
            GODEFENKOOHGNDCEKMMBLNLIFNEBDAODGBDI()
        End Sub
    End Class

    ' A window holding a row of buttons; Part(i) hands out the i-th. It stays hidden until opened.
    Public Class ButtonRowWindow
        Inherits FCGKDFPCBELMDHKFEIPHIIHLLHFEMCIGMACN

        Private ReadOnly parts As New List(Of Squid.Control)

        Public Sub New(ByVal count As Integer)
            For i = 0 To count - 1
                Dim b As New GuiButton
                b.Size = New Squid.Point(40, 40)
                b.Position = New Squid.Point(i * 45, 0)
                parts.Add(b)
                Controls.Add(b)
            Next
            Size = New Squid.Point(count * 45, 40)
            Visible = False
        End Sub

        Protected Function Part(ByVal i As Integer) As Squid.Control
            Return parts(i)
        End Function

        Public Sub Open()
            Visible = True
            DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
        End Sub
    End Class

    ' NIMBHG…: three buttons, a row of two more (MFHJFL…) and a text line.
    Public Class TargetRowWindow
        Inherits ButtonRowWindow

        Private ReadOnly secondRow As New StepRow
        Private ReadOnly caption As New Squid.Label

        Public Class StepRow
            Inherits ButtonRowWindow

            Public Sub New()
                MyBase.New(2)
            End Sub

            Public Function CGGJHCBLEHEDPOIEEANFOLDGNMGEOGMOEKCF() As Squid.Control
                Return Part(0)
            End Function

            Public Function DLMAPGNJEPENAFDFEDOEMIMPCFOMNHGNPBKI() As Squid.Control
                Return Part(1)
            End Function
        End Class

        Public Sub New()
            MyBase.New(3)
            secondRow.Position = New Squid.Point(Size.x, 0)
            caption.Position = New Squid.Point(0, 40)
            caption.Size = New Squid.Point(Size.x + secondRow.Size.x, 20)
            Controls.Add(secondRow)
            Controls.Add(caption)
        End Sub

        Public Function JDJAFKJCNGACEJNAGAAIKODEOJEDLIMJCGDO() As Squid.Control
            Return Part(0)
        End Function

        Public Function OEBGEONAFABCDDBODCMDDJHOJMPGPKMMGPMI() As Squid.Control
            Return Part(1)
        End Function

        Public Function DLNFIFGBCEJJBDABEDGPDJICCBJGIBLKJHOM() As Squid.Control
            Return Part(2)
        End Function

        Public Function MFHJFLBHJPFGKGGFAAEDNKMCDPFOKNIDPCMH() As StepRow
            Return secondRow
        End Function

        Public Function FJJEABKCOAINGEOLHBDENDKPLMNLHNMNILEO() As Squid.Label
            Return caption
        End Function
    End Class

    ' EJAFHC…: one button; the drag tool opens it (DHCMNB…, ICJLDG…).
    Public Class TargetHintWindow
        Inherits ButtonRowWindow

        Public Sub New()
            MyBase.New(1)
        End Sub

        Public Function KIBMKGHADGIGNHFIIDONJDONGHDBNJIPHMPO() As Squid.Control
            Return Part(0)
        End Function

        Public Sub DHCMNBPHKPFBAOGFMDGHAEMBDCEIHMNLFIPB()
            Open()
        End Sub

        Public Sub ICJLDGBCHKODJBNBNNKJICCFLIJLMPHOBLPI()
            Open()
        End Sub
    End Class

    ' A one-button window (ANIONC…, ONKFMH…); KKAJND… brings it up to date.
    Public Class SingleButtonWindow
        Inherits ButtonRowWindow

        Public Sub New()
            MyBase.New(1)
        End Sub

        Public Function HDCDMIAGPGIFDJAOMPMEGFNAODJHFFHOHDCO() As Squid.Control
            Return Part(0)
        End Function

        Public Function NEIJIHEIAFBPEABHNBDONFHBEECPFGHKCAAG() As Squid.Control
            Return Part(0)
        End Function

        Public Sub KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA()
            BaseUpdate()
        End Sub
    End Class

    ' KPDGOI…: a window holding a scrolling list; CHOBJP… scrolls it back to the top.
    Public Class ScrollListWindow
        Inherits FCGKDFPCBELMDHKFEIPHIIHLLHFEMCIGMACN

        Public ReadOnly Box As New LCKNEABAJAOFFODPDEFNIDMFICMFMNJMELKA

        Public Sub New()
            Box.Dock = Squid.DockStyle.Fill
            Controls.Add(Box)
        End Sub

        Public Sub CHOBJPJEGBOBKDKDMMBIOEIMDDEJKOLHJGIG()
            Box.CHOBJPJEGBOBKDKDMMBIOEIMDDEJKOLHJGIG()
        End Sub
    End Class
End Namespace

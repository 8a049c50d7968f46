' The trails options panel's readable names (TrailsPanel), written from its calls: its widgets are the
' program's check box, caption label, number box and skin button; its settings are the world's trail
' manager (TrailList of NENDDA…): shown, auto length, current and base length, clearing.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class PanelCheckBox
        Inherits OptionCheckBox
        Public Function GetChecked() As Boolean
            Return Checked
        End Function
        ' Shows a state without raising CheckedChanged (as SetChecked).
        Public Sub SetState(ByVal value As Boolean)
            SetChecked(value)
        End Sub
        Public Sub SetEnabled(ByVal value As Boolean)
            HBBELBOEEKIEJBNDHPGIBFPAJNANFFBODKCH(value)
        End Sub
    End Class

    Public Class PanelLabel
        Inherits PDFEFGOILKAODJPLLIBDJBLNIDNADKKEGKAE
    End Class

    Public Class PanelButton
        Inherits GuiButton
    End Class

    ' The number box: a typed value is committed, the wheel scrolls it; the items are its list of choices.
    Public Class PanelTextBox
        Inherits AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
        Public ReadOnly Items As New List(Of String)
        Public Event TextCommitted(ByVal sender As Squid.Control)
        Public Event ValueScrolled(ByVal sender As Object, ByVal delta As Double, ByVal shift As Boolean)
        Private Sub OnCommitted(ByVal sender As Object) Handles Me.LDKCJDLIEJKIKCEJCDINNIPAIHKBKPIEKNNF
            RaiseEvent TextCommitted(Me)
        End Sub
        Private Sub OnScrolled(ByVal sender As Object, ByVal amount As Double, ByVal add As Boolean) Handles Me.IMCANCNJNKHDDAMGGKIGMAKACPLEBJIMJGPE
            RaiseEvent ValueScrolled(sender, amount, add)
        End Sub
        Public Sub SetCaption(ByVal text As String)
            SetNameLabel(text)
        End Sub
        Public Sub SetTooltip(ByVal text As String, ByVal secondText As String)
            SetDebugText(text, secondText)
        End Sub
        Public Sub ClearItems()
            Items.Clear()
        End Sub
        Public Sub AddItem(ByVal text As String)
            Items.Add(text)
        End Sub
        Public Function GetValue() As Double
            Return GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM
        End Function
        Public Function IsEditing() As Boolean
            Return HDAKDBIDAGGFJCMBOPGFGELKANBMMOODAGNP()
        End Function
        Public Sub SetText(ByVal text As String)
            IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ(text)
        End Sub
        Public Function GetText() As String
            Return MHHPMHJNDIMHIALAKGOHPLGHNDFDFPMFHPBK()
        End Function
        Public Sub SetEnabled(ByVal value As Boolean)
            HBBELBOEEKIEJBNDHPGIBFPAJNANFFBODKCH(value)
        End Sub
    End Class

    Public NotInheritable Class TrailManager
        Friend Shared ReadOnly Property Trails As TrailList
            Get
                Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE
            End Get
        End Property
        Public Shared Sub ClearAll()
            Trails.OBHIDJMFEBDIJNGMAPOFGDOMNBAJDFHFMGEM()
        End Sub
        Public Shared Sub Toggle()
            Trails.NKAKCIGMJJKJMJGNJMMIOALHEOHCICEPKKID()
        End Sub
    End Class

    ' The panels' view of the program: options, display switches, tooltips and number text.
    Public NotInheritable Class Main
        Public Shared ReadOnly Options As New OptionSet, Display As New DisplaySwitches, Gui As New GuiParts

        Public Class OptionSet
            Public ReadOnly Trails As New TrailOptions
        End Class

        Public Class TrailOptions
            Public Property AutoLength As Boolean
                Get
                    Return TrailManager.Trails.MBJDMAPKNDPHGFLPEJKOEDKHJMGFPDHKDKFJ
                End Get
                Set(ByVal value As Boolean)
                    TrailManager.Trails.MBJDMAPKNDPHGFLPEJKOEDKHJMGFPDHKDKFJ = value
                End Set
            End Property
            Public ReadOnly Property CurrentSegments As Integer
                Get
                    Return TrailManager.Trails.LLPIOHIAJOMECLPFBFIGBPBJOGOHBHEOCCNC
                End Get
            End Property
            Public Property MinSegments As Integer
                Get
                    Return TrailManager.Trails.NLJGOADKHNMMPJJHGLBAEDMHGIKLDLGCJKDD
                End Get
                Set(ByVal value As Integer)
                    TrailManager.Trails.NLJGOADKHNMMPJJHGLBAEDMHGIKLDLGCJKDD = value
                End Set
            End Property
        End Class

        Public Class DisplaySwitches
            Public ReadOnly Property ShowTrails As Boolean
                Get
                    Return TrailManager.Trails.NPPKGFBBCPDJEEBDJDNLDBBOKCDOEENKMADJ
                End Get
            End Property
        End Class

        Public Class GuiParts
            Public ReadOnly Tooltips As New TooltipSetter
        End Class

        Public Class TooltipSetter
            Public Sub Attach(ByVal control As Squid.Control, ByVal text As String, ByVal secondText As String)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(control, text, secondText)
            End Sub
        End Class

        Public Shared Function FormatValue(ByVal value As Double) As String
            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GBPFELEDFCDOCLLLFPMPKODOANOIKGOABDGH(value, 0)
        End Function

        Public Shared Function ParseValue(ByVal text As String) As Double
            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AMBNNLKJMOPMOOOGALABKCDOODLAGAAPGGEF(text)
        End Function

        ' One wheel step (additive with shift, else by a factor), kept within min..max.
        Public Shared Function ScrollValue(ByVal value As Double, ByVal delta As Double, ByVal shift As Boolean, ByVal min As Double, ByVal max As Double) As Double
            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NNBOAINAHEIKIKGLAABCDJMDJKJIMBGIDIJG(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ACAJOEPGJOFPFAAFBBICCOKGFKIEHEDHICNJ(value, delta, shift), min, max)
        End Function
    End Class
End Namespace

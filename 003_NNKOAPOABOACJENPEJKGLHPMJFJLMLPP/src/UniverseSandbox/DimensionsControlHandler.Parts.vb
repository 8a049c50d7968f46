' The object action panel's readable names (DimensionsControlHandler), written from its calls and joined to
' the program: the bodies and checks of the simulation BAPGGL… (NKJEBO…), its body split (DPGEFD…) with
' the split popup's count and speed settings, the ring panel's delete and the dust groups' burst, the
' interface manager's selection and status line, and the delete command of the key commands (KENCAKNP…).
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

' A menu entry: a skin button showing its Text.
Public Class MenuButton
    Inherits NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.GuiButton
End Class

Namespace UniverseSandbox
    Public Class ControlHandler
        Inherits Squid.Frame
        Public Overridable Sub UpdateValues()
        End Sub
    End Class

    ' A button that asks first: a click arms it and shows the confirm caption, a second click confirms;
    ' leaving it while armed cancels.
    Public Class ConfirmButton
        Inherits NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.GuiButton
        Public Event Confirmed()
        Public Event Cancelled()
        Private caption, tip, confirmCaption, confirmTip As String
        Private armed As Boolean

        Public Sub SetText(ByVal text As String, ByVal hint As String, ByVal confirmText As String, ByVal confirmHint As String)
            caption = text : tip = hint : confirmCaption = confirmText : confirmTip = confirmHint
            Reset()
        End Sub

        Public Sub Reset()
            armed = False
            ShowCaption(caption, tip)
        End Sub

        Private Sub ShowCaption(ByVal text As String, ByVal hint As String)
            Me.Text = text
            G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(Me, hint, "")
        End Sub

        Private Sub Clicked(ByVal sender As Squid.Control) Handles Me.OnMouseClick
            If armed Then
                Reset()
                RaiseEvent Confirmed()
            Else
                armed = True
                ShowCaption(confirmCaption, confirmTip)
            End If
        End Sub

        Private Sub Left(ByVal sender As Squid.Control) Handles Me.OnMouseLeave
            If armed Then RaiseEvent Cancelled()
        End Sub
    End Class

    Public Class DimensionObject
        Public ReadOnly Body As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body
        Public Sub New(ByVal body As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body)
            Me.Body = body
        End Sub
    End Class

    Public NotInheritable Class Tracking
        Public Enum UserAction
            ExplosionAdded
            ExplosionCancelled
            LightPulseAdded
        End Enum
        Public Enum ActionContext
            None
        End Enum
    End Class

    Public NotInheritable Class ObjectActions
        Public Shared Sub DeleteSelected()
            NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.ILAKOLCPIGPHEILGLEOIKIMLDBLGFGLJIDIB()
        End Sub
    End Class

    Public NotInheritable Class Main
        Public Shared ReadOnly Simulation As New SimulationActions, Tracker As New UsageTracker, Menus As New MenuSet,
            Settings As New ActionSettings, Notifications As New Notifier, Scene As New SceneParts

        Public Shared Function DimensionObjects(ByVal index As Integer) As DimensionObject
            Return New DimensionObject(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index))
        End Function

        Public Class SimulationActions
            Public Function DimensionExists(ByVal index As Integer) As Boolean
                Return G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(index)
            End Function
            ' The body split, with the arguments in the order the split popup passes them.
            Public Sub Explode(ByVal index As Integer, ByVal pieces As Integer, ByVal speed As Double, ByVal depth As Integer)
                G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.DPGEFDPNOOJAHFCIKEOKPEPBIANIABCFCMEI(index, pieces, speed, depth)
            End Sub
            ' A burst of light sprites around the selected body, in a new dust group.
            Public Sub AddLightPulse()
                G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.ANOKOBEFFPGFAMEIODMNPILDMPNOCFEOLHGG().NPIKKCHDOHDLKFAFANKHGMNCEGAPEANPDPIB(Main.Menus.ObjectMenu.MenuIndex)
            End Sub
            ' As the scenario loader makes a black hole of a body.
            Public Sub MakeBlackHole(ByVal index As Integer)
                Dim b = G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index)
                b.Type = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.BLACKHOLE
                b.OMCBKOPAODCLNPKPNGHBDIHPNKIGFOLBADCE = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(29508)
            End Sub
        End Class

        ' Use of the actions, kept here: nothing is sent anywhere.
        Public Class UsageTracker
            Public ReadOnly Actions As New List(Of Tracking.UserAction)
            Public Sub Record(ByVal action As Tracking.UserAction, ByVal context As Tracking.ActionContext)
                Actions.Add(action)
            End Sub
        End Class

        Public Class MenuSet
            Public ReadOnly ObjectMenu As New ObjectMenuParts
        End Class

        ' The object menu acts on the selected body.
        Public Class ObjectMenuParts
            Public ReadOnly Property MenuIndex As Integer
                Get
                    Return G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB()
                End Get
            End Property
        End Class

        ' The split popup's piece count and speed.
        Public Class ActionSettings
            Public ReadOnly Property ExplosionPower As Integer
                Get
                    Return G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.FIBFBOCHOEBODNPJNFLIFGPDFNGHFKPOCAAG
                End Get
            End Property
            Public ReadOnly Property ExplosionSize As Double
                Get
                    Return G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.AAIIHLOGOCGJMOCFKPLJJJJJJKAPAJGPHADJ
                End Get
            End Property
        End Class

        Public Class Notifier
            Public Sub Show(ByVal text As String)
                G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(text)
            End Sub
        End Class

        Public Class SceneParts
            Public ReadOnly Rings As New RingParts
        End Class

        Public Class RingParts
            Public Sub DeleteRing(ByVal index As Integer)
                G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.CNKLMAMBFLHJDJOGAIBMMBHMNINNPCKNNCOH(index)
            End Sub
        End Class
    End Class

    ' The panel's buttons, stacked top to bottom.
    Partial Public Class DimensionsControlHandler
        Public Sub New()
            Delete = New ConfirmButton : AddExplosion = New ConfirmButton
            DelRing = New MenuButton : LightPulse = New MenuButton : BlackHole = New MenuButton
            Global.Panels.Stack(Me, 160, Delete, AddExplosion, DelRing, LightPulse, BlackHole)
        End Sub
    End Class
End Namespace

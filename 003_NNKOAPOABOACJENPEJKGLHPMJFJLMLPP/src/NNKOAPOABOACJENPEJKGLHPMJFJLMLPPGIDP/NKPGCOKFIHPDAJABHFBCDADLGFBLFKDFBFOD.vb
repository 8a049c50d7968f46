' Lays out a horizontal strip of named selectable items and tracks which one was last clicked.
' Each added item is paired with a background frame of the same name, size and position, so every
' name-based lookup or update reaches both controls. A click on an item records its name,
' highlights that pair after clearing all others, and then raises the public event with the
' clicked control.
Imports Squid


Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class NKPGCOKFIHPDAJABHFBCDADLGFBLFKDFBFOD

        Inherits IJDEKDDGGBDCEEGELNAECPNKIFDEIIFPGCPA

        Public Delegate Sub KOAGDNDPCAGDBFCLJLCEICEEFMAGBGCFFJBH(Ctrl As Squid.Control)

        Public Event CDJNHCNOKBNNKBFPEJKLIPPELCDPAGEPNBEP As KOAGDNDPCAGDBFCLJLCEICEEFMAGBGCFFJBH
        Dim _locked As Boolean
        Public GCDDILOOLELIGLGPKJEEGFNOLPMEGKAAEBCH As Boolean
        Dim _selectedName As String

        Public Sub New()
            GCDDILOOLELIGLGPKJEEGFNOLPMEGKAAEBCH = False
            Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.NFMPFFDAMMAAHEENECCEHBBMKCBOIENGJDEB
            ' Starts at 30 by 30; adding items later widens the strip but keeps the height at 30.
            Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(30, 30)
        End Sub

        Public ReadOnly Property FBBIELIKOMMIKGDOHJAHCADEEPMECFDKCADL As String
            Get
                Return _selectedName
            End Get
        End Property

        ''' <summary>
        ''' Returns the first child whose name matches. For a name added through the item method
        ''' this is the frame, because the frame is added to Controls before its item.
        ''' </summary>
        Public Function EFNPECDHCAFGOKGCHIAEFECFHGCPNGDFMEGC(ByVal Name As String) As Squid.Control
            For Each ctrl As Squid.Control In Me.Controls
                If ctrl.Name = Name Then
                    Return ctrl
                End If
            Next

            Return Nothing
        End Function

        Public Sub PFKKAEHCIMAFNGPHPLGMNKPNICMHCKLNAGAF(ByVal Name As String, ByVal MaxSize As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE)
            ' A Static local in an instance method is kept per instance, so it accumulates across
            ' calls as the x offset for the next item. For example, two items whose MaxSize x is
            ' 40 land at x 0 and 40, and the strip ends 80 wide.
            Static nextX As Integer = 0

            Dim fgfg As New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
            Dim bfbf As New Squid.Frame

            Me.Controls.Add(bfbf)
            Me.Controls.Add(fgfg)

            bfbf.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.AOMBPMMIGAKLFFIDMJKCFHEDNIMBPGNAGOAD
            fgfg.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(nextX, 0)
            nextX += MaxSize.BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL.x
            Me.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(nextX, 30)

            fgfg.Name = Name
            ' The frame copies the item's size and fade speed only after this call, so the frame
            ' matches whatever the call leaves on the item.
            fgfg.LCMPHFOIFGKECMICBJAHEPFMOFGJKNHCFBPK(MaxSize)

            bfbf.Name = fgfg.Name
            bfbf.Size = fgfg.Size
            bfbf.Position = fgfg.Position
            bfbf.FadeSpeed = fgfg.FadeSpeed

            AddHandler fgfg.OnMouseClick, AddressOf Item_MouseClick
        End Sub


        ''' <summary>
        ''' Highlights every child with the given name, both the item and its frame, after clearing
        ''' all children. It does not change the stored selected name; only a click does that.
        ''' </summary>
        Public Sub EMJDCNOKELALPKLCEAFBFNBLLCJBFFMEPGEF(ByVal Name As String)
            ResetItems()
            Dim ctrl As Squid.Control
            For Each ctrl In Me.Controls

                If ctrl.Name = Name Then

                    If TypeOf ctrl Is GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK Then

                        Dim fg As GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK = DirectCast(ctrl, GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK)

                        fg.AFPBHFDFFNKAHBOIINIILNLEJPOGJBMGGOCB(True)
                    End If

                    If TypeOf ctrl Is Squid.Frame Then
                        Dim cdcd As Squid.Frame = DirectCast(ctrl, Squid.Frame)
                        ' The frame gets the ControlState whose numeric value is 5 instead of a
                        ' named member.
                        cdcd.State = CType(5, Squid.ControlState)
                    End If

                End If
            Next

        End Sub

        ''' <summary>
        ''' Puts every item and every frame in the strip back to its unselected state, whatever its
        ''' name.
        ''' </summary>
        Private Sub ResetItems()
            Dim ctrl As Squid.Control
            For Each ctrl In Me.Controls

                If TypeOf ctrl Is GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK Then
                    Dim fg As GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK = DirectCast(ctrl, GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK)
                    fg.AFPBHFDFFNKAHBOIINIILNLEJPOGJBMGGOCB(False)
                End If

                If TypeOf ctrl Is Squid.Frame Then
                    Dim cdcd As Squid.Frame = DirectCast(ctrl, Squid.Frame)
                    cdcd.State = Squid.ControlState.Default
                End If
            Next

        End Sub

        ''' <summary>
        ''' Records the name before highlighting and raising the event, so handlers of the event
        ''' already see the new name through the read-only property.
        ''' </summary>
        Private Sub Item_MouseClick(Ctrl As Squid.Control)
            Dim fg As Squid.Control = Ctrl
            _selectedName = fg.Name
            EMJDCNOKELALPKLCEAFBFNBLLCJBFFMEPGEF(fg.Name)
            RaiseEvent CDJNHCNOKBNNKBFPEJKLIPPELCDPAGEPNBEP(Ctrl)
        End Sub

        ''' <summary>
        ''' Passes every child with this name, normally both the frame and its item, to the shared
        ''' helper together with Measure and Text.
        ''' </summary>
        Public Sub BGCHLFODAJMKNMIBHBFPOPIFEPCJFMALOBCP(ByVal Name As String, ByVal Measure As String, ByVal Text As String)
            Dim ctrl As Squid.Control
            For Each ctrl In Me.Controls
                If ctrl.Name = Name Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(ctrl, Measure, Text)
                End If
            Next
        End Sub
    End Class

End Namespace

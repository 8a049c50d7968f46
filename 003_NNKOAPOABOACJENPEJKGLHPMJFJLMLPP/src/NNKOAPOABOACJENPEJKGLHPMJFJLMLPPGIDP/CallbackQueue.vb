' Keeps pending callbacks in a dictionary keyed by rising IDs and runs them newest first. Each
' AddCallback overload gets a fresh entry from CreateEntry, which also points CurrentID at it,
' then stores either Lua arguments or a control ID and vector. ProcessNext walks CurrentID
' downward, removes the entry it finds and dispatches it by type. Reset empties the queue and
' restarts numbering.
Imports AwesomiumDotNet
Imports Squid
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class CallbackQueue
    Private Entries As Dictionary(Of ULong, CallbackEntry)

    Private LastID As ULong
    ''' <summary>
    ''' The ID that ProcessNext tries next; 0 means nothing is left, because NextID never hands out
    ''' 0.
    ''' </summary>
    Private CurrentID As ULong
    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        Entries = New Dictionary(Of ULong, CallbackEntry)
        LastID = 0
        CurrentID = 0
    End Sub
    ''' <summary>
    ''' IDs count up from 1: after New or Reset, the first call returns 1.
    ''' </summary>
    Private Function NextID() As ULong
        If LastID > ULong.MaxValue Then Throw New ArgumentOutOfRangeException(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(116522), New Exception)

        LastID += 1
        Return LastID

    End Function
    Public Sub Reset()
        LastID = 0
        CurrentID = 0
        Entries.Clear()

    End Sub
    Public Function CreateEntry() As CallbackEntry
        Dim NewEntry As CallbackEntry = New CallbackEntry(NextID())
        Entries.Add(NewEntry.ID, NewEntry)
        ' Entries added between ProcessNext calls run before older waiting ones, which the
        ' stepping-down loop reaches later.
        CurrentID = LastID
        Return NewEntry
    End Function
    Public Sub AddCallback(Args As Integer())
        Dim Entry As CallbackEntry = CreateEntry()
        Entry.CallbackType = FCHOALAOIDJHAHLDIAGCHKPONEBNKDOCOGPI.LuaFunctionCallback
        Entry.LuaArgs = Args

    End Sub
    Public Sub AddCallback(CallbackID As Integer, Evt As VectorMath.DVector3)

        Dim Entry As CallbackEntry = CreateEntry()
        Entry.CallbackType = FCHOALAOIDJHAHLDIAGCHKPONEBNKDOCOGPI.GUIEvent
        Entry.ControlID = CallbackID
        Entry.Handler = Evt


    End Sub

    Public Sub ProcessNext()
        Dim Entry As CallbackEntry

        ' Entries are removed once taken, and IDs with no entry are stepped past. With IDs 1 to 3,
        ' calls handle 3, 2, 1; then CurrentID is 0, lookup fails and it stops there.
        Do While CurrentID > 0 AndAlso Not Entries.ContainsKey(CurrentID)
            CurrentID -= 1
        Loop
        If Entries.TryGetValue(CurrentID, Entry) Then
            ' The entry is removed and CurrentID lowered before dispatch, so a later call cannot
            ' find it again.
            Entries.Remove(CurrentID)
            CurrentID -= 1
            Select Case Entry.CallbackType

                Case FCHOALAOIDJHAHLDIAGCHKPONEBNKDOCOGPI.GUIEvent

                    ' The control is looked up by ControlID and has a method called with False,
                    ' and then the event's vector is stored in it.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Entry.ControlID).NEAFCGBLPADJMBBFEHGJNKINDMAOPAKBDGBG(False)
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Entry.ControlID).KLDOPPGCACAPHNEAAEJNLJGALKEGLCLABGEI = Entry.Handler

                    Exit Select

                Case FCHOALAOIDJHAHLDIAGCHKPONEBNKDOCOGPI.LuaFunctionCallback
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.ALJLEJOILDNOGAKBABKPDLMKLEIDBHBDFHBP(Entry.LuaArgs)

                ' An entry of any other type is dropped without running.
                Case Else

            End Select

        Else
            ' Reached when no entry is left at or below CurrentID; a message box is shown instead.
            MsgBox(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(116554))
            Return
        End If

    End Sub
End Class
End Namespace

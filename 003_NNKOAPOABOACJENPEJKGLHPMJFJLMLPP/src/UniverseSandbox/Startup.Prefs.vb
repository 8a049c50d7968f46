' The UI width the start sets as its default (Settings.PanelWidth) is the program's own setting GCJOGJ…, the
' width the browser panel and its page view are laid out at.
Partial Public NotInheritable Class AppState
    Partial Public Class SettingsState
        Public Property PanelWidth As Integer
            Get
                Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GCJOGJOGGFMJACGNHNPCKHACKNMADEHJOEAK
            End Get
            Set(ByVal value As Integer)
                NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GCJOGJOGGFMJACGNHNPCKHACKNMADEHJOEAK = value
            End Set
        End Property
    End Class
End Class

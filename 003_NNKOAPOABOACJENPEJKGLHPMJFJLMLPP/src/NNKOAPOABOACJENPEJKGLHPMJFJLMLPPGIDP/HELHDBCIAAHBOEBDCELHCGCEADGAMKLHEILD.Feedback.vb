' Asks for the feedback screen: the same request flag the feedback button sets; the frame update
' opens the screen and clears the flag.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD
        Public Sub JHHPMOMNFHDDHIMAEOBIHGEMHADEOAKEINCK()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JHHPMOMNFHDDHIMAEOBIHGEMHADEOAKEINCK = True
        End Sub

        ' Called by the command handler (IHJDHMFP….vb:404) alone; the code shows nothing more.
        Public Sub GPNODGINCEMGALOGHCGDPKDKLNODELIPGKOP()
        End Sub
    End Class
End Namespace

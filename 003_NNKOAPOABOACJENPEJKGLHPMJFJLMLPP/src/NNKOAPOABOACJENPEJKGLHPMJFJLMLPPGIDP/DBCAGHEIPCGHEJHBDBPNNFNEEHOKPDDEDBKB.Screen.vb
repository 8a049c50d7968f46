' Keeps a box on screen, under the name the program's callers use (GuiHelpers.KeepOnScreen).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Module DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB
        Public Function NAKLIPINDCHCHHCEFKODJMCFFONMIPIOEOBE(ByVal offset As Squid.Point, ByVal position As Squid.Point, ByVal size As Squid.Point, ByVal padding As Squid.Point) As Squid.Point
            Return GuiHelpers.KeepOnScreen(offset, position, size, padding)
        End Function

        Public Function NAKLIPINDCHCHHCEFKODJMCFFONMIPIOEOBE(ByVal position As Squid.Point, ByVal size As Squid.Point, ByVal padding As Squid.Point) As Squid.Point
            Return GuiHelpers.KeepOnScreen(position, size, padding)
        End Function
    End Module
End Namespace

' Switches the form between a borderless, topmost window covering one monitor and its earlier
' normal window. FullBorder picks the monitor that holds the form's center, or else the primary
' one, and stores the maximized state, size and location in the public fields. It then removes the
' border and fills that monitor. FullScreen reads those fields back to restore a sizable,
' non-topmost window, so it depends on an earlier FullBorder call to have filled them.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class FullScreenForm

    ''' <summary>
    ''' Set by FullBorder and read by FullScreen to maximize the window again after restoring it.
    ''' </summary>
    Public WasMaximized As Boolean
    Public SavedLocation As Point
    Public SavedSize As Size

    Sub SetClientSize(ByVal clientWidth As Integer, ByVal clientHeight As Integer)
        ' Adds one border amount on each side, so a clientWidth of 640 with a border value of 4
        ' gives a Width of 648.
        Me.Width = clientWidth + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.MBJBPDEIBIDMBPGKDHAFCLENBPAMBCDFNJIB * 2
        ' Height adds the caption amount once, on top of the two border amounts.
        Me.Height = clientHeight + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.MDMCEEHOJHFMEKEKNIBGBLKHFAIHKAAMFLMA + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.MBJBPDEIBIDMBPGKDHAFCLENBPAMBCDFNJIB * 2
    End Sub

    Private Sub FullScreenForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Sub FullScreen()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        Me.Location = SavedLocation
        Me.TopMost = False
        Me.Size = SavedSize
        ' Maximizing comes after the saved bounds are applied, so un-maximizing later returns the
        ' window to those bounds.
        If WasMaximized Then Me.WindowState = Windows.Forms.FormWindowState.Maximized
    End Sub

    Sub FullBorder()
        Dim screenOrigin As New Point(0, 0)
        Dim currentScreen As Screen
        ' With Location (100,50) and Size 800x600, the center is (500,350).
        Dim formCenter As Point = New Point(CInt(Me.Location.X + Me.Width / 2), CInt(Me.Location.Y + Me.Height / 2))
        Dim screenFound As Boolean
        Dim screenWidth As Integer
        Dim screenHeight As Integer
        Dim bitsPerPixel As Integer
        ' Comparisons are strict, so a center lying exactly on a screen edge matches no screen and
        ' falls back to the primary screen.
        If System.Windows.Forms.Screen.AllScreens.Length > 1 Then
            For Each currentScreen In System.Windows.Forms.Screen.AllScreens
                If formCenter.X > currentScreen.Bounds.X And formCenter.X < currentScreen.Bounds.X + currentScreen.Bounds.Width Then
                    If formCenter.Y > currentScreen.Bounds.Y And formCenter.Y < currentScreen.Bounds.Y + currentScreen.Bounds.Height Then
                        screenFound = True
                        screenWidth = currentScreen.Bounds.Width
                        screenHeight = currentScreen.Bounds.Height
                        bitsPerPixel = currentScreen.BitsPerPixel
                        screenOrigin = New Point(currentScreen.Bounds.X, currentScreen.Bounds.Y)
                        Exit For
                    End If
                End If
            Next
        End If
        ' On fallback, screenOrigin stays at (0,0) and the color depth comes from another class
        ' instead of the screen.
        If screenFound = False Then
            screenWidth = Screen.PrimaryScreen.Bounds.Width
            screenHeight = Screen.PrimaryScreen.Bounds.Height
            bitsPerPixel = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.ICCNLFFBCNMDEHIDBPNAKCOBJFBKALDNNKCM
        End If
        ' Leaving the maximized state first makes SavedSize and SavedLocation hold the normal
        ' bounds.
        If Me.WindowState = Windows.Forms.FormWindowState.Maximized Then
            WasMaximized = True
            Me.WindowState = Windows.Forms.FormWindowState.Normal
        Else
            WasMaximized = False
        End If
        SavedSize = Me.Size
        SavedLocation = Me.Location
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.FCHOOBJBEPHNHLPLCJEKKOOPPILJDFKIJDDB = True
        ' Suspending layout applies the border, position and size changes together.
        Me.SuspendLayout()
        Me.TopMost = True
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Location = screenOrigin
        Me.Size = New Size(screenWidth, screenHeight)
        Me.ResumeLayout()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC("Width: " & screenWidth & ", Height: " & screenHeight & ", BitsPerPixel " & bitsPerPixel, False)
    End Sub
End Class
End Namespace

' Raises the form's opacity to full over time, blocking the caller while it pumps messages, and
' provides setters that route off-thread calls through Invoke onto the form's thread.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Threading
Imports MTV3D65
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class NBNDIFOLENMCPONEIKDFBCHHJFLIBAMBEEIH

    Private WorkerThread As Thread

    Private Sub MyForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        IconOutline.CreateOutlineImage(Me, PicBox)
    End Sub

    Delegate Sub SetVisibCallBack(ByVal Visib As Boolean)

    ''' <summary>
    ''' Calls from another thread are re-invoked on the form's thread, and any exception is only
    ''' written to the console.
    ''' </summary>
    Public Sub SetVisib(ByVal Visib As Boolean)
        Try
            If Me.InvokeRequired Then
                Dim d As New SetVisibCallBack(AddressOf SetVisib)
                Me.Invoke(d, New Object() {Visib})
            Else
                Me.Visible = Visib
            End If
        Catch ex As Exception
            Console.WriteLine("")
        End Try

    End Sub

    Delegate Sub SetOpacCallBack(ByVal Opac As Single)

    Private Sub SetOpac(ByVal Opac As Single)
        Try
            If Me.InvokeRequired Then
                Dim d As New SetOpacCallBack(AddressOf SetOpac)
                Me.Invoke(d, New Object() {Opac})
            Else
                Me.Opacity = Opac
            End If
        Catch ex As Exception
            Console.WriteLine("This action is forbidden")
        End Try

    End Sub

    Private StopFade As Boolean

    Public Sub FadeToSplash()

        Dim FadeFactor As Single = 0.0

        Dim StartTime As Date = Now()

        Dim BrightenDuration As Single = 3.0


        ' Opacity is left alone for tt seconds, then rises linearly over BrightenDuration seconds.
        Dim tt As Single = 0.5

        While True
            Pulse(0.05)
            ' Pumping messages keeps the form repainting while this loop holds the thread.
            Application.DoEvents()
            If FadeFactor >= 1.0 Then Exit While

            Dim ts As TimeSpan = Now.Subtract(StartTime)

            If ts.TotalSeconds > tt Then
                ' Example: 2 s elapsed gives (2 - 0.5) / 3 = 0.5.
                FadeFactor = CSng((ts.TotalSeconds - tt) / BrightenDuration)
                ' Clamping to exactly 1.0 lets the check at the top of the loop end the fade on
                ' the next pass.
                If FadeFactor > 1.0 Then FadeFactor = 1.0
                SetOpac(FadeFactor)
            End If

            If StopFade = True Then Exit While
        End While

    End Sub


End Class
End Namespace

' Holds an initialized flag, a device count and an array of DeviceEntry records. Initialize sets
' the flag, and Initialized reads or overrides it. Clear resets the count and the array.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class InputDevices

    Public Structure DeviceEntry
        Public Active As Boolean
        Public Index As Integer
    End Structure

    Private deviceCount As Integer
    Private isInitialized As Boolean
    Private devices() As DeviceEntry

    Public Sub New()

    End Sub

    Public Sub Initialize(ByVal handle As System.IntPtr)
        ' The handle is not stored; only the flag changes.
        isInitialized = True
    End Sub

    Public Sub Clear()
        For index As Integer = 1 To deviceCount
        Next
        deviceCount = 0
        ' Leaves a one-element array instead of Nothing, so devices(0) exists after Clear.
        ReDim devices(0 To 0)
    End Sub

    Public Property Initialized() As Boolean
        Get
            Return isInitialized
        End Get
        Set(ByVal value As Boolean)
            isInitialized = value
        End Set
    End Property

    Public Sub Poll()
    End Sub

    Public Sub Activate(ByVal index As Integer)
    End Sub

    Public Sub Shutdown()
    End Sub

End Class
End Namespace

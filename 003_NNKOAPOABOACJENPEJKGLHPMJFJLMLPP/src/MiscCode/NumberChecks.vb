' Runs a Double through the framework's NaN and infinity tests in turn, setting a local flag for
' each test it passes; Init has an empty body.
Namespace MiscCode
Public Class NumberChecks

    Public Shared Sub Init()
    End Sub

    Public Shared Sub InstanceTypeIsValueTypeNameMethodTest(ByVal instance As Double)
        If [Double].IsNaN(instance) Then
            Dim isNotANumber As Integer = 1
        End If
        ' An infinite value passes this test and one signed test below, so negative infinity sets
        ' two flags.
        If [Double].IsInfinity(instance) Then
            Dim isInfinite As Integer = 1
        End If
        If [Double].IsNegativeInfinity(instance) Then
            Dim isNegativeInfinite As Integer = 1
        End If
        If [Double].IsPositiveInfinity(instance) Then
            Dim isPositiveInfinite As Integer = 1
        End If
    End Sub

End Class
End Namespace

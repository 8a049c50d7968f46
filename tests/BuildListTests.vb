Imports System.Reflection
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP

' Issue 17: the debug panel ILEPCJ… (its buttons set the licence and trial flags) is in the build, and no code
' of the program creates it, so nothing a user can reach opens it.
Public Class BuildListTests
    <Fact> Public Sub NothingCreatesTheLicenceDebugPanel()
        Dim ctor = GetType(ILEPCJDLDGHNNOGNHPHAEJGNGDCDOOHAAICL).GetConstructor(Type.EmptyTypes)
        Const all = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.DeclaredOnly
        Dim creators As New List(Of String)
        For Each t In ctor.Module.GetTypes()
            For Each m As MethodBase In t.GetMethods(all).Cast(Of MethodBase)().Concat(t.GetConstructors(all))
                Dim il = If(m.GetMethodBody()?.GetILAsByteArray(), {})
                For i = 0 To il.Length - 5
                    If il(i) = &H73 AndAlso BitConverter.ToInt32(il, i + 1) = ctor.MetadataToken Then creators.Add(t.Name & "." & m.Name)
                Next
            Next
        Next
        Assert.Empty(creators)
    End Sub
End Class

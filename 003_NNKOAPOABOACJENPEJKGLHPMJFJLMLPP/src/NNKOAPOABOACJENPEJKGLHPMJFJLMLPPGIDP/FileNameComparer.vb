' Orders FileInfo objects by file name for IComparer-based sorts. It lowercases both names, then
' compares them with the supplied CompareInfo and options.
Imports System.Collections
Imports System.IO
Imports System.Globalization

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class FileNameComparer
        Implements IComparer
        Public Sub New(ByVal info As CompareInfo)
            m_CompareInfo = info
            ' None gives the culture's default comparison.
            m_CompareOptions = CompareOptions.None
        End Sub 'New

        Public Sub New(ByVal info As CompareInfo, ByVal options As CompareOptions)
            m_CompareInfo = info
            m_CompareOptions = options
        End Sub 'New

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' Returns equal for the same reference, including when both are Nothing; a single
            ' Nothing sorts before any file.
            If x Is y Then
                Return 0
            End If
            If x Is Nothing Then
                Return (-1)
            End If
            If y Is Nothing Then
                Return (1)
            End If
            Dim firstFile = TryCast(x, FileInfo)
            Dim secondFile = TryCast(y, FileInfo)
            ' Arguments that are not FileInfo are rejected rather than compared.
            If firstFile Is Nothing OrElse secondFile Is Nothing Then
                Throw New ArgumentException("fInfo")
            End If
            Dim firstName As String = firstFile.Name
            Dim secondName As String = secondFile.Name
            ' Lowercasing first makes "B.txt" and "b.txt" equal even with CompareOptions.None.
            Return (m_CompareInfo.Compare(firstName.ToLower(), secondName.ToLower(), m_CompareOptions))
        End Function 'Compare

        Private m_CompareInfo As CompareInfo
        Private m_CompareOptions As CompareOptions
    End Class 'FileNameComparer
End Namespace

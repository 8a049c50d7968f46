Namespace UniverseSandbox
Public Class CommandList

    Public Entries As List(Of CommandEntry)

    Private counter As Integer

#Region "Main Function"

    Public Sub New()
        AppGuard.Startup.Initialize()
        counter = 0
        Entries = New List(Of CommandEntry)
    End Sub

    ''' <summary>
    ''' Wraps the name, size and handler in a new CommandEntry whose Id is the counter after it is
    ''' raised, so the first entry gets Id 1 and the third gets Id 3; names are not checked for
    ''' duplicates.
    ''' </summary>
    Public Sub Add(ByVal _Name As String, ByVal _size As Integer, ByVal _func As CommandHandler)
        counter += 1

        Dim q As CommandEntry = New CommandEntry()
        q.Name = _Name
        q.Size = _size
        q.Handler = _func
        q.Id = counter
        Entries.Add(q)

    End Sub

    ''' <summary>
    ''' Returns the number of Add calls rather than Entries.Count, so the two differ if Entries is
    ''' changed directly.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return counter
        End Get
    End Property

#End Region

End Class
End Namespace

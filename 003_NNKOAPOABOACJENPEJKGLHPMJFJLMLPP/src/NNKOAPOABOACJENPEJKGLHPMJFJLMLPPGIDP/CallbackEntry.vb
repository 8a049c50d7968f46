' Holds one queued callback: an ID fixed at construction, plus payload fields that CallbackQueue
' fills in after creating the entry.
Imports AwesomiumDotNet
Imports Squid
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class CallbackEntry
    Public LuaArgs As Int32()
    Public Handler As VectorMath.DVector3
    Public ControlID As Int32
    ''' <summary>
    ''' Decides which payload ProcessNext reads: LuaArgs for Lua calls, or ControlID and Handler for
    ''' GUI events.
    ''' </summary>
    Public CallbackType As FCHOALAOIDJHAHLDIAGCHKPONEBNKDOCOGPI


    Private mID As ULong

    Public ReadOnly Property ID As ULong
        Get
            Return mID
        End Get
    End Property

    Public Sub New(ID_ As ULong)
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()

        LuaArgs = Nothing
        Handler = Nothing
        ControlID = 0

        mID = 0
        mID = ID_


    End Sub
End Class
End Namespace

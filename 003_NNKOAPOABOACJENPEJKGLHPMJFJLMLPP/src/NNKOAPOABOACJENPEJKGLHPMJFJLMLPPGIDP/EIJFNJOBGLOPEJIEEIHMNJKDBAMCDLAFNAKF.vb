Imports System.Threading
Imports System.ComponentModel

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
''' <summary>
''' Queues sentences and speaks them in order on one BackgroundWorker, skipping any sentence already
''' queued and logging each one as it is spoken.
''' </summary>
Public Class EIJFNJOBGLOPEJIEEIHMNJKDBAMCDLAFNAKF
    Private TTSSentences As TTSSentence()
    Private initialized As Boolean
    Private speechWorker As BackgroundWorker
    Private cancelRequested As Boolean
    Private ReadOnly sentenceLock As New Object
    Private isSpeaking As Boolean
    Private sentenceCount As Integer
    Private currentText As String

    Private Structure TTSSentence
        Public sentence As String
        Public spoken As Boolean
        Public important As Boolean
        Public displayText As String
        Public voice As BDHFPNNHJOCELEOEGJPOKNLLMLCJFJFEGPEI.BFFJFJIECFENNBLKDJCHHPGDIKKEMCLBFDGG
    End Structure

    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        initialized = False
    End Sub

    ''' <summary>
    ''' Does nothing when flag 1556 is set. Otherwise it queues text unless the same text, ignoring
    ''' case, was queued before, even if already spoken. It then tries to start the worker, even for
    ''' a duplicate.
    ''' </summary>
    Public Sub FODAMMMGNPLBHJPAGNEPKGNOFOOLLMIGMDIA(ByVal text As String, ByVal voice As BDHFPNNHJOCELEOEGJPOKNLLMLCJFJFEGPEI.BFFJFJIECFENNBLKDJCHHPGDIKKEMCLBFDGG) ' you can speak many sentences at once.
        Dim found As Boolean
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1556) Then

        Else
            If Not initialized Then NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()

            If text = "" Or text Is Nothing Then Return

            ' Slot 0 is an empty placeholder, so scans start at 1.
            For i As Integer = 1 To TTSSentences.GetUpperBound(0)
                If TTSSentences(i).sentence.ToLower = text.ToLower Then found = True : Exit For
            Next
            If Not found Then
                ' Grows by one slot per new sentence, and ReDim Preserve copies the whole array
                ' each time.
                SyncLock sentenceLock
                Dim i As Integer = TTSSentences.GetUpperBound(0) + 1
                ReDim Preserve TTSSentences(i)

                TTSSentences(i).sentence = text
                TTSSentences(i).spoken = False
                TTSSentences(i).displayText = text
                TTSSentences(i).voice = voice
                End SyncLock
            End If
            EKKOHMNKJBKFLBFIDMJLBEAHLJBODNFACDHI()
        End If
    End Sub

    Public Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        initialized = True
        ' One placeholder slot makes GetUpperBound(0) zero, so "1 To" loops run zero times until a
        ' sentence is added.
        TTSSentences = New TTSSentence(0) {}

        speechWorker = New BackgroundWorker
        ' Without this, CancelAsync throws InvalidOperationException.
        speechWorker.WorkerSupportsCancellation = True
        AddHandler speechWorker.DoWork, AddressOf SpeechWorker_DoWork
    End Sub

    Public Sub EKKOHMNKJBKFLBFIDMJLBEAHLJBODNFACDHI()
        ' isSpeaking is set before RunWorkerAsync, so repeat calls during a run return here
        ' instead of hitting the busy worker.
        If isSpeaking Then Exit Sub
        If Not speechWorker.IsBusy Then
            isSpeaking = True
            cancelRequested = False
            speechWorker.RunWorkerAsync()
        Else : DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(115790), False)
        End If
    End Sub

    Public Sub IPAOIKJHIJFOODEBFBLJMPKDOINEGHHGCMNF()
        cancelRequested = True
        If speechWorker IsNot Nothing Then speechWorker.CancelAsync()
    End Sub

    ''' <summary>
    ''' Also counts a pending cancel as busy, so callers don't restart the worker before it winds
    ''' down.
    ''' </summary>
    Public Function BBNDFLLCEDCHGECCEHEABHJDJLBGIOEEAOCH() As Boolean
        If speechWorker IsNot Nothing Then
            If speechWorker.IsBusy Then Return True
            If speechWorker.CancellationPending Then Return True
        End If
        Return False
    End Function

    Public Function DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() As Boolean
        Return isSpeaking
    End Function

    Public Function BLIADLFJKMGIFBKALNHFEJCHECADCCGNBCCN() As String
        Return currentText
    End Function

    Public Sub LDHANOEEOLHJBBDGDDBIOKBHLJHCLGOBINJA(ByVal value As String)
        currentText = value
    End Sub

    ''' <summary>
    ''' Runs only when flag 1560 is set. It polls in 0.05F steps until the wait condition holds,
    ''' then speaks.
    ''' </summary>
    Private Sub SpeechWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1560) Then

            Do Until DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.AOOIMFKEODNICAFAFEAJJNIOJDOFNIPKPHJD : DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ADIEJAELKGGNOJNFEJOICPHHIEJDPADAKCNL(0.05F) : Loop

            Dim spokeAny As Boolean

            Try
                Dim currentThread As System.Threading.Thread = System.Threading.Thread.CurrentThread
                ' Changes the culture of this worker thread only. Any failure is swallowed so
                ' speech still proceeds.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC("Current language is now " & System.Globalization.CultureInfo.CurrentCulture.EnglishName, False) : currentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC("Current language is now " & System.Globalization.CultureInfo.CurrentCulture.EnglishName, False)
            Catch ex As Exception
            End Try

            Try
                ' Rescans until a full pass speaks nothing, so sentences queued during speech are
                ' still spoken in this run.
                Do
                    spokeAny = False
                    For i As Integer = 1 To TTSSentences.GetUpperBound(0)
                        If TTSSentences(i).spoken = False Then
                            BDHFPNNHJOCELEOEGJPOKNLLMLCJFJFEGPEI.ABGJEEMBAJGJNFFAMLDOCDFGFPCAFPGCMKNM(TTSSentences(i).sentence, TTSSentences(i).voice)
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC("Speaking: " & TTSSentences(i).displayText, False)
                            SyncLock sentenceLock
                                TTSSentences(i).spoken = True
                            End SyncLock
                            spokeAny = True
                        End If

                        ' Checked after every slot, so a cancel takes effect after at most the
                        ' sentence in progress.
                        If cancelRequested Then
                            isSpeaking = False
                            Return
                        End If
                    Next

                    If Not spokeAny Then
                        SyncLock sentenceLock
                            For i As Integer = 1 To TTSSentences.GetUpperBound(0)
                                If TTSSentences(i).spoken = False Then spokeAny = True
                            Next
                            If Not spokeAny Then isSpeaking = False
                        End SyncLock
                    End If
                Loop Until spokeAny = False


            Catch ex As Exception
                ' Falls through to clear isSpeaking, so a later request can start the worker
                ' again.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA("TTS: A thread crashed in the TTS thread!", ex)
            End Try

        End If
        isSpeaking = False
    End Sub


End Class
End Namespace

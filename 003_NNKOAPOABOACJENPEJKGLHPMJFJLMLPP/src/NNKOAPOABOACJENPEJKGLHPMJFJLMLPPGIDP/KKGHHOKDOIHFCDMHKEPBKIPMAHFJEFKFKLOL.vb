Imports System.Math

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class SimulationClock
    Private time As SimulationDate
    Private nomtimeValue As Double
    Private secondsValue As Double
    Private flowDirectionValue As Integer

    ''' <summary>
    ''' Instantiate with time flowing at realtime
    ''' </summary>
    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        Initialize()
    End Sub
    ''' <summary>
    ''' Resets simulation time to 0, flowing forward at realtime
    ''' </summary>
    Public Sub Initialize()
        secondsValue = 0.0
        flowDirectionValue = 1
        nomtimeValue = 1.0
    End Sub
    ''' <summary>
    ''' Causes simulation time to increment normally
    ''' </summary>
    Public Sub Update(ByVal skip As Boolean)
        ' time must already be set by ModNo or SetStart, otherwise time is Nothing here.
        If skip = False AndAlso DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() = False Then
            ' Each call moves the count by nomtime × direction. For example, nomtime 2 with
            ' direction -1 takes 2 seconds off per call.
            secondsValue += nomtimeValue * flowDirectionValue
            ' Only secondsValue applies flowDirection. The date is always stepped by nomtime as
            ' given.
            time.Increment(nomtimeValue)
        End If
    End Sub
    ''' <summary>
    ''' Control of relative flow speed of the simulation (1=Normal, 2=double, 0.5=half)
    ''' </summary>
    Public Property nomtime() As Double
        Get
            Return nomtimeValue
        End Get
        Set(ByVal value As Double)
            ' The old speed is saved before it is overwritten, so the call below receives both the
            ' new and the previous value.
            Dim nomtimerecord As Double = nomtimeValue
            nomtimeValue = value

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.POGPCHBKIGPCIJMPDPDFOGKEOFFANOCLABKB(value, nomtimerecord)
        End Set
    End Property
    ''' <summary>
    ''' Re-instantiates the time object
    ''' </summary>
    Public Sub ModNo()
        time = New SimulationDate(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(130804))
    End Sub
    ''' <summary>
    ''' Sets the simulation seconds from the given string
    ''' </summary>
    Public Sub SetSimTime(ByVal value As String)
        ' This sets only the seconds count. The calendar date in time is not changed.
        secondsValue = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFMBPHABPMAKOMHOOAEBEGACKHCPBEIOHHNB(value)
    End Sub
    ''' <summary>
    ''' Specify the exact time to put simulation time to
    ''' </summary>
    Public Sub SetStart(ByVal value As String)
        time = New SimulationDate(value)
    End Sub
    ''' <summary>
    ''' Direction of time flow
    ''' </summary>
    Public Property flowDirection() As Integer
        Get
            Return flowDirectionValue
        End Get
        Set(ByVal value As Integer)
            flowDirectionValue = value
        End Set
    End Property
    ''' <summary>
    ''' Scale factor that represents the ratio between the simulation speed and the actual speed of time in seconds.
    ''' </summary>
    Public ReadOnly Property ScaleToRealTimeRatio() As Double
        Get
            ' The ratio scales linearly with nomtime, so doubling nomtime doubles the ratio.
            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.OAAOKIBKBHFCOBIBJMLCKGKDDPADNCGGMIAA() * nomtimeValue
        End Get
    End Property
    ''' <summary>
    ''' Returns the string stored in the SimulationDate instance "time"
    ''' </summary>
    Public ReadOnly Property TimeAsString() As String
        Get
            Return time.TimeAsString
        End Get
    End Property
    ''' <summary>
    ''' Returns the simulated time as a formatted string
    ''' </summary>
    Public ReadOnly Property TimeString() As String
        Get
            Return time.TimeString
        End Get
    End Property
    ''' <summary>
    ''' Total number of seconds since Jan 1st 2000 00:00:00
    ''' </summary>
    Public ReadOnly Property simtimesec() As Double
        Get
            Return secondsValue
        End Get
    End Property
    ''' <summary>
    ''' Number of Julian days since Jan 1st 2000 00:00:00
    ''' </summary>
    Public ReadOnly Property simtimeday() As Double
        Get
            ' 1.1574074074074073E-05 is 1/86400. For example, 86400 s gives 1.0 day.
            Return simtimesec * 1.1574074074074073E-05
        End Get
    End Property
    ''' <summary>
    ''' Number of Julian years since Jan 1st 2000 00:00:00
    ''' </summary>
    Public ReadOnly Property simtimeyr() As Double
        Get
            ' 3.168808781402895E-08 is 1/31557600, and one Julian year is 365.25 × 86400 s. For
            ' example, 31557600 s gives 1.0.
            Return simtimesec * 3.168808781402895E-08
        End Get
    End Property
End Class

Public Class SimulationDate
    Private yearOffset As Double
    Private yearFraction As Double
    Private currentDate As Date
    Private elapsedSeconds As Double
    Private usesDate As Boolean
    Private previousSeconds As Double

    ''' <summary>
    ''' Instantiate a new time object to a specific date and time
    ''' </summary>
    ''' <param name="DateTimeString">The immediate date and time string to initialize the object to</param>
    Public Sub New(ByVal DateTimeString As String)
        ' Date.Parse uses the current culture and throws FormatException if the string is not a
        ' valid date.
        currentDate = Date.Parse(DateTimeString)
        usesDate = True
    End Sub
    ''' <summary>
    ''' Increase time by a specified time in seconds
    ''' </summary>
    Public Sub Increment(ByVal seconds As Double)
        Dim isec As Double
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2180) Then

            ' The old total is kept before adding the step, so TimeString can pass both the
            ' current and the previous elapsed values.
            previousSeconds = elapsedSeconds
            elapsedSeconds += seconds

            If usesDate = True Then

                Dim rsec As Double = 0

                ' A step is split into whole Julian years and a remainder. The whole years go into
                ' yearOffset and only the remainder is added to the Date, so one large step cannot
                ' push the Date out of range.
                isec = Truncate(seconds / SECONDS_YEAR)
                rsec = seconds Mod SECONDS_YEAR

                ' A step shorter than one Julian year goes onto the date in full.
                If isec = 0 Then rsec = seconds

                If currentDate.Year > 6000 Then
                    ' 126230400000 seconds is 4000 Julian years (4000 × 31557600). Once the year
                    ' passes 6000, the date is moved back by that amount so later AddSeconds calls
                    ' stay below Date's limit of year 9999. For example, a date in year 6001
                    ' becomes a date in year 2001.
                    currentDate = currentDate.AddSeconds(-126230400000)
                    yearOffset += 4000
                End If

                yearOffset += isec

                currentDate = currentDate.AddSeconds(rsec)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns a decimalized year
    ''' </summary>
    Public Function Date2000() As Double
        ' yearOffset holds the whole years that were kept out of currentDate, so they are added
        ' back here.
        Return (currentDate.Year + yearFraction + yearOffset)
    End Function
    ''' <summary>
    ''' Current month
    ''' </summary>
    Public Function Month() As Integer
        Return currentDate.Month
    End Function
    ''' <summary>
    ''' Current day number
    ''' </summary>
    Public Function Day() As Integer
        Return currentDate.Day
    End Function

    Public Sub ModNo()
        Dim sevyrd As Date

        Dim dt2 As Date = Date.Parse(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(130810))
        Dim TS1 As TimeSpan = sevyrd.Subtract(dt2)
        sevyrd = sevyrd.AddSeconds(31557600)

        Dim str As String = sevyrd.ToShortDateString + FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(130852) + sevyrd.ToLongTimeString
        sevyrd = sevyrd
    End Sub
    ''' <summary>
    ''' Gives the time as a pre-formatted string
    ''' </summary>
    Public ReadOnly Property TimeAsString() As String
        Get
            Dim t As String() = Nothing
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2188) Then

            ElseIf usesDate Then
                t = New String(12) {}
                t(0) = Format(Date2000(), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(130958))
                t(1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(130970)
                t(2) = Format(Month(), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(130976))
                t(3) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(130984)
                t(4) = Format(Day(), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(130990))
                t(5) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(130998)
            Else
                ' Without a calendar date, only the raw elapsed seconds are shown.
                Return elapsedSeconds.ToString
            End If
            t(6) = Format(currentDate.Hour, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131004))
            t(7) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131012)
            t(8) = Format(currentDate.Minute, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131018))
            t(9) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131026)
            t(10) = Format(currentDate.Second, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131032))
            t(11) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131040)
            t(12) = Format(currentDate.Millisecond, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131046))
            Return String.Concat(t)
        End Get
    End Property
    ''' <summary>
    ''' Gives the time as a pre-formatted string
    ''' </summary>
    Public ReadOnly Property TimeString() As String
        Get
            Dim t As String() = Nothing
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2192) Then

            ElseIf usesDate Then
                t = New String(6) {}
                t(0) = Format(Date2000(), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131056))
                t(1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131068)
                t(2) = Format(Month(), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131074))
            Else
                ' Without a calendar date, the text is built from the current and previous elapsed
                ' seconds.
                Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB(elapsedSeconds, previousSeconds)
            End If
            t(3) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131082)
            t(4) = Format(Day(), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131088))
            t(5) = Format(currentDate, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131096))
            t(6) = AmPm

            Return String.Concat(t)
        End Get
    End Property
    Private ReadOnly Property AmPm() As String
        Get
            ' Hours 12 to 23 take the first suffix, and hours 0 to 11 take the second.
            If currentDate.Hour > 11 Then
                Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131112)
            Else
                Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131122)
            End If
        End Get
    End Property
End Class
End Namespace

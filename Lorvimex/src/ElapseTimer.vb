''' <summary>
''' Allows you to run some code and then get the elapsed time for that code execution.
''' Usage:
''' Dim timer As New Lorvimex.ElapseTimer()
''' Dim t As Integer = timer.ElapsedSeconds
''' Response.Write(t)
''' timer.Reset()
''' </summary>
Friend Class ElapseTimer
    '''''''''''''''''''''''''''''''''''''''''
    ' object members
    '''''''''''''''''''''''''''''''''''''''''
    Private _startTime As Date  ' date/time of instantiation or most recent reset
    Private _stopTime As Date   ' date/time when retrieving the elapsed time or seconds
    Private _elapsedTime As TimeSpan ' time difference of start and stop times

    '''''''''''''''''''''''''''''''''''''''''
    ' object constructor
    '''''''''''''''''''''''''''''''''''''''''
    Public Sub New()
        _startTime = Date.Now
    End Sub

    '''''''''''''''''''''''''''''''''''''''''
    ' object properties
    '''''''''''''''''''''''''''''''''''''''''
    ReadOnly Property [ElapsedTime]() As System.TimeSpan
        Get
            ' Date.Now is local wall time, so a clock or daylight-saving change shifts the result.
            _stopTime = Date.Now
            _elapsedTime = _stopTime.Subtract(_startTime)
            Return _elapsedTime
        End Get
    End Property
    ReadOnly Property [ElapsedSeconds]() As Integer
        Get
            _stopTime = Date.Now
            _elapsedTime = _stopTime.Subtract(_startTime)
            ' CInt rounds halves to even, so 2.5 seconds gives 2.
            Return CInt(Me.ElapsedTime.TotalSeconds)
        End Get
    End Property

    '''''''''''''''''''''''''''''''''''''''''
    ' object public methods
    '''''''''''''''''''''''''''''''''''''''''
    Public Sub Reset()
        _startTime = Date.Now
    End Sub
    Public Function SecondsToTimeString(ByVal seconds As Integer) As String
        ' TicksPerSecond is a Long, which keeps the product from overflowing Integer. Hours drops
        ' whole days, so 3725 gives 01:02:05 but 90000 gives 01:00:00.
        Dim ts As New TimeSpan(TimeSpan.TicksPerSecond * seconds)
        Return ts.Hours.ToString("00") & ":" & ts.Minutes.ToString("00") & ":" & ts.Seconds.ToString("00")
    End Function

End Class

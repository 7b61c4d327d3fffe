Public Class Timer

    Private startTime As Date
    Private stopTime As Date

    Public Sub New()
        ' Set the value of the start time and stop time.
        startTime = Now
        ' Equal times make LastRunTime report zero until a run finishes.
        stopTime = startTime
    End Sub 'New

    Public Function Start() As Date
        ' Start timing.
        startTime = Now
        ' Return the start time.
        Return startTime
    End Function 'Start

    ''' <summary>
    ''' Brackets let the keyword Stop serve as the method name.
    ''' </summary>
    Public Function [Stop]() As TimeSpan
        ' Return the elapsed time.
        stopTime = Now
        Return stopTime.Subtract(startTime)
    End Function '[Stop]

    Public Function LastRunTime() As TimeSpan
        Return stopTime.Subtract(startTime)
    End Function 'LastRunTime

End Class 'Timer

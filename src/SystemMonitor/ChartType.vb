Namespace SystemMonitor
    ''' <summary>
    ''' How DataChart draws its series: one vertical stick per sample, or a line through them.
    ''' </summary>
    Public Enum ChartType
        Stick
        Line
    End Enum
End Namespace

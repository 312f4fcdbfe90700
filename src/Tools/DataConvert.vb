Namespace Tools
    Public Class DataConvert
        ''' <summary>
        ''' NMEA degrees and minutes (ddmm.mmmm or dddmm.mmmm) to decimal degrees, as text with a
        ''' "." decimal point whatever the culture, since callers read it back with Val. For
        ''' example, "2503.1234" gives 25.05205... and "12133.0000" gives 121.55.
        ''' </summary>
        Public Shared Function DMtoD(ByVal pDM As String) As String
            Dim pValue As Double = Val(pDM)
            Dim pDegrees As Double = Math.Truncate(pValue / 100)
            Return (pDegrees + (pValue - pDegrees * 100) / 60).ToString(Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class
End Namespace

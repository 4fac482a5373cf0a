''' <summary>
''' Computes sample standard deviation using Average's mean, summing squared deviations, dividing by
''' count minus one, then square-rooting.
''' </summary>
Public Module Uncertainty
    Function StandardDeviation(ByVal dataPoints() As Single) As Single
        Dim mean As Single = Average(dataPoints)
        Dim dataPoint As Single
        For Each dataPoint In dataPoints
            StandardDeviation = StandardDeviation + (dataPoint - mean) ^ 2
        Next
        Return System.Math.Sqrt(StandardDeviation / dataPoints.GetUpperBound(0))
    End Function
End Module

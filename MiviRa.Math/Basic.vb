''' <summary>
''' Averages a Single array by summing its elements and dividing by the element count.
''' </summary>
Public Module Basic
    Function Average(ByVal dataPoints() As Single) As Single
        Dim dataPoint As Single
        For Each dataPoint In dataPoints
            Average = Average + dataPoint
        Next
        Return Average / (dataPoints.GetUpperBound(0) + 1)
    End Function
End Module

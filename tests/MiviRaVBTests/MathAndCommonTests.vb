Imports MiviRa.Common
Imports MiviRa.Math
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class MathAndCommonTests
    <Fact>
    Public Sub AverageAndStandardDeviationOfOneTwoThree()
        Dim dataPoints() As Single = {1, 2, 3}
        Assert.Equal(2.0F, Average(dataPoints))
        ' The squared deviations sum to 2, and the expected 1 means dividing by n−1=2 rather than
        ' n=3.
        Assert.Equal(1.0F, StandardDeviation(dataPoints))
        Assert.True(Single.IsNaN(Average(New Single() {})))
    End Sub

    <Fact>
    Public Sub SingleComparerOrdersNumbersAndNumericStrings()
        Dim values() As Object = {"10", 2.5, "-1", 3}
        Array.Sort(values, New SingleComparer())
        ' The expected order is numeric, so "10" sorts after 3 and "-1" comes first, unlike text
        ' order.
        Assert.Equal(New Object() {"-1", 2.5, 3, "10"}, values)
    End Sub

    <Fact>
    Public Sub InstrumentReadsBackWhatItSet()
        ' Not simulated, so this opens a real device at board 0, address 1, which must answer the
        ' query.
        Dim instrument As New Instrument(0, 1, False)
        instrument.Write("FREQ 10")
        instrument.Write("FREQ?")
        Assert.Equal("10", instrument.Read())
        ' Simulate leaves the device unset, so Write is dropped and Read returns "".
        Dim simulated As New Instrument(0, 1, False, True)
        simulated.Write("FREQ?")
        Assert.Equal("", simulated.Read())
    End Sub
End Class

Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class DriverObjectTests
    <Fact>
    Public Sub NewStartsAsF6121()
        Dim beamformer As New F61xx()
        Assert.True(beamformer.HasValidDriverHandle)
        Assert.Contains("F6202", beamformer.SUPPORTED_DEVICES)
    End Sub
End Class

Public Class SmokeTests
    <Fact>
    Public Sub Runs()
        Dim fs As Object = CreateObject("Scripting.FileSystemObject")
        Assert.True(fs.FolderExists("/tmp"))
        Dim f As New Profiler1.ParameterFrm
        Assert.Equal("-0.45", f.ThetaRef.Text)
    End Sub
End Class

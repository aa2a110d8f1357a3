Imports Xunit

Public Class StartTests
    <Fact>
    Public Sub ProgramStartsWithASchemaArgumentAndStaysOpen()
        Dim exe = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "xsd_view.exe")
        ' The built program runs under mono with the quoted schema path as its only argument.
        Dim start As New ProcessStartInfo("mono", """" & exe & """ """ & SchemaPath & """") With {.UseShellExecute = False}
        Using program = Process.Start(start)
            ' WaitForExit returns False while the process is still running after five seconds,
            ' which counts as staying open. Kill then ends it.
            Assert.False(program.WaitForExit(5000))
            program.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub AboutBoxOpensAndCloses()
        Dim wnd As New AboutBox
        wnd.Show()
        Assert.Contains("Version", wnd.LabelProduct.Text)
        wnd.OKButton.PerformClick()
        ' Clicking OK closes a form opened with Show, and closing disposes it.
        Assert.True(wnd.IsDisposed)
    End Sub
End Class

''' <summary>
''' Checks where the speed text steps between units for both interfaces.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub Units_StepAt1024AndAzureusUnitsConvert()
        OnUI(Sub()
                 WriteList("Edge 1048576 1048575")
                 StartMonitoring(WebUIBase & "gui/")
                 ' 1048576 B/s is exactly 1 MiB/s, while 1048575 is one byte short, stays in kilo
                 ' and rounds to 1024 k.
                 Assert.Equal("D:1 M U:1024 k - " & MyTitle, Window.Text)
                 WriteList("Huge 1073741824 1099511627776")
                 RefreshData()
                 Assert.Equal("D:1 G U:1 T - " & MyTitle, Window.Text)
                 Window.btnStartStop.PerformClick()

                 WriteList("Huge 1649267441664 3221225472")
                 StartMonitoring(WebUIBase)
                 Assert.Equal("D:1.5 T U:3 G - " & MyTitle, Window.Text)
             End Sub)
    End Sub

End Class

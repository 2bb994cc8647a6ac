''' <summary>
''' Shows the main window after Reset(12) and checks that each of its three buttons opens a window,
''' with the station's labels reading 50, 12 and 38 (50 − 12).
''' </summary>
Public Class StartTests
    <TearDown>
    Public Sub CloseWindows()
        CloseAll()
    End Sub

    <Test>
    Public Sub EachButtonOfTheMainWindowOpensItsWindow()
        Reset(12)
        Dim main As New Form1
        main.Show()
        Dim station As InputChan = Open(Of InputChan)(main.Button1)
        Assert.AreEqual({"50", "12", "38"}, {station.Label1.Text, station.Label4.Text, station.Label5.Text})
        Open(Of Report1)(main.Button2)
        Open(Of About)(main.Button3)
    End Sub
End Class

Imports System.IO

Public Class GameTests
    Implements IDisposable

    Public Sub New()
        'Start the window as Sub Main does
        frmMain = New Form1
        frmMain.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frmMain.Close()
    End Sub

    'Reads child N of the settings file as it stands on the disk
    Private Function SavedSetting(ByVal Setting As Integer) As String
        Dim SettingsFile As New Xml.XmlDocument
        SettingsFile.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.xml"))
        Return SettingsFile.DocumentElement.ChildNodes.Item(Setting).InnerText
    End Function

    <Fact()> Public Sub StartReadsSettingsAndPutsTheCardsOnTheWindow()
        Assert.Equal(SavedSetting(4), QuickestGame.ToString)
        Assert.Equal(SavedSetting(6), GamesPlayed.ToString)
        Assert.Equal(Color.FromName(SavedSetting(3)), frmMain.BackColor)
        Assert.Equal(DeckFront.Width, CardWidth * 52)
        Assert.Equal(DeckFront.Height, CardHeight)
        For iCard As Integer = 0 To 51
            Assert.Same(frmMain, Cards(iCard).Parent)
            Assert.Equal(New Size(CardWidth, CardHeight), Cards(iCard).Size)
        Next
    End Sub

    <Fact()> Public Sub ReadTextFileJoinsTheLinesWithCrLf()
        Dim FileName As String = Path.GetTempFileName()
        File.WriteAllText(FileName, "one" & vbLf & "two" & vbCrLf & "three" & vbCrLf)
        Assert.Equal("one" & vbCrLf & "two" & vbCrLf & "three", ReadTextFile(FileName))
        File.Delete(FileName)
    End Sub

End Class

Imports System.IO

Public Class GameTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets a fresh window. Show raises
    ''' Load, which reads the settings and deals, and DoEvents lets the pending window messages run.
    ''' </summary>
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
        ' Rereads the file from disk, so the asserts check what was saved rather than the values
        ' in memory.
        Return SettingsFile.DocumentElement.ChildNodes.Item(Setting).InnerText
    End Function

    'Clicks a card as the player does
    Private Sub ClickCard(ByVal iCard As Integer)
        ' Control.OnClick is protected, so it is reached through reflection; it raises the card's
        ' Click without any mouse position.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Cards(iCard), New Object() {EventArgs.Empty})
    End Sub

    'Runs the window's timers until the condition holds, five seconds at most
    Private Sub WaitFor(ByVal Condition As Func(Of Boolean))
        Dim Deadline As Date = Now.AddSeconds(5)
        ' The loop ends quietly at the deadline; the caller's asserts then report the failure.
        Do Until Condition() Or Now > Deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    <Fact()> Public Sub StartReadsSettingsAndPutsTheCardsOnTheWindow()
        Assert.Equal(SavedSetting(4), QuickestGame.ToString)
        Assert.Equal(SavedSetting(6), GamesPlayed.ToString)
        Assert.Equal(Color.FromName(SavedSetting(3)), frmMain.BackColor)
        ' The whole sheet must be exactly 52 card widths.
        Assert.Equal(DeckFront.Width, CardWidth * 52)
        Assert.Equal(DeckFront.Height, CardHeight)
        For iCard As Integer = 0 To 51
            Assert.Same(frmMain, Cards(iCard).Parent)
            Assert.Equal(New Size(CardWidth, CardHeight), Cards(iCard).Size)
        Next
    End Sub

    <Fact()> Public Sub DealLaysOutThePeaksTheStockAndThePile()
        For iCard As Integer = 0 To 51
            Assert.Equal(CardDeck(iCard), Cards(iCard).FullValue)
        Next
        'Each card names the cards it lies on, and covers the card under it
        Assert.Equal(New Integer() {9, 99, 9, 10, 4, 99, 5, 99, 0, 99}, New Integer() {PointsList(18, 1), PointsList(18, 2), PointsList(19, 1), PointsList(19, 2), PointsList(11, 1), PointsList(11, 2), PointsList(12, 1), PointsList(12, 2), PointsList(3, 1), PointsList(3, 2)})
        ' A lower child index is drawn in front, and card 19 is brought to the front after card
        ' 10.
        Assert.True(frmMain.Controls.GetChildIndex(Cards(19)) < frmMain.Controls.GetChildIndex(Cards(10)))
        Assert.True(Cards(27).FaceUp And Cards(27).OnTable)
        Assert.False(Cards(17).FaceUp)
        Assert.Equal(2, Cards(0).MyPoints)
        Assert.True(Cards(28).InStack And Not Cards(50).FaceUp)
        Assert.Equal(GapWidth, Cards(50).Left - Cards(49).Left)
        Assert.True(Cards(51).FaceUp)
        Assert.Equal(Cards(51).NumValue, CardInPlay)
        Assert.Equal(New Integer() {50, 23, 28}, New Integer() {TopStackCard, CardsRemaining, CardsOnTable})
        Assert.Equal("Cards Remaining: 23", frmMain.StatusBarPanel1.Text)
        Assert.True(frmMain.Timer1.Enabled)
    End Sub

    <Fact()> Public Sub DrawTurnsTheTopStockCardOntoThePile()
        Dim StockRight As Integer = Cards(50).Left
        ' Card 49 is not the top of the stock, so this click must change nothing.
        ClickCard(49)
        Assert.Equal(50, TopStackCard)
        ClickCard(50)
        Assert.Equal(Cards(51).Location, Cards(50).Location)
        Assert.True(Cards(50).FaceUp)
        Assert.Equal(Cards(50).NumValue, CardInPlay)
        Assert.Equal(49, TopStackCard)
        ' The next stock card stays where it lay rather than sliding into the freed place.
        Assert.Equal(StockRight, Cards(49).Left)
        Assert.Equal("Cards Remaining: 22", frmMain.StatusBarPanel1.Text)
    End Sub

    <Fact()> Public Sub TakeNeedsAFaceUpCardOneRankFromTheCardInPlay()
        ' An ace in play and a king are one rank apart, since ranks wrap.
        CardInPlay = 1
        Cards(18).FullValue = "KH"
        ClickCard(18)
        Assert.Equal(13, CardInPlay)
        Assert.False(Cards(18).OnTable)
        Assert.Equal("1", frmMain.lblStreak.Text)
        Assert.Equal(27, CardsOnTable)
        'Clicks that do not fit do nothing
        Cards(19).FullValue = "3C"
        ClickCard(19)
        ' Card 10 is a queen, one rank from the king, but card 19 still covers it.
        Cards(10).FullValue = "QD"
        ClickCard(10)
        Assert.True(Cards(19).OnTable And Cards(10).OnTable)
        Assert.False(Cards(9).FaceUp)
        'Taking the second card that lies on card 9 uncovers it
        Cards(19).FullValue = "QC"
        ClickCard(19)
        Assert.True(Cards(9).FaceUp)
        ' Card 10 started with 2 cards on it, 19 and 20, and now only 20 remains.
        Assert.Equal(1, Cards(10).MyPoints)
        ' The taken cards glide to the pile, so the test waits for both to arrive.
        WaitFor(Function() Cards(18).Location = Cards(51).Location And Cards(19).Location = Cards(51).Location)
        Assert.Equal(Cards(51).Location, Cards(19).Location)
    End Sub

    <Fact()> Public Sub WinWhenTheThreePeaksReachThePile()
        ' Known figures make the saved results predictable: 3599 s exceeds any elapsed time, the
        ' stock is untouched at 23, and the win streak becomes 1.
        WinStreak = 0
        BestWinStreak = 0
        MostCardsLeft = 0
        QuickestGame = 3599
        Dim Won As Integer = GamesWon
        ' Peaks 0 and 1 are placed on the pile as if already taken, and peak 2 becomes a free 6 on
        ' a 5.
        Cards(0).Location = Cards(51).Location
        Cards(1).Location = Cards(51).Location
        CardInPlay = 5
        Cards(2).FullValue = "6S"
        Cards(2).MyPoints = 0
        'A last card 16 px from the pile still ends its move
        Cards(2).Location = Cards(51).Location + New Size(16, 0)
        ClickCard(2)
        WaitFor(Function() frmMain.lblWinLose.Visible)
        Assert.Equal("You Win!", frmMain.lblWinLose.Text)
        Assert.False(frmMain.Timer1.Enabled)
        Assert.Equal(Won + 1, GamesWon)
        Assert.Equal(GamesWon.ToString, SavedSetting(7))
        Assert.Equal(CInt(GameTimer.TotalSeconds).ToString, SavedSetting(4))
        Assert.Equal("23", SavedSetting(5))
        Assert.Equal("1", SavedSetting(9))
    End Sub

    <Fact()> Public Sub LossWhenTheStockIsEmptyAndNoPlayIsLeft()
        ' Every bottom card but 18 becomes a king. Card 50, a 5, is the last stock card, and 18 is
        ' a 4 that is playable on it.
        For iCard As Integer = 18 To 27
            Cards(iCard).FullValue = "KS"
        Next
        Cards(18).FullValue = "4D"
        Cards(50).FullValue = "5H"
        CardsRemaining = 1
        Dim Lost As Integer = GamesLost
        ClickCard(50)
        ' A play is still open after the draw, so the game goes on.
        Assert.False(frmMain.lblWinLose.Visible)
        ' With a 4 in play, the face-up kings give no move and the stock is empty.
        ClickCard(18)
        Assert.True(frmMain.lblWinLose.Visible)
        Assert.Equal("You Lose!", frmMain.lblWinLose.Text)
        Assert.False(Cards(27).Visible)
        Assert.Equal(Lost + 1, GamesLost)
        Assert.Equal(GamesLost.ToString, SavedSetting(8))
        Assert.Equal(GamesPlayed.ToString, SavedSetting(6))
        'A new deal after a finished game counts no further loss and shows the table again
        frmMain.MenuItem2.PerformClick()
        Assert.Equal(Lost + 1, GamesLost)
        Assert.True(Cards(27).Visible)
        Assert.False(frmMain.lblWinLose.Visible)
        WaitFor(Function() Cards(18).Location = Cards(51).Location)
    End Sub

    <Fact()> Public Sub NewGameInMidGameCountsASilentLoss()
        ' After one draw the game is under way.
        ClickCard(50)
        Dim Lost As Integer = GamesLost
        frmMain.MenuItem2.PerformClick()
        Assert.Equal(Lost + 1, GamesLost)
        Assert.Equal(GamesLost.ToString, SavedSetting(8))
        Assert.False(frmMain.lblWinLose.Visible)
        Assert.True(Cards(50).InStack And Not Cards(50).FaceUp)
        ' The new deal refills the stock with its top card face down.
        Assert.Equal(New Integer() {50, 23}, New Integer() {TopStackCard, CardsRemaining})
    End Sub

    <Fact()> Public Sub ClockCountsTheGameSeconds()
        ' The clock starts at zero on each deal and reaches 1 at the first tick.
        Assert.Equal(TimeSpan.Zero, GameTimer)
        WaitFor(Function() GameTimer.TotalSeconds >= 1)
        Assert.Equal(1, CInt(GameTimer.TotalSeconds))
    End Sub

    <Fact()> Public Sub StatisticsShowTheFiguresAndOKClosesTheWindow()
        GamesWon = 7
        GamesPlayed = 9
        QuickestGame = 125
        Dim Shown As String = ""
        'The statistics window is modal, so a timer reads it and presses OK, and closes it if OK did not
        Dim ReadStats As New Timer
        ReadStats.Interval = 100
        AddHandler ReadStats.Tick, Sub()
                                       For Each OpenForm As Form In Application.OpenForms
                                           If TypeOf OpenForm Is frmStats Then
                                               If Shown <> "" Then
                                                   Shown = "OK left the window open"
                                                   OpenForm.Close()
                                                   Exit For
                                               End If
                                               Shown = OpenForm.Controls("lblWinsPercent").Text & " " & OpenForm.Controls("lblFastestWin").Text
                                               CType(OpenForm.Controls("Button1"), Button).PerformClick()
                                               Exit For
                                           End If
                                       Next
                                   End Sub
        ReadStats.Start()
        frmMain.MenuItem3.PerformClick()
        ReadStats.Dispose()
        ' 7 of 9 games is 77.78%, and 125 s shows as 02:05.
        Assert.Equal("77.78% 02:05", Shown)
    End Sub

    <Fact()> Public Sub ReadTextFileJoinsTheLinesWithCrLf()
        Dim FileName As String = Path.GetTempFileName()
        ' A bare LF and a CRLF both end a line, and the final line break adds no empty line.
        File.WriteAllText(FileName, "one" & vbLf & "two" & vbCrLf & "three" & vbCrLf)
        Assert.Equal("one" & vbCrLf & "two" & vbCrLf & "three", ReadTextFile(FileName))
        File.Delete(FileName)
    End Sub

End Class

''' <summary>
''' Reads ten settings from Settings.xml beside the program, then loads the card-face sheet and the
''' back image and sizes every card from the sheet. It gives each of the 52 Card controls a rounded
''' outline, adds them to the window and deals. DealCards shuffles a new CardDeck and lays cards 0
''' to 27 out in four overlapping rows, 28 to 50 as a fanned stock and 51 face up on the pile. It
''' then records in PointsList which cards each table card lies on, and in MyPoints how many cards
''' lie on each. The menus redeal, counting an unfinished game as a loss, or show the statistics
''' dialog, while Timer1 adds up game time.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Read the settings file that sits beside the program
        XMLPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.xml")
        m_xmld.Load(XMLPath)
        m_nodelist = m_xmld.SelectNodes("/Settings")
        m_node = m_nodelist.Item(0)
        ' Settings are taken by their position among the children of /Settings, not by element
        ' name, so reordering the file's elements shifts every value; child 3 is a color name for
        ' Color.FromName.
        CardFrontFile = m_node.ChildNodes.Item(0).InnerText
        BestStreak = m_node.ChildNodes.Item(1).InnerText
        CardBackFile = m_node.ChildNodes.Item(2).InnerText
        TableColor = Color.FromName(m_node.ChildNodes.Item(3).InnerText)
        QuickestGame = m_node.ChildNodes.Item(4).InnerText
        MostCardsLeft = m_node.ChildNodes.Item(5).InnerText
        GamesPlayed = m_node.ChildNodes.Item(6).InnerText
        GamesWon = m_node.ChildNodes.Item(7).InnerText
        GamesLost = m_node.ChildNodes.Item(8).InnerText
        BestWinStreak = m_node.ChildNodes.Item(9).InnerText

        'The face sheet holds all 52 faces in one row
        DeckFront = New Bitmap(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, CardFrontFile))
        CardBack = New Bitmap(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, CardBackFile))
        ' / is floating division, so a sheet 3796 px wide gives 73 px per card; the tests expect
        ' the sheet width to be an exact multiple of 52.
        CardWidth = DeckFront.Width / 52
        CardHeight = DeckFront.Height
        ' One fifth of a card is the step between fanned stock cards, e.g. 14.6 px for a 73 px
        ' card.
        GapWidth = CardWidth / 5
        Me.BackColor = TableColor

        'Every card takes this outline with rounded corners
        regionPath = New Drawing2D.GraphicsPath
        ' Each corner is a 10 px arc; the right and bottom arcs start 11 px in so that they end at
        ' CardWidth - 1 and CardHeight - 1, inside the control.
        regionPath.AddArc(0, 0, 10, 10, 180, 90)
        regionPath.AddArc(CardWidth - 11, 0, 10, 10, 270, 90)
        regionPath.AddArc(CardWidth - 11, CardHeight - 11, 10, 10, 0, 90)
        regionPath.AddArc(0, CardHeight - 11, 10, 10, 90, 90)
        regionPath.CloseFigure()

        For iCard As Integer = 0 To 51
            Cards(iCard) = New Card
            Cards(iCard).Size = New Size(CardWidth, CardHeight)
            ' Each card gets its own Region built from the shared path.
            Cards(iCard).Region = New Region(regionPath)
            Me.Controls.Add(Cards(iCard))
        Next
        DealCards()
    End Sub

    Private Sub DealCards()
        'Shuffle a fresh deck, each card goes to a random place among those already in
        Dim myRandom As New Random
        CardDeck.Clear()
        For Each theSuit As Char In "HSDC"
            For Each theRank As Char In "A23456789TJQK"
                ' Random.Next(n) returns 0 to n - 1, so Count + 1 also allows appending at the
                ' end. Entries are rank then suit, e.g. "TH".
                CardDeck.Insert(myRandom.Next(CardDeck.Count + 1), theRank & theSuit)
            Next
        Next

        'Cards 0-27 make the three peaks, 28-50 the stock and 51 starts the pile
        Dim LeftEdge As Integer = (Me.ClientSize.Width - CardWidth * 10) / 2
        ' LeftEdge centres the ten-card bottom row. Each row sits half a card lower so it overlaps
        ' the row above. The stock starts 24 px below the bottom row's lower edge.
        Dim HalfHeight As Integer = CardHeight / 2
        Dim StockTop As Integer = 16 + HalfHeight * 3 + CardHeight + 24
        For iCard As Integer = 0 To 51
            With Cards(iCard)
                .CardNumber = iCard
                .FullValue = CardDeck(iCard)
                .OnTable = (iCard <= 27)
                .InStack = (iCard >= 28 And iCard <= 50)
                .FaceUp = False
                .Visible = True
                Select Case iCard
                    Case 0 To 2
                        ' The peaks sit at 1.5, 4.5 and 7.5 card widths.
                        .Location = New Point(LeftEdge + CardWidth * (3 * iCard + 1.5), 16)
                    Case 3 To 8
                        ' (iCard - 3) \ 2 picks the peak pair and Mod 2 the side, giving 1, 2, 4,
                        ' 5, 7 and 8 card widths for cards 3 to 8.
                        .Location = New Point(LeftEdge + CardWidth * (3 * ((iCard - 3) \ 2) + (iCard - 3) Mod 2 + 1), 16 + HalfHeight)
                    Case 9 To 17
                        .Location = New Point(LeftEdge + CardWidth * (iCard - 9 + 0.5), 16 + HalfHeight * 2)
                    Case 18 To 27
                        .Location = New Point(LeftEdge + CardWidth * (iCard - 18), 16 + HalfHeight * 3)
                    Case 28 To 50
                        ' Card 28 is leftmost and card 50, the top of the stock, is 22 gaps to its
                        ' right.
                        .Location = New Point(LeftEdge + GapWidth * (iCard - 28), StockTop)
                    Case 51
                        .Location = New Point(LeftEdge + GapWidth * 22 + CardWidth * 2, StockTop)
                        .FaceUp = True
                        CardInPlay = .NumValue
                End Select
                'The covering card is drawn on top
                .BringToFront()
            End With
        Next

        'A table card lies on the cards of the row above that it overlaps
        Dim Covers(27) As Integer
        ' Slot 1 and slot 2 hold up to two cards that card iCard lies on, and 99 means none. A
        ' match needs a top exactly half a card higher and a left edge less than one card width
        ' away. For example, card 19 at 1 width lies on card 9 at 0.5 and card 10 at 1.5.
        For iCard As Integer = 0 To 27
            PointsList(iCard, 1) = 99
            PointsList(iCard, 2) = 99
            For iUnder As Integer = 0 To iCard - 1
                If Cards(iUnder).Top = Cards(iCard).Top - HalfHeight And Math.Abs(Cards(iUnder).Left - Cards(iCard).Left) < CardWidth Then
                    If PointsList(iCard, 1) = 99 Then PointsList(iCard, 1) = iUnder Else PointsList(iCard, 2) = iUnder
                    Covers(iUnder) += 1
                End If
            Next
        Next
        'The uncovered bottom row turns face up here
        For iCard As Integer = 0 To 27
            ' For example, peak 0 gets 2 because cards 3 and 4 lie on it, and the bottom row gets
            ' 0.
            Cards(iCard).MyPoints = Covers(iCard)
        Next

        ' Card 50 is the next stock card to draw, and 23 stock cards and 28 table cards remain.
        TopStackCard = 50
        CardsRemaining = 23
        CardsOnTable = 28
        Streak = 0
        lblStreak.Text = Streak
        StatusBarPanel1.Text = "Cards Remaining: " & CardsRemaining
        lblWinLose.Visible = False
        GameTimer = TimeSpan.Zero
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each tick adds one second, and DealCards resets the count.
        GameTimer = GameTimer.Add(New TimeSpan(0, 0, 1))
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        'A game left unfinished counts as a loss
        If MiddleOfGame = True Then GameLost(True)
        DealCards()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim myStats As New frmStats
        myStats.ShowDialog()
        ' ShowDialog does not dispose the form, so it is disposed here.
        myStats.Dispose()
    End Sub

End Class

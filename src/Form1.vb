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
        CardWidth = DeckFront.Width / 52
        CardHeight = DeckFront.Height
        GapWidth = CardWidth / 5
        Me.BackColor = TableColor

        'Every card takes this outline with rounded corners
        regionPath = New Drawing2D.GraphicsPath
        regionPath.AddArc(0, 0, 10, 10, 180, 90)
        regionPath.AddArc(CardWidth - 11, 0, 10, 10, 270, 90)
        regionPath.AddArc(CardWidth - 11, CardHeight - 11, 10, 10, 0, 90)
        regionPath.AddArc(0, CardHeight - 11, 10, 10, 90, 90)
        regionPath.CloseFigure()

        For iCard As Integer = 0 To 51
            Cards(iCard) = New Card
            Cards(iCard).Size = New Size(CardWidth, CardHeight)
            Cards(iCard).Region = New Region(regionPath)
            Me.Controls.Add(Cards(iCard))
        Next
    End Sub

End Class

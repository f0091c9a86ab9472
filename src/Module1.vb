' Holds the game's shared state as module-level fields that the forms read and write, and records
' each finished game. Main shows Form1 modally, and once it closes, Main drops the references and
' disposes the cards. GameWon and GameLost stop the form's timer, end the game, update the
' counters and persist them through SetXMLSetting. SetXMLSetting writes into a child of m_node by
' index and saves m_xmld to XMLPath, so all three must be loaded before any result is recorded.
' ReadTextFile returns a whole text file as one string.
Imports System.Drawing.Drawing2D
Imports System.Xml
Imports System.Collections.Specialized
Imports System.IO
Module Module1
    'General vars
    Public frmMain As Form1

    Public CardDeck As New StringCollection
    Public CardFrontFile As String
    Public CardBackFile As String
    Public NeedRefreshCards As Boolean
    Public CardBack As Bitmap
    Public CardInPlay As Integer
    Public TopStackCard As Integer
    Public CardsRemaining As Integer
    Public CardsOnTable As Integer
    Public MiddleOfGame As Boolean
    Public PointsList(27, 2) As Integer
    Public PxPerStep As Integer = 8
    Public CardWidth As Integer
    Public GapWidth As Integer
    Public CardHeight As Integer
    Public regionPath As GraphicsPath
    Public Cards(51) As Card
    Public GameTimer As TimeSpan
    Public DeckFront As Bitmap
    Public XMLPath As String
    Public m_xmld As XmlDocument = New XmlDocument
    Public m_nodelist As XmlNodeList
    Public m_node As XmlNode
    Public TableColor As Color

    'Stats Vars
    Public Streak As Integer
    Public BestStreak As Integer
    Public QuickestGame As Integer
    Public MostCardsLeft As Integer
    Public GamesPlayed As Integer
    Public GamesWon As Integer
    Public GamesLost As Integer
    Public WinStreak As Integer
    Public BestWinStreak As Integer
    ''' <summary>
    ''' Setting is a zero-based child index under m_node; the callers use 4 for quickest game, 5 for
    ''' most cards left, 6 for games played, 7 for wins, 8 for losses and 9 for best win streak. The
    ''' document is saved on every call, so each value reaches disk at once.
    ''' </summary>
    Sub SetXMLSetting(ByVal Setting As Integer, ByVal Value As String)
        m_node.ChildNodes.Item(Setting).InnerText = Value
        m_xmld.Save(XMLPath)
    End Sub

    <STAThread()> _
    Sub Main()
        frmMain = New Form1
        frmMain.ShowDialog()
        'Clean up stuff
        CardDeck = Nothing
        DeckFront = Nothing
        CardBack = Nothing
        regionPath = Nothing
        m_node = Nothing
        m_xmld = Nothing
        ' This runs only after the dialog has closed, and it expects all 52 Cards entries to have
        ' been created.
        For iRefresh As Integer = 0 To 51
            Cards(iRefresh).Dispose()
        Next
    End Sub
    Sub GameWon()
        'We won, show the message
        frmMain.Timer1.Enabled = False
        MiddleOfGame = False
        frmMain.lblWinLose.Text = "You Win!"
        ' Centres the label, for example a form 400 wide and a label 100 wide give Left = 200 - 50
        ' = 150.
        frmMain.lblWinLose.Left = frmMain.Width / 2 - frmMain.lblWinLose.Width / 2
        frmMain.lblWinLose.Visible = True
        WinStreak += 1
        ' TotalSeconds is a Double, so storing it in the Integer rounds it to whole seconds.
        If GameTimer.TotalSeconds < QuickestGame Then
            QuickestGame = GameTimer.TotalSeconds
            SetXMLSetting(4, QuickestGame.ToString)
        End If
        If CardsRemaining > MostCardsLeft Then
            MostCardsLeft = CardsRemaining
            SetXMLSetting(5, MostCardsLeft.ToString)
        End If
        If WinStreak > BestWinStreak Then
            BestWinStreak = WinStreak
            SetXMLSetting(9, BestWinStreak.ToString)
        End If

        ' These totals are counted and saved on every win, whether or not a best value changed.
        GamesPlayed += 1
        GamesWon += 1
        SetXMLSetting(6, GamesPlayed.ToString)
        SetXMLSetting(7, GamesWon.ToString)

    End Sub
    Sub GameLost(ByVal Silent As Boolean)
        'We lost, show the message
        frmMain.Timer1.Enabled = False
        MiddleOfGame = False
        WinStreak = 0
        ' Silent skips hiding the cards and showing the message, but the streak is still reset and
        ' the loss is still counted and saved.
        If Not Silent Then
            For iRefresh As Integer = 0 To 51
                ' Only cards flagged OnTable are hidden; cards off the table keep their
                ' visibility.
                If Cards(iRefresh).OnTable = True Then
                    Cards(iRefresh).Visible = False
                End If
            Next
            frmMain.lblWinLose.Text = "You Lose!"
            frmMain.lblWinLose.Left = frmMain.Width / 2 - frmMain.lblWinLose.Width / 2
            frmMain.lblWinLose.Visible = True
        End If

        GamesPlayed += 1
        GamesLost += 1
        SetXMLSetting(6, GamesPlayed.ToString)
        SetXMLSetting(8, GamesLost.ToString)
    End Sub
    Function ReadTextFile(ByVal file2read As String) As String
        ' Get the next free file handler index
        Dim fileNum As Integer
        Dim FileContents As String
        ' FreeFile returns a file number not already in use, which the later calls share.
        fileNum = FreeFile()
        FileOpen(fileNum, file2read, OpenMode.Input, OpenAccess.Default, OpenShare.Default)

        Dim OneLine As String
        Do While Not EOF(fileNum)
            OneLine = LineInput(fileNum)
            ' Each line is rejoined with CrLf, so the result uses CrLf whatever the file's own
            ' line endings were.
            FileContents = FileContents & OneLine & ControlChars.CrLf
        Loop

        'Remove last newline from our string
        ReadTextFile = FileContents.Substring(0, FileContents.Length - ControlChars.CrLf.Length)


        FileClose(fileNum)
    End Function
End Module

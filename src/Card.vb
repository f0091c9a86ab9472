' Defines a card control that keeps its rank, suit, face state and place, and cuts its face from
' one strip image. Setting FullValue derives NumValue and Suit and builds the face bitmap, which
' Paint shows only while FaceUp is true. Clicking a face-up table card one rank from CardInPlay
' calls TakeCard, which starts an AniClass move to the pile at Cards(51), lowers MyPoints on the
' cards listed in PointsList and updates the streak. Clicking the top stack card turns it onto the
' pile instead. Either path can end in CheckIfLost, which reads shared game state.
Imports System.Math

Public Class Card

    Private pFaceUp As Boolean
    Private pInStack As Boolean
    Private pNumValue As Integer
    Private pFullValue As String
    Private pSuit As String
    Private myBG As Image
    Private pCardNumber As Integer
    Private pMyPoints As Integer
    Private pOnTable As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Property FaceUp() As Boolean
        Get
            Return pFaceUp
        End Get
        Set(ByVal Value As Boolean)
            pFaceUp = Value
            ' False shows the shared CardBack; True clears the background so the next Paint puts
            ' in the cropped face kept in myBG.
            If Value = False Then
                Me.BackgroundImage = CardBack
            Else
                Me.BackgroundImage = Nothing
            End If
        End Set
    End Property

    Public Property InStack() As Boolean
        Get
            Return pInStack
        End Get
        Set(ByVal Value As Boolean)
            pInStack = Value
        End Set
    End Property

    Public Property NumValue() As Integer
        Get
            Return pNumValue
        End Get
        Set(ByVal Value As Integer)
            pNumValue = Value
        End Set
    End Property

    Public Property MyPoints() As Integer
        Get
            Return pMyPoints
        End Get
        Set(ByVal MyPoint As Integer)
            pMyPoints = MyPoint
            ' TakeCard lowers this by one for each taken card whose PointsList entry names this
            ' card, and at zero the card turns face up.
            If MyPoints = 0 Then FaceUp = True
        End Set
    End Property
    Public Property CardNumber() As Integer
        Get
            Return pCardNumber
        End Get
        Set(ByVal CardNumberVal As Integer)
            pCardNumber = CardNumberVal
        End Set
    End Property

    Public Property FullValue() As String
        Get
            Return pFullValue
        End Get
        Set(ByVal Value As String)
            pFullValue = Value
            ' Only the first character sets the rank: A, T, J, Q and K map to 1, 10, 11, 12 and
            ' 13, and any other character is converted to its digit, so "7D" gives 7.
            Select Case Strings.Left(Value, 1)
                Case Is = "A"
                    NumValue = 1
                Case Is = "T"
                    NumValue = 10
                Case Is = "J"
                    NumValue = 11
                Case Is = "Q"
                    NumValue = 12
                Case Is = "K"
                    NumValue = 13
                Case Else
                    NumValue = Strings.Left(Value, 1)
            End Select
            ' The last character is the suit letter.
            Suit = Strings.Right(Value, 1)
            Dim tmpBitMap As New Bitmap(CardWidth, CardHeight)
            Dim tmpGraphic As Graphics = Graphics.FromImage(tmpBitMap)
            Dim startX As Integer
            ' Suits sit in blocks of 13 card widths in DeckFront in the order H, S, D, C, and the
            ' rank picks the slot inside the block after the one-width shift below; "QH" gives 12W
            ' minus W, and "5C" gives 5W plus 39W minus W, which is 43W.
            Select Case pSuit
                Case Is = "H"
                    startX = NumValue * CardWidth
                Case Is = "S"
                    startX = NumValue * CardWidth + CardWidth * 13
                Case Is = "D"
                    startX = NumValue * CardWidth + CardWidth * 26
                Case Is = "C"
                    startX = NumValue * CardWidth + CardWidth * 39
            End Select
            startX = startX - CardWidth
            Dim SourceRect As New Rectangle(startX, 0, CardWidth, CardHeight)
            ' The face is cropped once here and kept in myBG, so painting only swaps the
            ' background image.
            tmpGraphic.DrawImage(DeckFront, 0, 0, SourceRect, GraphicsUnit.Pixel)
            tmpGraphic.Dispose()
            myBG = tmpBitMap
        End Set
    End Property

    Public Property Suit() As String
        Get
            Return pSuit
        End Get
        Set(ByVal Value As String)
            pSuit = Value
        End Set
    End Property

    Public Property OnTable() As Boolean
        Get
            Return pOnTable
        End Get
        Set(ByVal Value As Boolean)
            pOnTable = Value
        End Set
    End Property

    Private Sub Card_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        If InStack = False Then
            If FaceUp = True Then
                ' A rank difference of 1 is an adjacent card, 12 is the ace and king wrap, and a
                ' difference above 80 lets any face-up card be taken when CardInPlay lies far
                ' outside 1 to 13.
                If Abs(CardInPlay - NumValue) = 1 Then TakeCard()
                If Abs(CardInPlay - NumValue) = 12 Then TakeCard()
                If Abs(CardInPlay - NumValue) > 80 Then TakeCard()
            End If
        Else
            ' Only the current top of the stack reacts; it moves onto the pile at the location of
            ' Cards(51) and becomes the card in play.
            If CardNumber = TopStackCard Then
                Me.BringToFront()
                FaceUp = True
                Me.Location = Cards(51).Location
                CardInPlay = NumValue
                TopStackCard = CardNumber - 1
                ' The stack cards from index 28 up to the new top each shift right by GapWidth.
                For loopCounter As Integer = 28 To TopStackCard
                    Cards(loopCounter).Left = Cards(loopCounter).Left + GapWidth
                Next
                ' Drawing from the stack breaks the streak and uses up one of CardsRemaining.
                Streak = 0
                frmMain.lblStreak.Text = Streak
                CardsRemaining -= 1
                frmMain.StatusBarPanel1.Text = "Cards Remaining: " & CardsRemaining
                MiddleOfGame = True
                CheckIfLost()
            End If
        End If
    End Sub
    Private Sub TakeCard()
        Me.BringToFront()
        Dim myAniCard As New AniClass
        ' The animation runs on its own timer, so this method carries on and CardInPlay is updated
        ' while the card is still moving.
        myAniCard.AniMove(pCardNumber, Me.Location, Cards(51).Location)
        CardInPlay = NumValue
        ' Check and changes points values after taking a card
        ' Make sure the card in question has points that need to be subtracted from
        If (CardNumber >= 3) And (CardNumber <= 27) Then
            Dim PointCard As Integer = PointsList(CardNumber, 1)
            If PointCard <> 99 Then
                Cards(PointCard).MyPoints = Cards(PointCard).MyPoints - 1
            End If
            PointCard = PointsList(CardNumber, 2)
            If PointCard <> 99 Then
                Cards(PointCard).MyPoints = Cards(PointCard).MyPoints - 1
            End If
        End If
        Streak = Streak + 1
        frmMain.lblStreak.Text = Streak
        ' A new best streak is stored at once through SetXMLSetting under key 1.
        If Streak > BestStreak Then
            BestStreak = Streak
            SetXMLSetting(1, Streak.ToString)
        End If
        OnTable = False
        MiddleOfGame = True
        CardsOnTable -= 1
        ' With no cards left on the table, the lost check is skipped.
        If CardsOnTable <> 0 Then
            CheckIfLost()
        End If
    End Sub
    Private Sub CheckIfLost()
        'Check for still valid game....
        If CardsRemaining = 0 Then
            Dim LoopCount As Integer = 0
            Dim OnePlayLeft As Boolean
            ' All 52 cards are scanned with the same three rank tests a click uses, and if no
            ' face-up table card passes, GameLost(False) is called.
            Do While LoopCount <= 51
                If Cards(LoopCount).OnTable = True And Cards(LoopCount).FaceUp = True Then
                    If Abs(CardInPlay - Cards(LoopCount).NumValue) = 1 Then OnePlayLeft = True
                    If Abs(CardInPlay - Cards(LoopCount).NumValue) = 12 Then OnePlayLeft = True
                    If Abs(CardInPlay - Cards(LoopCount).NumValue) > 80 Then OnePlayLeft = True
                End If
                LoopCount = LoopCount + 1
            Loop
            If OnePlayLeft = False Then
                GameLost(False)
            End If
        End If

    End Sub

    Private Sub Card_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The face image is put back on each paint while face up, because the FaceUp setter clears
        ' the background.
        If FaceUp = True Then
            Me.BackgroundImage = myBG
        End If
    End Sub

End Class

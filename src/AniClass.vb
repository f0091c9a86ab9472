''' <summary>
''' Slides one card from a start point to an end point on a WinForms timer that ticks every 20 ms,
''' then places it exactly on the end point. AniMove stores the target and the offsets and starts
''' the timer, and each tick moves the card and measures again what is left. The card is reached
''' through the shared Cards array by index. When the move ends and cards 0, 1 and 2 share one
''' location, GameWon is called.
''' </summary>
Public Class AniClass
    Private AniTimer As Timer
    Private AniLoop As Integer
    Private NumSteps As Integer
    Private AniObject As Card
    Private XDist As Integer
    Private YDist As Integer
    Private CardNum As Integer
    Private EndPos As Point
    Private RecalcStep As Integer
    Public Sub AniMove(ByVal theCardNum As Integer, ByVal theStartPos As Point, ByVal theEndPos As Point)
        CardNum = theCardNum
        EndPos = theEndPos
        XDist = theEndPos.X - theStartPos.X
        YDist = theEndPos.Y - theStartPos.Y
        ' The step count follows the longer axis, so each tick moves about PxPerStep pixels along
        ' it and moves the shorter axis in proportion, which keeps the path straight.
        If Math.Abs(YDist) > Math.Abs(XDist) Then
            NumSteps = Math.Abs(YDist / PxPerStep)
        Else
            NumSteps = Math.Abs(XDist / PxPerStep)
        End If
        RecalcStep = NumSteps * 0.83
        AniTimer = New Timer
        AddHandler AniTimer.Tick, AddressOf AniTimerTick
        AniTimer.Interval = 20
        AniTimer.Enabled = True
        AniLoop = 1
    End Sub
    Private Sub AniTimerTick(ByVal myObject As Object, ByVal myEventArgs As EventArgs)
        ' Offsets and step count are measured again from the card's current position after each
        ' move, so rounding of the per-tick increment does not build up; this branch needs
        ' NumSteps above AniLoop, so it never divides by zero.
        If AniLoop < NumSteps Then      'Animation to take card to pile
            Cards(CardNum).Left = Cards(CardNum).Left + XDist / NumSteps
            If XDist > 0 Then
                If Cards(CardNum).Left > EndPos.X Then Cards(CardNum).Left = EndPos.X
            End If
            Cards(CardNum).Top = Cards(CardNum).Top + YDist / NumSteps
            If YDist > 0 Then
                If Cards(CardNum).Top > EndPos.Y Then Cards(CardNum).Top = EndPos.Y
            End If
            XDist = EndPos.X - Cards(CardNum).Left
            YDist = EndPos.Y - Cards(CardNum).Top
            If Math.Abs(YDist) > Math.Abs(XDist) Then
                NumSteps = Math.Abs(YDist / PxPerStep)
            Else
                NumSteps = Math.Abs(XDist / PxPerStep)
            End If
            AniLoop = 1
            AniLoop += 1
        ElseIf AniLoop >= NumSteps Then      'End Animation
            ' Whatever distance remains is closed by placing the card on EndPos, and the timer is
            ' stopped so no later tick moves it.
            Cards(CardNum).Left = EndPos.X
            Cards(CardNum).Top = EndPos.Y
            AniTimer.Enabled = False
            AniTimer = Nothing
            If Cards(0).Location.Equals(Cards(1).Location) And Cards(1).Location.Equals(Cards(2).Location) Then
                GameWon()
            End If
        End If
    End Sub
End Class

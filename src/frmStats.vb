''' <summary>
''' Shows a statistics dialog filled on Load from the module's counters. QuickestGame seconds are
''' formatted as minutes and seconds, so 125 shows as 02:05. The win percentage is set only once
''' games have been played, which avoids dividing by zero, and 3 wins in 8 games shows 37.5%.
''' Button1 closes the dialog.
''' </summary>
Public Class frmStats

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub frmStats_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblStreak.Text = BestStreak.ToString
        Dim t As TimeSpan = New TimeSpan(0, 0, QuickestGame)
        lblFastestWin.Text = Format(t.Minutes, "00") & ":" & Format(t.Seconds, "00")
        lblMostCards.Text = MostCardsLeft
        lblTotalGames.Text = GamesPlayed
        lblTotalWins.Text = GamesWon
        lblTotalLosses.Text = GamesLost
        If GamesPlayed > 0 Then
            lblWinsPercent.Text = CType(Math.Round((GamesWon / GamesPlayed) * 100, 2), String) & "%"
        End If
        lblWinStreak.Text = BestWinStreak
    End Sub

End Class

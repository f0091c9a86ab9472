Partial Class frmStats
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTotalGames = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.lblTotalWins = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblTotalLosses = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblWinsPercent = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblStreak = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblWinStreak = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblFastestWin = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblMostCards = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Games Played:"
        '
        'lblTotalGames
        '
        Me.lblTotalGames.Location = New System.Drawing.Point(144, 16)
        Me.lblTotalGames.Name = "lblTotalGames"
        Me.lblTotalGames.Size = New System.Drawing.Size(62, 16)
        Me.lblTotalGames.TabIndex = 1
        Me.lblTotalGames.Text = "0"
        Me.lblTotalGames.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(136, 240)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "OK"
        '
        'lblTotalWins
        '
        Me.lblTotalWins.Location = New System.Drawing.Point(144, 40)
        Me.lblTotalWins.Name = "lblTotalWins"
        Me.lblTotalWins.Size = New System.Drawing.Size(62, 16)
        Me.lblTotalWins.TabIndex = 4
        Me.lblTotalWins.Text = "0"
        Me.lblTotalWins.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(32, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Wins:"
        '
        'lblTotalLosses
        '
        Me.lblTotalLosses.Location = New System.Drawing.Point(144, 64)
        Me.lblTotalLosses.Name = "lblTotalLosses"
        Me.lblTotalLosses.Size = New System.Drawing.Size(62, 16)
        Me.lblTotalLosses.TabIndex = 6
        Me.lblTotalLosses.Text = "0"
        Me.lblTotalLosses.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(32, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(119, 16)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Losses:"
        '
        'lblWinsPercent
        '
        Me.lblWinsPercent.Location = New System.Drawing.Point(144, 88)
        Me.lblWinsPercent.Name = "lblWinsPercent"
        Me.lblWinsPercent.Size = New System.Drawing.Size(62, 16)
        Me.lblWinsPercent.TabIndex = 8
        Me.lblWinsPercent.Text = "0%"
        Me.lblWinsPercent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(32, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(119, 16)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Wins %:"
        '
        'lblStreak
        '
        Me.lblStreak.Location = New System.Drawing.Point(144, 128)
        Me.lblStreak.Name = "lblStreak"
        Me.lblStreak.Size = New System.Drawing.Size(62, 16)
        Me.lblStreak.TabIndex = 10
        Me.lblStreak.Text = "0"
        Me.lblStreak.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 128)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 16)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Best Streak:"
        '
        'lblWinStreak
        '
        Me.lblWinStreak.Location = New System.Drawing.Point(144, 152)
        Me.lblWinStreak.Name = "lblWinStreak"
        Me.lblWinStreak.Size = New System.Drawing.Size(62, 16)
        Me.lblWinStreak.TabIndex = 12
        Me.lblWinStreak.Text = "0"
        Me.lblWinStreak.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 152)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 16)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Best Win Streak:"
        '
        'lblFastestWin
        '
        Me.lblFastestWin.Location = New System.Drawing.Point(144, 176)
        Me.lblFastestWin.Name = "lblFastestWin"
        Me.lblFastestWin.Size = New System.Drawing.Size(62, 16)
        Me.lblFastestWin.TabIndex = 14
        Me.lblFastestWin.Text = "00:00"
        Me.lblFastestWin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 176)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(128, 16)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Fastest Win:"
        '
        'lblMostCards
        '
        Me.lblMostCards.Location = New System.Drawing.Point(158, 200)
        Me.lblMostCards.Name = "lblMostCards"
        Me.lblMostCards.Size = New System.Drawing.Size(48, 16)
        Me.lblMostCards.TabIndex = 16
        Me.lblMostCards.Text = "0"
        Me.lblMostCards.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(16, 200)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(136, 16)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Most Cards Remaining:"
        '
        'frmStats
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(224, 269)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblMostCards, Me.lblFastestWin, Me.lblWinStreak, Me.lblStreak, Me.lblWinsPercent, Me.lblTotalLosses, Me.lblTotalWins, Me.lblTotalGames, Me.Label13, Me.Label11, Me.Label8, Me.Label9, Me.Label7, Me.Label5, Me.Label3, Me.Button1, Me.Label1})
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStats"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stats"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTotalGames As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblTotalWins As System.Windows.Forms.Label
    Friend WithEvents lblTotalLosses As System.Windows.Forms.Label
    Friend WithEvents lblStreak As System.Windows.Forms.Label
    Friend WithEvents lblWinsPercent As System.Windows.Forms.Label
    Friend WithEvents lblWinStreak As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblMostCards As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblFastestWin As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label

End Class

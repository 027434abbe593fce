Imports System.Reflection

''' <summary>
''' Drives the card game form through its controls by name and reads its private card arrays by
''' reflection. xUnit builds this class once per test, so every test starts on a new form with a sum
''' of 100.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly Game As New Jackpot.Form1

    Public Sub New()
        ' PerformClick does nothing on a button that cannot be selected, so the form is shown
        ' before any press.
        Game.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Game.Dispose()
        ' DoEvents lets the messages left by the disposed form run before the next test creates
        ' its own.
        Application.DoEvents()
    End Sub

    Private Function Find(Name As String) As Control
        ' The search also looks inside nested containers and takes the first match. A misspelt
        ' name throws instead of returning Nothing.
        Return Game.Controls.Find(Name, True)(0)
    End Function

    Private Sub Press(Name As String)
        CType(Find(Name), Button).PerformClick()
    End Sub

    Private Function Cards(Name As String) As Object()
        ' The returned array is the form's own, so writing its elements, as PlayHand does, changes
        ' the cards the form will settle. Slots 1 to 5 hold the hand.
        Return CType(GetType(Jackpot.Form1).GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Game), Object())
    End Function

    ''' <summary>
    ''' The five cards on the table, each as suit * 100 + rank.
    ''' </summary>
    Private Function Hand() As List(Of Integer)
        ' For example, suit 3 and rank 12 give 312, so equal codes mean the same card.
        Return Enumerable.Range(1, 5).Select(Function(i) CInt(Cards("coul")(i) * 100 + Cards("cart")(i))).ToList()
    End Function

    ''' <summary>
    ''' Bets, deals, then replaces the dealt hand with the given ranks (1..13) and suits (1..4) and plays it out.
    ''' </summary>
    Private Sub PlayHand(Bet As String, Ranks As Integer(), Suits As Integer())
        Find("TextBox1").Text = Bet
        ' The first press deals. The ranks and suits are then overwritten, and the second press
        ' settles those cards with no throw buttons pressed.
        Press("Button1")
        For i As Integer = 1 To 5
            Cards("cart")(i) = Ranks(i - 1)
            Cards("coul")(i) = Suits(i - 1)
        Next
        Press("Button1")
    End Sub

    <Fact>
    Public Sub DealShowsFiveDistinctCardsAndTheThrowButtons()
        Find("TextBox1").Text = "10"
        Press("Button1")
        Dim Dealt = Hand()
        Assert.Equal(5, Dealt.Distinct().Count())
        Assert.All(Enumerable.Range(1, 5), Sub(i) Assert.InRange(CInt(Cards("cart")(i)), 1, 13))
        Assert.All({"Button4", "Button5", "Button6", "Button7", "Button8"}, Sub(b) Assert.True(Find(b).Visible))
        ' The sum is still 100 after the deal, so the bet is only settled on the second press.
        Assert.Equal("100", Find("Label4").Text)
    End Sub

    <Fact>
    Public Sub ThrownCardIsRedrawnAndTheOthersStay()
        Find("TextBox1").Text = "10"
        Press("Button1")
        Dim Before = Hand()
        Press("Button4")
        ' Throwing the first card makes PictureBox1 show the very Image object of PictureBox6.
        Assert.Same(CType(Find("PictureBox6"), PictureBox).Image, CType(Find("PictureBox1"), PictureBox).Image)
        Press("Button1")
        Dim After = Hand()
        Assert.NotEqual(Before(0), After(0))
        Assert.Equal(Before.Skip(1), After.Skip(1))
        Assert.False(Find("Button4").Visible)
    End Sub

    <Theory>
    <InlineData("", "90", False, 2, 5, 7, 9, 12)>
    <InlineData("", "90", False, 7, 7, 2, 9, 12)>
    <InlineData("Paire", "100", False, 10, 10, 2, 5, 7)>
    <InlineData("Paire", "100", False, 1, 1, 2, 5, 7)>
    <InlineData("Deux Paires", "110", False, 3, 3, 5, 5, 9)>
    <InlineData("Brelan", "120", False, 4, 4, 4, 9, 12)>
    <InlineData("Full", "150", False, 4, 4, 4, 9, 9)>
    <InlineData("Carré", "190", False, 6, 6, 6, 6, 2)>
    <InlineData("Quinte", "140", False, 5, 6, 7, 8, 9)>
    <InlineData("Quinte Royale", "140", False, 1, 10, 11, 12, 13)>
    <InlineData("Couleur", "170", True, 2, 5, 7, 9, 12)>
    <InlineData("Quinte Flush", "2090", True, 5, 6, 7, 8, 9)>
    <InlineData("Quinte Flush Royale", "10090", True, 1, 10, 11, 12, 13)>
    Public Sub HandIsSettledByThePayTable(Gain As String, Sum As String, OneSuit As Boolean, c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer)
        ' The sum is 100 − 10 plus the payout: 90 on a loss, 100 on a pair of tens or aces, up to
        ' 10090 for the royal flush. A pair of sevens pays nothing. 1,10,11,12,13 is a straight
        ' with the ace high.
        PlayHand("10", {c1, c2, c3, c4, c5}, If(OneSuit, {3, 3, 3, 3, 3}, {1, 2, 3, 4, 1}))
        Assert.Equal(Gain, Find("Label7").Text)
        Assert.Equal(Sum, Find("Label4").Text)
    End Sub

    <Theory>
    <InlineData("500")>
    <InlineData("-10")>
    Public Sub BetAboveTheSumOrBelowZeroIsPlayedAsZero(Bet As String)
        ' A bet of 500 above the sum, or below zero, opens one message box. The Closer records its
        ' text, the bet is reset to 0, and the sum stays 100.
        Using Closer As New MessageBoxCloser
            PlayHand(Bet, {2, 5, 7, 9, 12}, {1, 2, 3, 4, 1})
            Assert.Equal({"Mise impossible: le jeu continue avec une mise à 0"}, Closer.Texts)
        End Using
        Assert.Equal("0", Find("TextBox1").Text)
        Assert.Equal("100", Find("Label4").Text)
    End Sub

    <Fact>
    Public Sub RunningOutLeavesOnlyRecommencer()
        ' Betting the whole 100 on a losing hand leaves 0. Only Button3 can then restart the game
        ' at 100, and it hides itself afterwards.
        PlayHand("100", {2, 5, 7, 9, 12}, {1, 2, 3, 4, 1})
        Assert.Equal("0", Find("Label4").Text)
        Assert.Equal("Vous ne pouvez plus jouer", Find("Label6").Text)
        Assert.False(Find("Button1").Visible)
        Press("Button3")
        Assert.Equal("100", Find("Label4").Text)
        Assert.Equal("", Find("Label6").Text)
        Assert.True(Find("Button1").Visible)
        Assert.False(Find("Button3").Visible)
    End Sub

    <Fact>
    Public Sub MenuBoxesShowTheAuthorAndTheRules()
        Dim Menu = CType(Find("MenuStrip1"), MenuStrip)
        Using Closer As New MessageBoxCloser
            Menu.Items("ToolStripMenuItem1").PerformClick()
            Menu.Items("RèglesDuJeuToolStripMenuItem").PerformClick()
            ' Each menu item opens one box, and the Closer keeps their texts in the order they
            ' opened.
            Assert.Equal(2, Closer.Texts.Count)
            Assert.StartsWith("(c) Pierre Durand 2006", Closer.Texts(0))
            Assert.StartsWith("Règles du jeu:", Closer.Texts(1))
        End Using
    End Sub
End Class

''' <summary>
''' App.exe as a user starts it, in its own process, since Quitter ends the process.
''' </summary>
Public Class QuitterTests
    <Fact>
    Public Sub QuitterEndsTheProgram()
                ' Starts App.exe under mono from the test output folder. UseShellExecute is False
                ' so the Process object tracks mono itself and can see it exit.
                Using App As Process = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App.exe") & """") With {.UseShellExecute = False})
            ' search --sync waits until a visible window titled exactly Jackpot exists. The last
            ' id is used if several match.
            Dim Window As String = Run("xdotool", "search --sync --onlyvisible --name ^Jackpot$").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Last()
            ' Quitter's centre is at (114, 302) of the 760 x 330 client area, which Mono scales to the screen's font.
            Dim Size = Run("xdotool", "getwindowgeometry --shell " & Window).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Split("="c)).ToDictionary(Function(p) p(0), Function(p) CInt(p(1)))
            ' A click that comes before the button is drawn is lost, so it clicks until the program ends.
            For Tries As Integer = 1 To 20
                ' The point is scaled with integer division: a window 1520 wide puts the x
                ' position at 114 × 1520 \ 760 = 228.
                Run("xdotool", "windowraise " & Window & " mousemove --window " & Window & " " & (114 * Size("WIDTH") \ 760) & " " & (302 * Size("HEIGHT") \ 330) & " click 1")
                ' Up to 20 clicks, each followed by one second of waiting for the exit.
                If App.WaitForExit(1000) Then Exit For
            Next
            Assert.True(App.HasExited)
            Assert.Equal(0, App.ExitCode)
        End Using
    End Sub

    Private Function Run(Command As String, Arguments As String) As String
        ' Output is read to the end before WaitForExit, so a full output pipe cannot keep the tool
        ' from exiting.
        Using Tool As Process = Process.Start(New ProcessStartInfo(Command, Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim Output As String = Tool.StandardOutput.ReadToEnd()
            Tool.WaitForExit()
            Return Output
        End Using
    End Function
End Class

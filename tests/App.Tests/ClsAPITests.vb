Imports JackPot

''' <summary>
''' Each ClsAPI call against the game-server stand-in that tests/run.sh starts.
''' </summary>
Public Class ClsAPITests
    Implements IClassFixture(Of Bookings)

    ''' <summary>
    ''' Each test gets a fresh ClsAPI. The constructor logs in again before every test, so a test
    ''' that logs out or switches shops leaves nothing behind for the next one.
    ''' </summary>
    Private ReadOnly Api As New ClsAPI
    ''' <summary>
    ''' IClassFixture builds one Bookings for this class and another for FrmBetDetailTests, so each
    ''' class claims and cancels against its own Winner and Pending tickets.
    ''' </summary>
    Private ReadOnly Booked As Bookings

    Public Sub New(Booked As Bookings)
        Me.Booked = Booked
        ' Login reports success only as a Boolean, so GetLastError is passed as the assertion
        ' message to show the server's reason when it fails.
        Assert.True(Api.Login("shop1", "pass1"), Api.GetLastError)
    End Sub

    <Fact>
    Public Sub LoginKeepsTheTerminalAndItsBalance()
        ' Login stores its results in the ModGlobal fields, not in return values, so these
        ' assertions read the shared globals.
        Assert.Equal("101", TerminalSessID)
        Assert.Equal("shop1@example.com", UserName)
        Assert.True(Balance > 0)
        ' Both sides are converted to Double so the window can be written as plus or minus five
        ' seconds around ClsAPI's own reading of the local clock.
        Assert.InRange(CDbl(Timestamp), CDbl(Api.GetUinxFromDateTime(Date.Now)) - 5, CDbl(Api.GetUinxFromDateTime(Date.Now)) + 5)
    End Sub

    <Theory>
    <InlineData("shop1", "wrong", "Login failed, Wrong password")>
    <InlineData("shop1", "", "Login failed, inputs are empty")>
    Public Sub LoginRefusesWhatTheServerRefuses(Member As String, Password As String, Reason As String)
        ' A refused login returns False and keeps the server's reason, which differs between a
        ' wrong password and an empty one.
        Assert.False(Api.Login(Member, Password))
        Assert.Equal(Reason, Api.GetLastError)
    End Sub

    <Fact>
    Public Sub LogoutEndsTheSessionOnce()
        Assert.True(Api.Logout(UserName))
        ' Logging out the same user a second time fails, so the first call really ended the
        ' session.
        Assert.False(Api.Logout(UserName))
    End Sub

    <Fact>
    Public Sub GetTimeReadsTheServerClock()
        ' Timestamp is zeroed first so the range check proves that GetTime wrote it, and that the
        ' value is not left over from the constructor's login.
        Timestamp = 0
        ' Before is read ahead of the call, so the lower bound Before + 2 leaves one second of
        ' slack under the three-second offset: a server reading of exactly Before gives Before +
        ' 3.
        Dim Before As Double = (Date.UtcNow - New Date(1970, 1, 1)).TotalSeconds
        Assert.True(Api.GetTime())
        ' The server's unix_time, 3 seconds on; the stand-in's clock is this machine's.
        Assert.InRange(CDbl(Timestamp), Before + 2, (Date.UtcNow - New Date(1970, 1, 1)).TotalSeconds + 3)
    End Sub

    <Fact>
    Public Sub GameOptionsFollowTheDrawsAndTheManualFlag()
        ' The flag is set first, so the options read back must show Manual_Result_Added as "1".
        Assert.True(Api.SetManualResultAdded())
        Assert.True(Api.GetGameOptions(), Api.GetLastError)
        Assert.Equal("1", Manual_Result_Added)
        ' The test server pays 180 on a win, and ClaimPaysAWinningBetOnce expects at least this
        ' amount.
        Assert.Equal("180", WinAmount)
        Assert.True(ServerResultsCount > 0)
        ' Draw times fall on multiples of DrawSeconds. With 4-second draws, a value such as 1000
        ' passes and 1002 fails.
        Assert.Equal(0UL, ServerNextDrawTime Mod Bookings.DrawSeconds)
        Assert.True(ServerNextDrawTime > Api.GetUinxFromDateTime(Date.Now))
    End Sub

    <Fact>
    Public Sub HubLoginRefusesATerminalAlreadyIn()
        ' Refused while the terminal is logged in, which it then logs out.
        Assert.False(Api.Login_OBSL("shop1", "pass1"))
        ' The call above found shop1 still logged in from the constructor and logged it out. That
        ' order is what lets this wrong password get the password message and the next attempt
        ' succeed.
        Assert.False(Api.Login_OBSL("shop1", "wrong"))
        Assert.Equal("Wrong Username and Password!", Api.GetLastError)
        Assert.True(Api.Login_OBSL("shop1", "pass1"), Api.GetLastError)
        Assert.Equal("Corner Shop", RetailerName)
        Assert.NotEmpty(LifetimeToken)
        ' UserName is cleared so the next assertion proves that LoginLifeTime fills it from
        ' LifetimeToken, this time with the login name.
        UserName = ""
        Assert.True(Api.LoginLifeTime(), Api.GetLastError)
        Assert.Equal("shop1", UserName)
    End Sub

    <Fact>
    Public Sub NextDrawIsTheComingDrawTime()
        Assert.True(Api.NextDrawTime_OBSL())
        ' The difference is taken as a signed Long, because subtracting in ULong would overflow if
        ' the draw time had already passed.
        Dim Wait As Long = CLng(NextDrawTimeStamp) - CLng(Api.GetUinxFromDateTime(Date.Now))
        Assert.InRange(Wait, 0, Bookings.DrawSeconds)
    End Sub

    <Fact>
    Public Sub SaleBooksEachDrawTimeAndTakesThePrice()
        Dim Before As Double = Balance
        Dim Barcodes As String = Nothing, Times As String = Nothing, Wallet As String = Nothing, Order As String = Nothing
        Api.NextDrawTime_OBSL()
        ' The draw is 50 draws ahead, 200 seconds with 4-second draws, so it cannot close while
        ' the test runs.
        Dim Slot As ULong = NextDrawTimeStamp + 50 * Bookings.DrawSeconds
        ' Number 07 at value 3 on two draws costs 3 × 2 × 2 = 12, at 2 points per unit per draw.
        ' The outputs hold one barcode and one local draw time per draw, joined by commas.
        Assert.True(Api.Sale("[{""title"":""07"",""value"":""3""}]", Slot & "," & (Slot + Bookings.DrawSeconds), Barcodes, Times, Wallet, Order), Api.GetLastError)
        Assert.Equal(2, Barcodes.Split(",").Length)
        Assert.Equal(Api.GetDateTimeFromUnix(Slot).ToString("HH:mm:ss"), Times.Split(",")(0))
        Assert.Equal(Before - 12, CDbl(Wallet))
        Assert.Equal(Before - 12, Balance)
        Assert.NotEmpty(Order)
    End Sub

    <Fact>
    Public Sub SaleAboveTheBalanceIsRefused()
        ' The shop3 login replaces shop1's session for this test only. Value 500 costs 1000, which
        ' the test expects shop3's balance not to cover.
        Api.Login("shop3", "pass3")
        Api.NextDrawTime_OBSL()
        Assert.False(Api.Sale("[{""title"":""07"",""value"":""500""}]", (NextDrawTimeStamp + 50 * Bookings.DrawSeconds).ToString))
        Assert.Equal("No Balance", Api.GetLastError)
    End Sub

    <Fact>
    Public Sub ResultsListTodaysDraws()
        ' ResultList fills the array it is given and also sets ResultsCount and NextDrawTime.
        Dim List() As ClsAPI.StructResultList = Nothing
        Assert.True(Api.ResultList(List), Api.GetLastError)
        Assert.Matches("^\d\d$", List(0).datanumber)
        ' tests/run.sh starts the stand-in with more than 150 draws made today: each one is listed.
        Assert.True(ResultsCount > 150)
        Assert.Equal(ResultsCount, List.Length)
        ' Greater than now minus one also accepts a draw time equal to the current second.
        Assert.True(NextDrawTime > Api.GetUinxFromDateTime(Date.Now) - 1)
        Dim Results() As ClsAPI.StructResult = Nothing
        Assert.True(Api.Result(Format(Now, "yyyy-MM-dd"), Results), Api.GetLastError)
        Assert.Equal(ResultsCount, Results.Length)
        ' The first entries of both calls match, so both list today's draws in the same order.
        Assert.Equal(List(0).datanumber, Results(0).ResultVal)
    End Sub

    <Fact>
    Public Sub BarcodeListsTodaysBetsByType()
        Dim Bets() As ClsAPI.StructBarcode = Nothing
        ' Winner holds all 100 numbers, so its draw's result must hit one of them. Its Point of
        ' 200 is 100 numbers × value 1 × 2.
        Assert.True(Api.Barcode(ClsAPI.TypeOfBets.Wining, Bets), Api.GetLastError)
        Dim Won = Bets.Single(Function(b) b.Barcode = Booked.Winner)
        Assert.Equal("Y", Won.Status)
        Assert.Equal("200", Won.Point)
        ' Current lists only bets whose draw is still ahead: Pending, 400 seconds out, and not
        ' Winner.
        Assert.True(Api.Barcode(ClsAPI.TypeOfBets.Current, Bets))
        Assert.Contains(Booked.Pending, Bets.Select(Function(b) b.Barcode))
        Assert.DoesNotContain(Booked.Winner, Bets.Select(Function(b) b.Barcode))
        Api.Login("shop2", "pass2")
        ' For a shop with nothing of the asked type, the call returns False with "No Data".
        Assert.False(Api.Barcode(ClsAPI.TypeOfBets.Barcode, Bets))
        Assert.Equal("No Data", Api.GetLastError)
    End Sub

    <Fact>
    Public Sub ReportSumsTheSales()
        ' The array is sized before the call, and Report fills its first entry.
        Dim Sums(0) As ClsAPI.StructReport
        Dim Today As String = Format(Now, "yyyy-MM-dd")
        Assert.True(Api.Report(Today, Today, Sums), Api.GetLastError)
        ' 206 is Winner's 200 plus Pending's 6, from 12 at value 2 and 45 at value 1, 3 units at 2
        ' each. With 206 net, the 5% commission would be 10.3.
        Assert.True(Sums(0).playpoints >= 206)
        Assert.Equal(Sums(0).playpoints - Sums(0).cancelpoints, Sums(0).netplaypoints)
        Assert.Equal(Sums(0).netplaypoints - Sums(0).claimpoints, Sums(0).OperatorBalance)
        Assert.Equal(Math.Round(Sums(0).netplaypoints * 0.05, 2), Sums(0).Commission)
    End Sub

    <Fact>
    Public Sub GameListReadsEveryGame()
        Dim Games(0) As ClsAPI.StructGameList
        Assert.True(Api.GameList(Games), Api.GetLastError)
        Assert.Equal({"Jackpot 2D", "Video Poker"}, Games.Select(Function(g) g.GameName))
    End Sub

    <Fact>
    Public Sub PrintTicketGivesTheNumbersPlayed()
        Dim Values As String = Nothing
        ' Each number is repeated once per unit of its value, so 12 at value 2 gives "12,12,45".
        ' FrmGame.PrintBuyReceipt splits this string on commas and prints each entry with value 1.
        Assert.True(Api.PrintTicket(Booked.Pending, Values))
        Assert.Equal("12,12,45", Values)
        ' The output argument is optional and can be left out when only the refusal matters.
        Assert.False(Api.PrintTicket("404"))
        Assert.Equal("Ticket not found.", Api.GetLastError)
    End Sub

    <Fact>
    Public Sub CancelRefundsABetBeforeItsDrawOnly()
        Dim Bets() As ClsAPI.StructBarcode = Nothing
        Dim Ticket As String = Nothing
        Api.NextDrawTime_OBSL()
        ' 33 at value 4 costs 8. Balance is read after the sale, so the refund must add exactly 8.
        Api.Sale("[{""title"":""33"",""value"":""4""}]", (NextDrawTimeStamp + 50 * Bookings.DrawSeconds).ToString, Ticket)
        Dim Before As Double = Balance
        Assert.True(Api.Cancel(Ticket, ClsAPI.TypeOfBets.Current, Bets), Api.GetLastError)
        ' Logging in again reloads Balance from the server, and the refund is checked after that
        ' reload.
        Api.Login("shop1", "pass1")
        Assert.Equal(Before + 8, Balance)
        Assert.True(Api.Barcode(ClsAPI.TypeOfBets.Cancel, Bets))
        Assert.Contains(Ticket, Bets.Select(Function(b) b.Barcode))
        Assert.False(Api.Cancel(Ticket, ClsAPI.TypeOfBets.Current, Bets))
        Assert.Equal("Ticket already cancelled.", Api.GetLastError)
        ' A second cancel and a cancel of a ticket whose draw has passed are refused with
        ' different reasons.
        Assert.False(Api.Cancel(Booked.Winner, ClsAPI.TypeOfBets.Current, Bets))
        Assert.Equal("Draw time is over.", Api.GetLastError)
        Dim Message As String = Nothing, Claim As String = Nothing
        Assert.True(Api.TSNSearch(Ticket, Message, Claim))
        Assert.Equal("Cancelled", Message)
    End Sub

    <Fact>
    Public Sub ClaimPaysAWinningBetOnce()
        Dim Won As String = Nothing
        Dim Before As Double = Balance
        Assert.True(Api.Claim(Booked.Winner, Won), Api.GetLastError)
        Assert.True(CDbl(Won) >= 180)
        ' Claim adds the win to Balance at once, with no fresh login.
        Assert.Equal(Before + CDbl(Won), Balance)
        Assert.False(Api.Claim(Booked.Winner, Won))
        Assert.Equal("Already claimed.", Api.GetLastError)
        Dim Message As String = Nothing, Claim As String = Nothing
        Assert.True(Api.TSNSearch(Booked.Winner, Message, Claim))
        Assert.Equal("Win " & Won, Message)
        Assert.Equal("Claimed", Claim)
    End Sub

    <Fact>
    Public Sub TSNSearchSaysWhenABarcodeIsUnknown()
        Dim Message As String = Nothing
        ' An unknown barcode still returns True and gives its answer in Message. The Claim output
        ' is not needed here.
        Assert.True(Api.TSNSearch("404", Message, Nothing))
        Assert.Equal("Barcode Not Found", Message)
    End Sub

    <Fact>
    Public Sub UnixTimeAndDateConvertBothWays()
        Assert.Equal(0UL, Api.GetUinxFromDateTime(New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)))
        Dim Moment As New Date(2026, 12, 15, 10, 30, 0, DateTimeKind.Local)
        ' Converting a local time to Unix seconds and back returns the same whole-second Date.
        Assert.Equal(Moment, Api.GetDateTimeFromUnix(Api.GetUinxFromDateTime(Moment)))
    End Sub
End Class

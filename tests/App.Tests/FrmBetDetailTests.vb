Imports JackPot

''' <summary>
''' The bet-details dialog as a host form opens it after a login, against the game-server stand-in.
''' </summary>
Public Class FrmBetDetailTests
    Implements IClassFixture(Of Bookings), IDisposable

    Private ReadOnly Booked As Bookings
    Private ReadOnly Dialog As New FrmBetDetail

    Public Sub New(Booked As Bookings)
        Me.Booked = Booked
        ' Logging in through its own ClsAPI fills the shared ModGlobal session before the dialog
        ' is shown.
        Assert.True(New ClsAPI().Login("shop1", "pass1"))
        ' The dialog is shown so its controls exist and can be clicked. The first listing it shows
        ' is what ListsTodaysBetsByType checks.
        Dialog.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dialog.Dispose()
        Application.DoEvents()
    End Sub

    Private Function Find(Name As String) As Control
        Return Dialog.Controls.Find(Name, True)(0)
    End Function

    Private Function Listed() As List(Of String)
        ' Column 1 holds the barcode, as a String or Nothing.
        Return CType(Find("DgvBetDetail"), DataGridView).Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToList()
    End Function

    ''' <summary>
    ''' Lists one type of bets and selects the given one; returns the texts of the boxes the button shows.
    ''' </summary>
    Private Function Press(Button As String, Type As String, Barcode As String) As List(Of String)
        Find("CbBetTypes").Text = Type
        CType(Find("BtnView"), Button).PerformClick()
        ' The first six characters are dropped, because FindBarcode selects by the barcode's last
        ' digits.
        Dialog.FindBarcode(Barcode.Substring(6))
        Using Closer As New MessageBoxCloser
            ' The Closer is live while the button runs, so any box the button opens is closed and
            ' its text returned.
            CType(Find(Button), Button).PerformClick()
            Return Closer.Texts
        End Using
    End Function

    <Fact>
    Public Sub ListsTodaysBetsByType()
        ' Before any view is pressed, the grid shows bets still to be drawn: Pending but not
        ' Winner.
        Assert.Contains(Booked.Pending, Listed())
        Assert.DoesNotContain(Booked.Winner, Listed())
        Find("CbBetTypes").Text = "Wining"
        CType(Find("BtnRefreshFromServer"), Button).PerformClick()
        Dim Won() As ClsAPI.StructBarcode = Nothing
        Assert.True(New ClsAPI().Barcode(ClsAPI.TypeOfBets.Wining, Won))
        ' After the refresh, the non-empty barcodes match the API's winning list in the same
        ' order.
        Assert.Equal(Won.Select(Function(b) b.Barcode), Listed().Where(Function(b) b IsNot Nothing))
        Assert.Contains(Booked.Winner, Listed())
    End Sub

    <Fact>
    Public Sub FindBarcodeSelectsByTheLastDigits()
        ' A suffix selects the matching row, and an empty string clears the selection.
        Dialog.FindBarcode(Booked.Pending.Substring(8))
        Dim Grid = CType(Find("DgvBetDetail"), DataGridView)
        Assert.Equal(Booked.Pending, CStr(Grid.SelectedRows(0).Cells(1).Value))
        Dialog.FindBarcode("")
        Assert.Equal(0, Grid.SelectedRows.Count)
    End Sub

    <Fact>
    Public Sub ClickInTheBarcodeColumnShowsTheBarcode()
        Dim Grid = CType(Find("DgvBetDetail"), DataGridView)
        Dim Flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' OnCellClick is called by reflection as the grid does on a click in row 0 of the barcode
        ' column. The barcode then shows in lbMsg.
        GetType(DataGridView).GetMethod("OnCellClick", Flags).Invoke(Grid, {New DataGridViewCellEventArgs(1, 0)})
        Assert.Equal(Listed()(0), Find("lbMsg").Text)
        ' .NET's grid raises a click on the column header with row index -1; Mono's doesn't raise it.
        GetType(FrmBetDetail).GetMethod("DgvBetDetail_CellClick", Flags).Invoke(Dialog, {Grid, New DataGridViewCellEventArgs(1, -1)})
        Assert.Equal(Listed()(0), Find("lbMsg").Text)
    End Sub

    <Fact>
    Public Sub RePrintPrintsTheBetAgain()
        ' The printing code writes the slip to the console, which Printed captures. A reprint
        ' opens no box. Qty 3 and TotalPt 6 come from 12, 12 and 45 at 2 each.
        Dim Slip As String = Bookings.Printed(Sub() Assert.Empty(Press("BtnRePrint", "Current", Booked.Pending)))
        Assert.Contains("ShopID: 101", Slip)
        Assert.Contains("Qty: 3  TotalPt: 6", Slip)
        Assert.Contains("t1: 12  v1: 1", Slip)
        Assert.Contains("t3: 45  v3: 1", Slip)
        Assert.Contains("barCode: " & Booked.Pending, Slip)
    End Sub

    <Fact>
    Public Sub CancelRefusesAPassedDrawAndCancelsAComingOne()
        ' Winner's draw has passed, so the cancel is refused before any slip is printed.
        Assert.Equal({"Time is over!"}, Press("BtnTktCancel", "Wining", Booked.Winner))
        Dim Api As New ClsAPI, Ticket As String = Nothing, Boxes As List(Of String) = Nothing
        Api.NextDrawTime_OBSL()
        ' A new ticket for 33 at value 3 costs 6, the amount the cancel slip must show.
        Assert.True(Api.Sale("[{""title"":""33"",""value"":""3""}]", (NextDrawTimeStamp + 50 * Bookings.DrawSeconds).ToString, Ticket))
        Dim Slip As String = Bookings.Printed(Sub() Boxes = Press("BtnTktCancel", "Current", Ticket))
        Assert.Equal({"Cancellation successful!"}, Boxes)
        Assert.Matches("Id: 101  Barcode: " & Ticket & "  Amount: 6  Time: \d{4}-\d\d-\d\d \d\d:\d\d:\d\d", Slip)
        ' After a successful cancel the grid no longer lists the ticket.
        Assert.DoesNotContain(Ticket, Listed())
    End Sub

    <Fact>
    Public Sub ClaimPaysOnceThenSaysAlreadyClaimed()
        Dim Boxes As List(Of String) = Nothing
        Dim Slip As String = Bookings.Printed(Sub() Boxes = Press("BtnTktClaim", "Wining", Booked.Winner))
        Assert.Matches("^Win \d+$", Boxes.Single())
        ' The slip's amount is the number after "Win " in the box text.
        Assert.Contains("Barcode: " & Booked.Winner & "  Amount: " & Boxes(0).Substring(4), Slip)
        Assert.Equal({"Already Claimed!"}, Press("BtnTktClaim", "Wining", Booked.Winner))
    End Sub
End Class

Namespace JackPot
''' <summary>
''' The game window; only its receipt printing is here.
''' </summary>
Public Class FrmGame
    Inherits Form

    ''' <summary>
    ''' Prints a bet receipt through the C# printing code: one line per number in the comma-separated Values,
    ''' and the barcode under its draw time.
    ''' </summary>
    Public Sub PrintBuyReceipt(ByVal Values As String, ByVal Barcode As String, ByVal Digit As String, ByVal Qty As String, ByVal GRRTime As Integer, ByVal Amount As Double, ByVal PrintTime As String, ByVal DrawDate As String, ByVal DrawTime As String, ByVal Transaction As String)
        Dim Header As New Repository.TicketBookValue With {.Pt = "2", .TotalPt = Amount.ToString, .Qty = Qty, .OrderID = Transaction, .ShopID = TerminalSessID, .FunTime = DrawDate & DrawTime, .CTime = PrintTime}
        Dim Numbers As New List(Of Repository.Data)
        For Each Number As String In Values.Split(",")
            Numbers.Add(New Repository.Data With {.title = Number, .value = "1"})
        Next
        Dim Barcodes As New List(Of Repository.BarCode) From {New Repository.BarCode With {.bId = DrawTime, .barCode = Barcode}}
        PrintTicketBookDetails.PrintBarCodeReport(New List(Of Repository.TicketBookValue) From {Header}, Numbers, Barcodes)
    End Sub
End Class
End Namespace

' Shows the bets of the chosen bet type in a grid and lets the user reprint, cancel or claim the
' selected one through ClsAPI. On load the bet-type combo is filled from the TypeOfBets enum, then
' BetDetail asks Api.Barcode for bets into the Response field and FillDataGrid copies them into
' the grid. Grid columns are used by position: 0 time, 1 barcode, 2 point, 3 status, 4 claimed
' flag. The reprint, cancel and claim actions all read the first selected row by these indexes. A
' successful cancel or claim calls BetDetail again to reload the grid.
Imports Newtonsoft.Json


Namespace JackPot
Public Class FrmBetDetail
    ''' <summary>
    ''' Passed to Api.Barcode and Api.Cancel, and read by FillDataGrid to build the rows.
    ''' </summary>
    Dim Response As ClsAPI.StructBarcode()

    Private Sub FrmBetDetail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Title

        ' In debug mode the window is left free to go behind other windows.
        If Not DEBUG_MODE Then
            Me.TopMost = True
        End If

        DgvBetDetail.Rows.Clear()
        ' Must run before BetDetail, which sends CbBetTypes.SelectedIndex to the API.
        AddTypeOfBets()
        DgvBetDetail.ForeColor = Color.Black

        BetDetail()
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub AddTypeOfBets()
        ' The empty check keeps repeated calls from adding the enum names twice.
        If CbBetTypes.Items.Count = 0 Then
            ' Combo positions follow the order of Enum.GetValues, so the selected index is the
            ' enum's position in that list, not its text.
            For Each typ As ClsAPI.TypeOfBets In System.Enum.GetValues(GetType(ClsAPI.TypeOfBets))
                CbBetTypes.Items.Add(typ.ToString.Replace("_", " "))
            Next
            ' Choosing the first item gives SelectedIndex 0 for the first BetDetail call.
            CbBetTypes.Text = CbBetTypes.Items(0)
        End If
    End Sub

    Private Sub CollectDates()
        Dim STime As DateTime
        ' Gives 366 entries, from 365 days back through today, each shown as dd-MMM-yy.
        STime = Now.AddDays(-365)
        CbDate.Items.Clear()
        For i As Integer = 0 To 365
            CbDate.Items.Add(Format(STime, "dd-MMM-yy"))
            STime = STime.AddDays(1)
        Next
    End Sub

    Private Sub BetDetail()
        Dim Api As New ClsAPI

        lbMsg.Text = ""
        DgvBetDetail.Rows.Clear()

        ' A "No Data" error counts as an empty result and only sets the label. Any other error
        ' also shows a dialog. The grid was already cleared above, so old rows never stay on
        ' screen.
        If Not Api.Barcode(CbBetTypes.SelectedIndex, Response) Then
            If Api.GetLastError = "No Data" Then
                DgvBetDetail.Rows.Clear()
                lbMsg.Text = "No Bet Details Found"
            Else
                MsgBox("Retrieving Bet Details Failed! " & Api.GetLastError, MsgBoxStyle.Exclamation)
                lbMsg.Text = Api.GetLastError
                Exit Sub
            End If
        Else
            FillDataGrid()
        End If
    End Sub

    Private Sub RePrint()
        Dim Api As New ClsAPI
        Dim BarcodeId As String
        Dim GRRTime As Integer
        Dim BuyId As String = Nothing
        Dim DrawTime As String = Nothing
        Dim DrawDate As String = Nothing
        Dim Transaction As String = Nothing

        lbMsg.Text = ""

        Try
            ' With no selection, SelectedRows(0) throws and the Catch below shows "Select an
            ' item!".
            If DgvBetDetail.SelectedRows(0).Cells(1).Value Is Nothing Then
                MsgBox("No bets found!", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                BarcodeId = DgvBetDetail.SelectedRows(0).Cells(1).Value.ToString
                If BarcodeId <> "" Then
                    If Not Api.PrintTicket(BarcodeId, BuyId) Then
                        MsgBox("RePrint Failed! " & Api.GetLastError, MsgBoxStyle.Exclamation)
                        lbMsg.Text = Api.GetLastError
                        Exit Sub
                    Else
                        Dim NumberArr() As String
                        ' The bought numbers are split on commas. For "12,34,56" the receipt gets
                        ' a count of 3 and 6 as twice that count. GRRTime stays 0 and Transaction
                        ' stays Nothing.
                        NumberArr = BuyId.Split(",")
                        DrawDate = Format(Now, "dd-MM-yyyy ")
                        DrawTime = DgvBetDetail.SelectedRows(0).Cells(0).Value.ToString
                        FrmGame.PrintBuyReceipt(BuyId, BarcodeId, Digit, NumberArr.Length.ToString, GRRTime, NumberArr.Length * 2, Format(Now, "hh:mm:ss"), DrawDate, DrawTime, Transaction)
                    End If
                Else
                    MsgBox("BarcodeId cannot empty!", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MsgBox("Select an item! " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    Public Sub FindBarcode(BarcodeLastDigits As String)
        ' An empty string leaves no row selected. Otherwise only the first row whose barcode ends
        ' with the digits is selected, so "4521" picks "9800124521".
        DgvBetDetail.ClearSelection()
        If BarcodeLastDigits = "" Then
            Exit Sub
        End If
        For Each Row As DataGridViewRow In DgvBetDetail.Rows
            ' The null check skips rows without a barcode, such as the grid's empty new row.
            If Row.Cells(1).Value IsNot Nothing AndAlso Row.Cells(1).Value.ToString.EndsWith(BarcodeLastDigits) Then
                Row.Selected = True
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Serves both the view and refresh buttons. BtnView is disabled while the reload runs.
    ''' </summary>
    Private Sub BtnView_Click(sender As Object, e As EventArgs) Handles BtnView.Click, BtnRefreshFromServer.Click
        BtnView.Enabled = False
        BetDetail()
        BtnView.Enabled = True
    End Sub

    Private Sub BtnRePrint_Click(sender As Object, e As EventArgs) Handles BtnRePrint.Click
        BtnRePrint.Enabled = False
        RePrint()
        BtnRePrint.Enabled = True
    End Sub

    Private Sub BtnTktCancel_Click(sender As Object, e As EventArgs) Handles BtnTktCancel.Click
        Dim Api As New ClsAPI
        Dim Barcode As String

        lbMsg.Text = ""

        Try
            If DgvBetDetail.SelectedRows(0).Cells(0).Value Is Nothing Then
                MsgBox("No bets found!", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                'Checking Draw time
                If CType(Format(Now, "yyyy-MM-dd ") & DgvBetDetail.SelectedRows(0).Cells(0).Value.ToString, Date).CompareTo(Now) < 0 Then
                    MsgBox("Time is over!", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                Barcode = DgvBetDetail.SelectedRows(0).Cells(1).Value.ToString
                If Barcode <> "" Then
                    If Not Api.Cancel(Barcode, CbBetTypes.SelectedIndex, Response) Then
                        MsgBox(Api.GetLastError, MsgBoxStyle.Exclamation)
                        lbMsg.Text = Api.GetLastError
                        Exit Sub
                    Else
                        ' The receipt gets the point value from column 2 of the cancelled row.
                        PrintClaimReceipt(Barcode, DgvBetDetail.SelectedRows(0).Cells(2).Value.ToString)
                        MsgBox("Cancellation successful!", MsgBoxStyle.Information)
                        BetDetail()
                    End If
                Else
                    MsgBox("BarcodeId cannot empty!", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MsgBox("Select an item! " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub BtnTktClaim_Click(sender As Object, e As EventArgs) Handles BtnTktClaim.Click
        Dim Api As New ClsAPI
        Dim BarcodeId As String = Nothing
        Dim Barcode As String
        Dim WinAmount As String = Nothing

        lbMsg.Text = ""

        Try
            If DgvBetDetail.SelectedRows(0).Cells(1).Value Is Nothing Then
                MsgBox("No bets found!", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                ' The claimed flag is checked in the grid before the server is asked. Only "Y"
                ' blocks the claim.
                If DgvBetDetail.SelectedRows(0).Cells(4).Value.ToString = "Y" Then
                    MsgBox("Already Claimed!", MsgBoxStyle.Information)
                    Exit Sub
                Else
                    Barcode = DgvBetDetail.SelectedRows(0).Cells(1).Value.ToString
                    If Barcode <> "" Then
                        If Not Api.Claim(Barcode, WinAmount) Then
                            MsgBox(Api.GetLastError, MsgBoxStyle.Exclamation)
                            lbMsg.Text = Api.GetLastError
                            Exit Sub
                        Else
                            ' The win amount from a successful Claim call is printed and shown.
                            ' The reload then updates the claimed flag.
                            PrintClaimReceipt(Barcode, WinAmount)
                            MsgBox("Win " & WinAmount, MsgBoxStyle.Information)
                            BetDetail()
                        End If
                    Else
                        MsgBox("BarcodeId cannot be empty!", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Select an item! " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub DgvBetDetail_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvBetDetail.CellClick
        ' Row index -1 is the header, so header clicks are ignored. Clicking a barcode cell puts
        ' that barcode in the label.
        If e.ColumnIndex = 1 And e.RowIndex >= 0 Then
            lbMsg.Text = DgvBetDetail(e.ColumnIndex, e.RowIndex).Value
        End If
    End Sub

    Private Function FillDataGrid() As Boolean
        DgvBetDetail.Rows.Clear()

        ' With no data the grid stays empty and False is returned.
        If Response Is Nothing Then Return False
        If Response.Length > 0 Then
            ' One row for each entry is inserted at index 0, ahead of the grid's empty new row. Row i
            ' then gets Response(i).
            DgvBetDetail.Rows.Insert(LBound(Response), Response.Length)
            ' LBound is 0 for these arrays, so grid row i matches Response(i).
            For i As Integer = LBound(Response) To UBound(Response)
                DgvBetDetail(0, i).Value = Response(i).Time
                DgvBetDetail(1, i).Value = Response(i).Barcode
                DgvBetDetail(2, i).Value = Response(i).Point
                DgvBetDetail(3, i).Value = Response(i).Status
                DgvBetDetail(4, i).Value = Response(i).IsClaimed
            Next
            Return True
        Else
            Return False
        End If
    End Function

End Class
End Namespace

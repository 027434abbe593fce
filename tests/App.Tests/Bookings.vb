Imports JackPot

''' <summary>
''' Logs shop1 in and books two tickets on the game-server stand-in: Winner holds all 100 numbers for a draw that is
''' over once this is made, Pending holds 12, 12 and 45 for a draw 400 seconds ahead.
''' </summary>
Public Class Bookings
    ' Seconds between draws, as tests/run.sh starts the stand-in.
    Public Const DrawSeconds As Integer = 4
    Public ReadOnly Winner As String
    Public ReadOnly Pending As String

    Public Sub New()
        Dim Api As New ClsAPI
        Assert.True(Api.Login("shop1", "pass1"), Api.GetLastError)
        Assert.True(Api.NextDrawTime_OBSL(), Api.GetLastError)
        Dim Slot As ULong = NextDrawTimeStamp + DrawSeconds
        Dim All As String = "[" & String.Join(",", Enumerable.Range(0, 100).Select(Function(n) "{""title"":""" & n.ToString("00") & """,""value"":""1""}")) & "]"
        Assert.True(Api.Sale(All, Slot.ToString, Winner), Api.GetLastError)
        Assert.True(Api.Sale("[{""title"":""12"",""value"":""2""},{""title"":""45"",""value"":""1""}]", (Slot + 100 * DrawSeconds).ToString, Pending), Api.GetLastError)
        While Api.GetUinxFromDateTime(Date.Now) <= Slot
            Threading.Thread.Sleep(200)
        End While
    End Sub

    ''' <summary>
    ''' Runs an action and returns what it printed.
    ''' </summary>
    Public Shared Function Printed(Action As Action) As String
        Dim Before As IO.TextWriter = Console.Out
        Dim Paper As New IO.StringWriter
        Console.SetOut(Paper)
        Try
            Action()
        Finally
            Console.SetOut(Before)
        End Try
        Return Paper.ToString()
    End Function
End Class

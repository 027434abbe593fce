Namespace JackPot
''' <summary>
''' Values that ClsAPI and the forms share: the logged-in terminal, its balance and the draw state.
''' </summary>
Public Module ModGlobal
    Public TerminalSessID As String
    Public Balance As Double
    Public UserName As String
    Public RetEmail As String
    Public RetailerName As String
    Public LifetimeToken As String
    Public Timestamp As ULong
    Public NextDrawTime As ULong
    Public OldNextDrawTime As ULong
    Public NextDrawTimeStamp As ULong
    Public ServerNextDrawTime As ULong
    Public ResultsCount As Integer
    Public ServerResultsCount As Integer
    Public Manual_Result_Added As String
    Public ManualSetting As Boolean
    Public ShowDrawAnimation As Boolean
    Public LastResultFromServer As String
    Public WinAmount As String
    Public resulttm As String
    Public DEBUG_MODE As Boolean
    Public Title As String = "JackPot"
    Public Digit As String

    ''' <summary>
    ''' Prints a claim or cancel slip through the C# printing code, for the logged-in terminal at the current time.
    ''' </summary>
    Public Sub PrintClaimReceipt(ByVal Barcode As String, ByVal Amount As String)
        [Global].SetGlobalUserId = TerminalSessID
        [Global].current_date = Format(Now, "yyyy-MM-dd")
        [Global].current_time = Format(Now, "HH:mm:ss")
        PrintTicketBookDetails.PrintClaimTicketDetails(Amount, Barcode)
    End Sub
End Module
End Namespace

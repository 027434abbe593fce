Imports System.Reflection

''' <summary>
''' Closes each message box that opens while it lives, keeping the texts they showed.
''' </summary>
Friend Class MessageBoxCloser
    Implements IDisposable

    ''' <summary>
    ''' Texts are kept in the order the boxes were closed.
    ''' </summary>
    Public ReadOnly Texts As New List(Of String)
    ''' <summary>
    ''' A Windows Forms Timer ticks on the UI thread, so it keeps firing inside the message loop of
    ''' a modal box, which lets it close boxes opened by a blocking MessageBox.Show.
    ''' </summary>
    Private WithEvents Ticker As New Timer With {.Interval = 50}

    Public Sub New()
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        ' ToList copies the open forms, because closing a box changes Application.OpenForms during
        ' the loop.
        For Each Box As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Box.GetType().Name = "MessageBoxForm" Then
                ' The box's type name and its private text field are looked up by reflection,
                ' since the box exposes neither.
                Texts.Add(CStr(Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box)))
                Box.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class

Imports System.Reflection

''' <summary>
''' Answers the dialogs that Form1 opens while a test clicks its buttons. A Windows Forms timer
''' ticks inside each modal loop, records every other open form with the texts it shows, and
''' closes it with its own button, as a user would.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    ''' <summary>
    ''' Each dialog answered: "Form" is its type name, "Message" a message box's text, and every
    ''' label and button name gives that control's text.
    ''' </summary>
    Friend ReadOnly Seen As New List(Of Dictionary(Of String, String))
    ''' <summary>How many dialogs did not close with their own button.</summary>
    Friend StayedOpen As Integer
    Private ReadOnly Main As Form
    Private WithEvents Ticker As New Timer With {.Interval = 20}

    Friend Sub New(main As Form)
        Me.Main = main
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each Open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Open Is Main OrElse Not Open.Visible Then Continue For
            Dim Texts = Open.Controls.Cast(Of Control)().ToDictionary(Function(c) c.Name, Function(c) c.Text)
            Texts("Form") = Open.GetType().Name
            ' Mono's message box draws its text itself and keeps it in this field.
            Dim Message = Open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If Message IsNot Nothing Then Texts("Message") = CStr(Message.GetValue(Open)).Replace(vbCr, "")
            Seen.Add(Texts)
            Open.Controls.OfType(Of Button)().First().PerformClick()
            If Open.Visible Then
                StayedOpen += 1
                Open.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class

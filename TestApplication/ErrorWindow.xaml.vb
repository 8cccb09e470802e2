' Child window that puts error text into a single text box. The text comes from an exception
' (message and stack trace), a missing page address, or a message with details. OK closes the
' window with a true DialogResult.
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class ErrorWindow
    Inherits ChildWindow

    Public Sub New(ByVal e As System.Exception)


        Me.InitializeComponent()

        ' A null exception leaves the text box unchanged.
        If e IsNot Nothing Then
            Me.ErrorTextBox.Text = e.Message + Environment.NewLine + Environment.NewLine + e.StackTrace

        End If

    End Sub

    ''' <summary>
    ''' The address is wrapped in double quotes.
    ''' </summary>
    Public Sub New(ByVal uri As System.Uri)


        Me.InitializeComponent()

        If uri IsNot Nothing Then
            Me.ErrorTextBox.Text = "Page not found: " + ControlChars.Quote + uri.ToString() + ControlChars.Quote
        End If
    End Sub

    Public Sub New(ByVal message As String, ByVal details As String)

        Me.InitializeComponent()


        Me.ErrorTextBox.Text = message + Environment.NewLine + Environment.NewLine + details

    End Sub


    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Me.DialogResult = True
    End Sub

End Class

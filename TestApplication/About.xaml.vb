Imports System.Windows.Controls
Imports System.Windows.Navigation

Partial Public Class About
    Inherits Page

    ''' <summary>
    ''' This page has no behaviour beyond its markup.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ' Executes when the user navigates to this page.
    Protected Overrides Sub OnNavigatedTo(ByVal e As NavigationEventArgs)

    End Sub

End Class

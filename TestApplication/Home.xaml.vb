Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Navigation

Partial Public Class Home
    Inherits Page

    ''' <summary>
    ''' InitializeComponent loads the XAML only once, and later calls return early.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ' Executes when the user navigates to this page.
    Protected Overrides Sub OnNavigatedTo(ByVal e As NavigationEventArgs)

    End Sub

End Class

' Root control exported to MEF as MainPage. It hosts a navigation frame and keeps the link bar in
' step with it, switching each hyperlink to the ActiveLink or InactiveLink visual state after
' every navigation. Failed navigations are shown in an ErrorWindow.
Imports System.ComponentModel.Composition
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Navigation

<Export(GetType(MainPage))> _
Partial Public Class MainPage
    Inherits UserControl

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Private Sub ContentFrame_Navigated(ByVal sender As Object, ByVal e As NavigationEventArgs) Handles ContentFrame.Navigated
        ' Update the selected link
        For Each child As UIElement In LinksStackPanel.Children
            Dim hyperlink As HyperlinkButton = TryCast(child, HyperlinkButton)
            ' Children that are not hyperlinks, or hyperlinks without a target, keep their current
            ' state.
            If hyperlink IsNot Nothing AndAlso hyperlink.NavigateUri IsNot Nothing Then
                If hyperlink.NavigateUri = e.Uri Then
                    VisualStateManager.GoToState(hyperlink, "ActiveLink", True)
                Else
                    VisualStateManager.GoToState(hyperlink, "InactiveLink", True)
                End If
            End If
        Next
    End Sub

    Private Sub ContentFrame_NavigationFailed(ByVal sender As Object, ByVal e As NavigationFailedEventArgs) Handles ContentFrame.NavigationFailed
        e.Handled = True
        Dim errorWin As ChildWindow = New ErrorWindow(e.Uri)
        errorWin.Show()
    End Sub

End Class

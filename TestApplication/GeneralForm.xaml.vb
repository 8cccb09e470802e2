' Page that reads a biz query value on navigation, resolves that name to a type, and opens a
' search child window for it. When the search closes with a true result, an edit view for the same
' type is initialized with the search filter and placed in the content border. A search closed any
' other way goes back in history, or home. Imports are satisfied in the constructor, so the
' retrievers are ready before OnNavigatedTo uses them.
Imports System.Windows.Controls
Imports System.Windows
Imports System.Windows.Browser
Imports System.ComponentModel.Composition
Imports Contracts

Partial Public Class GeneralForm
    Inherits Page

    <Import()> _
    Public _retriever As ITargetTypePartRetriever

    <Import()> _
    Public _typeRetriever As ITypeRetriever

    Private _searchChild As ChildWindow
    Private _searchForm As ISearchForm
    Private _bizClassName As String
    Private _bizType As System.Type

    Private _bizService As IBizService


    Public Sub New()
        InitializeComponent()
        PartInitializer.SatisfyImports(Me)
    End Sub

    ' Executes when the user navigates to this page.
    Protected Overrides Sub OnNavigatedTo(ByVal e As System.Windows.Navigation.NavigationEventArgs)
        Dim bizText As String = "biz"
        If NavigationContext.QueryString.ContainsKey(bizText) Then
            _bizClassName = NavigationContext.QueryString(bizText)
            _bizType = _typeRetriever.GetTypeFromName(_bizClassName)

            _searchForm = Me._retriever.GetItem(Of ISearchForm)(_bizType, True)
            ' The search part must also be a ChildWindow, since its Closed event and DialogResult
            ' drive the next step.
            _searchChild = TryCast(_searchForm, ChildWindow)

            If _searchChild Is Nothing Then
                Throw New InvalidOperationException("Must be child window")
            End If

            AddHandler _searchChild.Closed, AddressOf Search_Closed
            _searchForm.Show(_bizClassName)
        End If
    End Sub


    Private Sub Search_Closed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' DialogResult is a nullable Boolean, so a null result counts as not true and takes the
        ' back or home branch.
        If _searchChild.DialogResult = True Then
            Dim editView As IEditView = Me._retriever.GetItem(Of IEditView)(_bizType, True)
            Dim editChild As System.Windows.Controls.UserControl = TryCast(editView, System.Windows.Controls.UserControl)

            If editChild Is Nothing Then
                Throw New InvalidOperationException("Edit View must be a user control")
            End If

            editView.Initialize(_bizType, _searchForm.Filter)

            dataContentBorder.Child = editChild
        ElseIf Me.NavigationService.CanGoBack Then
            Me.NavigationService.GoBack()
        Else
            ' Opened first in the history: there is nothing to go back to, so go home.
            Me.NavigationService.Navigate(New Uri("/Home", UriKind.Relative))
        End If
    End Sub
End Class

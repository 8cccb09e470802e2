' Sets up the application. On startup it fills its MEF imports and uses the imported MainPage as
' the root visual, building one directly when none was supplied. Unhandled exceptions outside a
' debugger are marked handled and shown in an ErrorWindow.
Imports System.ComponentModel.Composition
Imports System.Windows
Imports System.Windows.Controls
Imports Contracts

Public Partial Class App
    Inherits Application

    <Import(GetType(MainPage))> _
    Public _mainPage As MainPage

    <Import()> _
    Public _targetTypeRetriever As ITargetTypePartRetriever


    Public Sub New()

        Me.InitializeComponent()

    End Sub

    Private Sub Application_Startup(ByVal o As Object, ByVal e As StartupEventArgs) Handles Me.Startup
        PartInitializer.SatisfyImports(Me)

        ' Falls back to a plain constructor when composition left the field empty.
        If _mainPage Is Nothing Then
            Me.RootVisual = New MainPage()
        Else
            Me.RootVisual = _mainPage
        end if
    End Sub

    Private Sub Application_UnhandledException(ByVal sender As Object, ByVal e As ApplicationUnhandledExceptionEventArgs) Handles Me.UnhandledException
        If Debugger.IsAttached = False Then
            e.Handled = True

            Dim errorWin As ChildWindow = New ErrorWindow(e.ExceptionObject)
            errorWin.Show()
        End If
    End Sub


End Class

Option Strict On
Option Explicit On

Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Ink
Imports System.Windows.Media.Animation

Partial Public Class ErrorWindow
    Inherits System.Windows.Controls.ChildWindow

    '''<summary>
    '''LayoutRoot 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents LayoutRoot As Global.System.Windows.Controls.Grid

    '''<summary>
    '''IntroductoryText 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents IntroductoryText As Global.System.Windows.Controls.TextBlock

    '''<summary>
    '''ContentStackPanel 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents ContentStackPanel As Global.System.Windows.Controls.StackPanel

    '''<summary>
    '''LabelText 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents LabelText As Global.System.Windows.Controls.TextBlock

    '''<summary>
    '''ErrorTextBox 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents ErrorTextBox As Global.System.Windows.Controls.TextBox

    '''<summary>
    '''OKButton 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents OKButton As Global.System.Windows.Controls.Button

    Private _contentLoaded As Boolean

    '''<summary>
    '''InitializeComponent
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub InitializeComponent()
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = true
        System.Windows.Application.LoadComponent(Me, New System.Uri("/TestApplication;component/Views/ErrorWindow.xaml", System.UriKind.Relative))
        Me.LayoutRoot = CType(Me.FindName("LayoutRoot"),Global.System.Windows.Controls.Grid)
        Me.IntroductoryText = CType(Me.FindName("IntroductoryText"),Global.System.Windows.Controls.TextBlock)
        Me.ContentStackPanel = CType(Me.FindName("ContentStackPanel"),Global.System.Windows.Controls.StackPanel)
        Me.LabelText = CType(Me.FindName("LabelText"),Global.System.Windows.Controls.TextBlock)
        Me.ErrorTextBox = CType(Me.FindName("ErrorTextBox"),Global.System.Windows.Controls.TextBox)
        Me.OKButton = CType(Me.FindName("OKButton"),Global.System.Windows.Controls.Button)
    End Sub
End Class

Option Strict On
Option Explicit On

Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Animation

Partial Public Class About
    Inherits System.Windows.Controls.Page

    '''<summary>
    '''LayoutRoot 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents LayoutRoot As Global.System.Windows.Controls.Grid

    '''<summary>
    '''PageScrollViewer 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents PageScrollViewer As Global.System.Windows.Controls.ScrollViewer

    '''<summary>
    '''ContentStackPanel 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents ContentStackPanel As Global.System.Windows.Controls.StackPanel

    '''<summary>
    '''HeaderText 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents HeaderText As Global.System.Windows.Controls.TextBlock

    '''<summary>
    '''ContentText 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents ContentText As Global.System.Windows.Controls.TextBlock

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
        System.Windows.Application.LoadComponent(Me, New System.Uri("/TestApplication;component/Views/About.xaml", System.UriKind.Relative))
        Me.LayoutRoot = CType(Me.FindName("LayoutRoot"),Global.System.Windows.Controls.Grid)
        Me.PageScrollViewer = CType(Me.FindName("PageScrollViewer"),Global.System.Windows.Controls.ScrollViewer)
        Me.ContentStackPanel = CType(Me.FindName("ContentStackPanel"),Global.System.Windows.Controls.StackPanel)
        Me.HeaderText = CType(Me.FindName("HeaderText"),Global.System.Windows.Controls.TextBlock)
        Me.ContentText = CType(Me.FindName("ContentText"),Global.System.Windows.Controls.TextBlock)
    End Sub
End Class

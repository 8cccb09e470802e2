Option Strict On
Option Explicit On

Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Animation

Partial Public Class MainPage
    Inherits System.Windows.Controls.UserControl

    '''<summary>
    '''LayoutRoot 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents LayoutRoot As Global.System.Windows.Controls.Grid

    '''<summary>
    '''ContentBorder 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents ContentBorder As Global.System.Windows.Controls.Border

    '''<summary>
    '''ContentFrame 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents ContentFrame As Global.System.Windows.Controls.Frame

    '''<summary>
    '''NavigationGrid 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents NavigationGrid As Global.System.Windows.Controls.Grid

    '''<summary>
    '''BrandingBorder 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents BrandingBorder As Global.System.Windows.Controls.Border

    '''<summary>
    '''BrandingStackPanel 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents BrandingStackPanel As Global.System.Windows.Controls.StackPanel

    '''<summary>
    '''ApplicationNameTextBlock 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents ApplicationNameTextBlock As Global.System.Windows.Controls.TextBlock

    '''<summary>
    '''LinksBorder 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents LinksBorder As Global.System.Windows.Controls.Border

    '''<summary>
    '''LinksStackPanel 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents LinksStackPanel As Global.System.Windows.Controls.StackPanel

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
        System.Windows.Application.LoadComponent(Me, New System.Uri("/TestApplication;component/Views/MainPage.xaml", System.UriKind.Relative))
        Me.LayoutRoot = CType(Me.FindName("LayoutRoot"),Global.System.Windows.Controls.Grid)
        Me.ContentBorder = CType(Me.FindName("ContentBorder"),Global.System.Windows.Controls.Border)
        Me.ContentFrame = CType(Me.FindName("ContentFrame"),Global.System.Windows.Controls.Frame)
        Me.NavigationGrid = CType(Me.FindName("NavigationGrid"),Global.System.Windows.Controls.Grid)
        Me.BrandingBorder = CType(Me.FindName("BrandingBorder"),Global.System.Windows.Controls.Border)
        Me.BrandingStackPanel = CType(Me.FindName("BrandingStackPanel"),Global.System.Windows.Controls.StackPanel)
        Me.ApplicationNameTextBlock = CType(Me.FindName("ApplicationNameTextBlock"),Global.System.Windows.Controls.TextBlock)
        Me.LinksBorder = CType(Me.FindName("LinksBorder"),Global.System.Windows.Controls.Border)
        Me.LinksStackPanel = CType(Me.FindName("LinksStackPanel"),Global.System.Windows.Controls.StackPanel)
    End Sub
End Class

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
End Class

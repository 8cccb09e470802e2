Option Strict On
Option Explicit On

Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Animation

Partial Public Class GeneralForm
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
    '''dataContentBorder 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents dataContentBorder As Global.System.Windows.Controls.Border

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
        System.Windows.Application.LoadComponent(Me, New System.Uri("/TestApplication;component/Views/GeneralForm.xaml", System.UriKind.Relative))
        Me.LayoutRoot = CType(Me.FindName("LayoutRoot"),Global.System.Windows.Controls.Grid)
        Me.dataContentBorder = CType(Me.FindName("dataContentBorder"),Global.System.Windows.Controls.Border)
    End Sub
End Class

Option Strict On
Option Explicit On


Partial Public Class EditView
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
    '''DataForm 控件。
    '''</summary>
    '''<remarks>
    '''自动生成的字段。
    '''修改字段的声明由设计器移到代码隐藏文件。
    '''</remarks>
    Friend WithEvents DataForm As Global.System.Windows.Controls.DataForm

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
        System.Windows.Application.LoadComponent(Me, New System.Uri("/TestApplication;component/Views/EditView.xaml", System.UriKind.Relative))
        Me.LayoutRoot = CType(Me.FindName("LayoutRoot"),Global.System.Windows.Controls.Grid)
        Me.DataForm = CType(Me.FindName("DataForm"),Global.System.Windows.Controls.DataForm)
    End Sub
End Class

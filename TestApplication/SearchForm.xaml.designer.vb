
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SearchForm
    Inherits System.Windows.Controls.ChildWindow
    
    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid
    
    Friend WithEvents searchDataForm As System.Windows.Controls.DataForm
    
    Friend WithEvents CancelButton As System.Windows.Controls.Button
    
    Friend WithEvents OKButton As System.Windows.Controls.Button
    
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
        System.Windows.Application.LoadComponent(Me, New System.Uri("/TestApplication;component/Views/SearchForm.xaml", System.UriKind.Relative))
        Me.LayoutRoot = CType(Me.FindName("LayoutRoot"),System.Windows.Controls.Grid)
        Me.searchDataForm = CType(Me.FindName("searchDataForm"),System.Windows.Controls.DataForm)
        Me.CancelButton = CType(Me.FindName("CancelButton"),System.Windows.Controls.Button)
        Me.OKButton = CType(Me.FindName("OKButton"),System.Windows.Controls.Button)
    End Sub
End Class

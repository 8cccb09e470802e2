
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Home
    Inherits System.Windows.Controls.Page
    
    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid
    
    Friend WithEvents PageScrollViewer As System.Windows.Controls.ScrollViewer
    
    Friend WithEvents ContentStackPanel As System.Windows.Controls.StackPanel
    
    Friend WithEvents HeaderText As System.Windows.Controls.TextBlock
    
    Friend WithEvents ContentText As System.Windows.Controls.TextBlock
    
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
        System.Windows.Application.LoadComponent(Me, New System.Uri("/TestApplication;component/Views/Home.xaml", System.UriKind.Relative))
        Me.LayoutRoot = CType(Me.FindName("LayoutRoot"),System.Windows.Controls.Grid)
        Me.PageScrollViewer = CType(Me.FindName("PageScrollViewer"),System.Windows.Controls.ScrollViewer)
        Me.ContentStackPanel = CType(Me.FindName("ContentStackPanel"),System.Windows.Controls.StackPanel)
        Me.HeaderText = CType(Me.FindName("HeaderText"),System.Windows.Controls.TextBlock)
        Me.ContentText = CType(Me.FindName("ContentText"),System.Windows.Controls.TextBlock)
    End Sub
End Class

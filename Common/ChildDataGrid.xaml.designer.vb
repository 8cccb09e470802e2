
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ChildDataGrid
    Inherits System.Windows.Controls.UserControl
    
    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid
    
    Friend WithEvents dataGrid As System.Windows.Controls.DataGrid
    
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
        System.Windows.Application.LoadComponent(Me, New System.Uri("/Common;component/ChildDataGrid.xaml", System.UriKind.Relative))
        Me.LayoutRoot = CType(Me.FindName("LayoutRoot"),System.Windows.Controls.Grid)
        Me.dataGrid = CType(Me.FindName("dataGrid"),System.Windows.Controls.DataGrid)
    End Sub
End Class


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class App
    Inherits System.Windows.Application
    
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
        System.Windows.Application.LoadComponent(Me, New System.Uri("/TestApplication;component/App.xaml", System.UriKind.Relative))
    End Sub
End Class

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Options
    Inherits System.Windows.Controls.UserControl
    Implements System.Windows.Markup.IComponentConnector
    
    '''<summary>
    '''FontsBox Name field
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents FontsBox As System.Windows.Controls.ComboBox
    
    '''<summary>
    '''FontSizeBox Name field
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents FontSizeBox As System.Windows.Controls.ComboBox
    
    '''<summary>
    '''ForeColorRect Name field
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents ForeColorRect As System.Windows.Shapes.Rectangle
    
    '''<summary>
    '''ChangeColorButton Name field
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents ChangeColorButton As System.Windows.Controls.Button
    
    '''<summary>
    '''GlowGroup Name field
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents GlowGroup As System.Windows.Controls.GroupBox
    
    '''<summary>
    '''EnableGlow Name field
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents EnableGlow As System.Windows.Controls.CheckBox
    
    '''<summary>
    '''Colorbar Name field
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents Colorbar As System.Windows.Shapes.Rectangle
    
    '''<summary>
    '''ColorSlider Name field
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents ColorSlider As System.Windows.Controls.Slider
    
    '''<summary>
    '''BrightBar Name field
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents BrightBar As System.Windows.Shapes.Rectangle
    
    '''<summary>
    '''BrightSlider Name field
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents BrightSlider As System.Windows.Controls.Slider
    
    '''<summary>
    '''TextBlock1 Name field
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents TextBlock1 As System.Windows.Controls.TextBlock
    
    '''<summary>
    '''TextBlock2 Name field
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents TextBlock2 As System.Windows.Controls.TextBlock
    
    Private _contentLoaded As Boolean
    
    '''<summary>
    '''InitializeComponent
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub InitializeComponent() Implements System.Windows.Markup.IComponentConnector.InitializeComponent
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = true
        Dim resourceLocater As System.Uri = New System.Uri("/Notes;component/options.xaml", System.UriKind.Relative)
        System.Windows.Application.LoadComponent(Me, resourceLocater)
    End Sub
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)>  _
    Public Sub Connect(ByVal connectionId As Integer, ByVal target As Object) Implements System.Windows.Markup.IComponentConnector.Connect
        If (connectionId = 1) Then
            Me.FontsBox = CType(target,System.Windows.Controls.ComboBox)
            Return
        End If
        If (connectionId = 2) Then
            Me.FontSizeBox = CType(target,System.Windows.Controls.ComboBox)
            Return
        End If
        If (connectionId = 3) Then
            Me.ForeColorRect = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 4) Then
            Me.ChangeColorButton = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 5) Then
            Me.GlowGroup = CType(target,System.Windows.Controls.GroupBox)
            Return
        End If
        If (connectionId = 6) Then
            Me.EnableGlow = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 7) Then
            Me.Colorbar = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 8) Then
            Me.ColorSlider = CType(target,System.Windows.Controls.Slider)
            Return
        End If
        If (connectionId = 9) Then
            Me.BrightBar = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 10) Then
            Me.BrightSlider = CType(target,System.Windows.Controls.Slider)
            Return
        End If
        If (connectionId = 11) Then
            Me.TextBlock1 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 12) Then
            Me.TextBlock2 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        Me._contentLoaded = true
    End Sub
End Class

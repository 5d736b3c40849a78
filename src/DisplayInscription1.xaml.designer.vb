Option Strict On
Option Explicit On


'''<summary>
'''DisplayInscription1
'''</summary>
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DisplayInscription1
    Inherits System.Windows.Controls.Page
    Implements System.Windows.Markup.IComponentConnector
    
    '''<summary>
    '''affichageinscripan Name field
    '''</summary>
    Friend WithEvents affichageinscripan As System.Windows.Controls.StackPanel
    
    '''<summary>
    '''TABinscrit Name field
    '''</summary>
    Friend WithEvents TABinscrit As System.Windows.Controls.TabControl
    
    '''<summary>
    '''oplistetudi Name field
    '''</summary>
    Friend WithEvents oplistetudi As System.Windows.Controls.TabItem
    
    '''<summary>
    '''Inscription Name field
    '''</summary>
    Friend WithEvents Inscription As System.Windows.Controls.StackPanel
    
    '''<summary>
    '''contenu_Copy Name field
    '''</summary>
    Friend WithEvents contenu_Copy As System.Windows.Controls.Grid
    
    '''<summary>
    '''opfind Name field
    '''</summary>
    Friend WithEvents opfind As System.Windows.Controls.TextBox
    
    '''<summary>
    '''opcheche1 Name field
    '''</summary>
    Friend WithEvents opcheche1 As System.Windows.Controls.Button
    
    '''<summary>
    '''opajoutbtn1 Name field
    '''</summary>
    Friend WithEvents opajoutbtn1 As System.Windows.Controls.Button
    
    '''<summary>
    '''opmajbtn Name field
    '''</summary>
    Friend WithEvents opmajbtn As System.Windows.Controls.Button
    
    '''<summary>
    '''opsupprimerbtn Name field
    '''</summary>
    Friend WithEvents opsupprimerbtn As System.Windows.Controls.Button
    
    '''<summary>
    '''opreload Name field
    '''</summary>
    Friend WithEvents opreload As System.Windows.Controls.Button
    
    '''<summary>
    '''inscrigrid Name field
    '''</summary>
    Friend WithEvents inscrigrid As System.Windows.Controls.DataGrid
    
    '''<summary>
    '''oqinsmodif Name field
    '''</summary>
    Friend WithEvents oqinsmodif As System.Windows.Controls.TabItem
    
    '''<summary>
    '''oqnom Name field
    '''</summary>
    Friend WithEvents oqnom As System.Windows.Controls.TextBox
    
    '''<summary>
    '''oqnaissance Name field
    '''</summary>
    Friend WithEvents oqnaissance As System.Windows.Controls.DatePicker
    
    '''<summary>
    '''oqlieu Name field
    '''</summary>
    Friend WithEvents oqlieu As System.Windows.Controls.ComboBox
    
    '''<summary>
    '''oqprenom Name field
    '''</summary>
    Friend WithEvents oqprenom As System.Windows.Controls.TextBox
    
    '''<summary>
    '''oqparcours Name field
    '''</summary>
    Friend WithEvents oqparcours As System.Windows.Controls.ComboBox
    
    '''<summary>
    '''oqniveau Name field
    '''</summary>
    Friend WithEvents oqniveau As System.Windows.Controls.ComboBox
    
    '''<summary>
    '''oqinscrit Name field
    '''</summary>
    Friend WithEvents oqinscrit As System.Windows.Controls.DatePicker
    
    '''<summary>
    '''oqspecialite Name field
    '''</summary>
    Friend WithEvents oqspecialite As System.Windows.Controls.TextBox
    
    '''<summary>
    '''terminerbtn Name field
    '''</summary>
    Friend WithEvents terminerbtn As System.Windows.Controls.Button
    
    '''<summary>
    '''miseajourbtn Name field
    '''</summary>
    Friend WithEvents miseajourbtn As System.Windows.Controls.Button
    
    '''<summary>
    '''ajouterbtn Name field
    '''</summary>
    Friend WithEvents ajouterbtn As System.Windows.Controls.Button
    
    '''<summary>
    '''viderbtn Name field
    '''</summary>
    Friend WithEvents viderbtn As System.Windows.Controls.Button
    
    '''<summary>
    '''oqid Name field
    '''</summary>
    Friend WithEvents oqid As System.Windows.Controls.Label
    
    '''<summary>
    '''opimaged Name field
    '''</summary>
    Friend WithEvents opimaged As System.Windows.Controls.Image
    
    '''<summary>
    '''chargeImagebtn Name field
    '''</summary>
    Friend WithEvents chargeImagebtn As System.Windows.Controls.Button
    
    '''<summary>
    '''bordercharge Name field
    '''</summary>
    Friend WithEvents bordercharge As System.Windows.Controls.Border
    
    '''<summary>
    '''L1 Name field
    '''</summary>
    Friend WithEvents L1 As System.Windows.Controls.Label
    
    '''<summary>
    '''L2 Name field
    '''</summary>
    Friend WithEvents L2 As System.Windows.Controls.Label
    
    '''<summary>
    '''L3 Name field
    '''</summary>
    Friend WithEvents L3 As System.Windows.Controls.Label
    
    '''<summary>
    '''L4 Name field
    '''</summary>
    Friend WithEvents L4 As System.Windows.Controls.Label
    
    '''<summary>
    '''L5 Name field
    '''</summary>
    Friend WithEvents L5 As System.Windows.Controls.Label
    
    '''<summary>
    '''L6 Name field
    '''</summary>
    Friend WithEvents L6 As System.Windows.Controls.Label
    
    Private _contentLoaded As Boolean
    
    '''<summary>
    '''InitializeComponent
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0")>  _
    Public Sub InitializeComponent() Implements System.Windows.Markup.IComponentConnector.InitializeComponent
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = true
        Dim resourceLocater As System.Uri = New System.Uri("/Unotes;component/displayinscription1.xaml", System.UriKind.Relative)
        
        
        System.Windows.Application.LoadComponent(Me, resourceLocater)
        
    End Sub
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never),  _
     System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes"),  _
     System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Maintainability", "CA1502:AvoidExcessiveComplexity"),  _
     System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1800:DoNotCastUnnecessarily")>  _
    Sub System_Windows_Markup_IComponentConnector_Connect(ByVal connectionId As Integer, ByVal target As Object) Implements System.Windows.Markup.IComponentConnector.Connect
        If (connectionId = 1) Then
            CType(target,DisplayInscription1).AddHandler(System.Windows.FrameworkElement.LoadedEvent, New System.Windows.RoutedEventHandler(AddressOf Me.Page_Loaded_2))
            Return
        End If
        If (connectionId = 2) Then
            Me.affichageinscripan = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 3) Then
            Me.TABinscrit = CType(target,System.Windows.Controls.TabControl)
            Return
        End If
        If (connectionId = 4) Then
            Me.oplistetudi = CType(target,System.Windows.Controls.TabItem)
            Return
        End If
        If (connectionId = 5) Then
            Me.Inscription = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 6) Then
            Me.contenu_Copy = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 7) Then
            Me.opfind = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 8) Then
            Me.opcheche1 = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 9) Then
            Me.opajoutbtn1 = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 10) Then
            Me.opmajbtn = CType(target,System.Windows.Controls.Button)
            AddHandler Me.opmajbtn.Click, New System.Windows.RoutedEventHandler(AddressOf Me.opmajbtn_Click)
            Return
        End If
        If (connectionId = 11) Then
            Me.opsupprimerbtn = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 12) Then
            Me.opreload = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 13) Then
            Me.inscrigrid = CType(target,System.Windows.Controls.DataGrid)
            Return
        End If
        If (connectionId = 14) Then
            Me.oqinsmodif = CType(target,System.Windows.Controls.TabItem)
            Return
        End If
        If (connectionId = 15) Then
            Me.oqnom = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 16) Then
            Me.oqnaissance = CType(target,System.Windows.Controls.DatePicker)
            Return
        End If
        If (connectionId = 17) Then
            Me.oqlieu = CType(target,System.Windows.Controls.ComboBox)
            Return
        End If
        If (connectionId = 18) Then
            Me.oqprenom = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 19) Then
            Me.oqparcours = CType(target,System.Windows.Controls.ComboBox)
            Return
        End If
        If (connectionId = 20) Then
            Me.oqniveau = CType(target,System.Windows.Controls.ComboBox)
            Return
        End If
        If (connectionId = 21) Then
            Me.oqinscrit = CType(target,System.Windows.Controls.DatePicker)
            Return
        End If
        If (connectionId = 22) Then
            Me.oqspecialite = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 23) Then
            Me.terminerbtn = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 24) Then
            Me.miseajourbtn = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 25) Then
            Me.ajouterbtn = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 26) Then
            Me.viderbtn = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 27) Then
            Me.oqid = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 28) Then
            Me.opimaged = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 29) Then
            Me.chargeImagebtn = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 30) Then
            Me.bordercharge = CType(target,System.Windows.Controls.Border)
            Return
        End If
        If (connectionId = 31) Then
            Me.L1 = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 32) Then
            Me.L2 = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 33) Then
            Me.L3 = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 34) Then
            Me.L4 = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 35) Then
            Me.L5 = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 36) Then
            Me.L6 = CType(target,System.Windows.Controls.Label)
            Return
        End If
        Me._contentLoaded = true
    End Sub
End Class

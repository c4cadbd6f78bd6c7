Namespace My.Resources
    
    '''<summary>
    '''  Een sterk getypte resourceklasse die wordt gebruikt voor het zoeken naar gelokaliseerde tekenreeksen, enz..
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class ResourcesStrings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Retourneert het in de cache opgeslagen ResourceManager-exemplaar dat door deze klasse wordt gebruikt.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("AV_Mix_Master_3.ResourcesStrings", GetType(ResourcesStrings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overschrijft de CurrentUICulture-eigenschap van de huidige thread voor alle
        '''  resource-toewijzingen die andere maken gebruik van deze sterk getypte resourceklasse.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No songs found. Please try a simpler search or a more specific genre..
        '''</summary>
        Friend Shared ReadOnly Property _EmptyListViewSearch() As String
            Get
                Return ResourceManager.GetString("_EmptyListViewSearch", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Welcome to AV MixMaster. It seems this is the first time you are running the application. To help you quickly get started, a wizard will guide you through the options for your sound/video setup and folders that may contain any videos or audios you would like to use in the application..
        '''</summary>
        Friend Shared ReadOnly Property _FirstRunWelcome() As String
            Get
                Return ResourceManager.GetString("_FirstRunWelcome", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Welcome!.
        '''</summary>
        Friend Shared ReadOnly Property _FirstRunWelcomeTitle() As String
            Get
                Return ResourceManager.GetString("_FirstRunWelcomeTitle", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

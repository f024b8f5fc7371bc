Option Strict On
Option Explicit On


Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ZALLALIO.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property btn001() As String
            Get
                Return ResourceManager.GetString("btn001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn002() As String
            Get
                Return ResourceManager.GetString("btn002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn003() As String
            Get
                Return ResourceManager.GetString("btn003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn004() As String
            Get
                Return ResourceManager.GetString("btn004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn005() As String
            Get
                Return ResourceManager.GetString("btn005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn006() As String
            Get
                Return ResourceManager.GetString("btn006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn007() As String
            Get
                Return ResourceManager.GetString("btn007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn008() As String
            Get
                Return ResourceManager.GetString("btn008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn009() As String
            Get
                Return ResourceManager.GetString("btn009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn010() As String
            Get
                Return ResourceManager.GetString("btn010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn011() As String
            Get
                Return ResourceManager.GetString("btn011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn012() As String
            Get
                Return ResourceManager.GetString("btn012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn013() As String
            Get
                Return ResourceManager.GetString("btn013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn014() As String
            Get
                Return ResourceManager.GetString("btn014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn015() As String
            Get
                Return ResourceManager.GetString("btn015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn016() As String
            Get
                Return ResourceManager.GetString("btn016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn017() As String
            Get
                Return ResourceManager.GetString("btn017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn017_1() As String
            Get
                Return ResourceManager.GetString("btn017_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn018() As String
            Get
                Return ResourceManager.GetString("btn018", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn018_1() As String
            Get
                Return ResourceManager.GetString("btn018_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn019() As String
            Get
                Return ResourceManager.GetString("btn019", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn020() As String
            Get
                Return ResourceManager.GetString("btn020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn021() As String
            Get
                Return ResourceManager.GetString("btn021", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn022() As String
            Get
                Return ResourceManager.GetString("btn022", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn023() As String
            Get
                Return ResourceManager.GetString("btn023", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn024() As String
            Get
                Return ResourceManager.GetString("btn024", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn025() As String
            Get
                Return ResourceManager.GetString("btn025", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn026() As String
            Get
                Return ResourceManager.GetString("btn026", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn027() As String
            Get
                Return ResourceManager.GetString("btn027", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn028() As String
            Get
                Return ResourceManager.GetString("btn028", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn029() As String
            Get
                Return ResourceManager.GetString("btn029", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn030() As String
            Get
                Return ResourceManager.GetString("btn030", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn031() As String
            Get
                Return ResourceManager.GetString("btn031", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn032() As String
            Get
                Return ResourceManager.GetString("btn032", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn033() As String
            Get
                Return ResourceManager.GetString("btn033", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn034() As String
            Get
                Return ResourceManager.GetString("btn034", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn035() As String
            Get
                Return ResourceManager.GetString("btn035", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn036() As String
            Get
                Return ResourceManager.GetString("btn036", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn037() As String
            Get
                Return ResourceManager.GetString("btn037", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn038() As String
            Get
                Return ResourceManager.GetString("btn038", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn039() As String
            Get
                Return ResourceManager.GetString("btn039", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn040() As String
            Get
                Return ResourceManager.GetString("btn040", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn041() As String
            Get
                Return ResourceManager.GetString("btn041", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn042() As String
            Get
                Return ResourceManager.GetString("btn042", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn043() As String
            Get
                Return ResourceManager.GetString("btn043", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn044() As String
            Get
                Return ResourceManager.GetString("btn044", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn045() As String
            Get
                Return ResourceManager.GetString("btn045", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn046() As String
            Get
                Return ResourceManager.GetString("btn046", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn047() As String
            Get
                Return ResourceManager.GetString("btn047", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn048() As String
            Get
                Return ResourceManager.GetString("btn048", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn049() As String
            Get
                Return ResourceManager.GetString("btn049", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn050() As String
            Get
                Return ResourceManager.GetString("btn050", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn051() As String
            Get
                Return ResourceManager.GetString("btn051", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn052() As String
            Get
                Return ResourceManager.GetString("btn052", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn053() As String
            Get
                Return ResourceManager.GetString("btn053", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn054() As String
            Get
                Return ResourceManager.GetString("btn054", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn055() As String
            Get
                Return ResourceManager.GetString("btn055", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn056() As String
            Get
                Return ResourceManager.GetString("btn056", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn057() As String
            Get
                Return ResourceManager.GetString("btn057", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn058() As String
            Get
                Return ResourceManager.GetString("btn058", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn059() As String
            Get
                Return ResourceManager.GetString("btn059", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn060() As String
            Get
                Return ResourceManager.GetString("btn060", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn061() As String
            Get
                Return ResourceManager.GetString("btn061", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn062() As String
            Get
                Return ResourceManager.GetString("btn062", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn063() As String
            Get
                Return ResourceManager.GetString("btn063", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn064() As String
            Get
                Return ResourceManager.GetString("btn064", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn066() As String
            Get
                Return ResourceManager.GetString("btn066", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn067() As String
            Get
                Return ResourceManager.GetString("btn067", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn068() As String
            Get
                Return ResourceManager.GetString("btn068", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn070() As String
            Get
                Return ResourceManager.GetString("btn070", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn071() As String
            Get
                Return ResourceManager.GetString("btn071", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn072() As String
            Get
                Return ResourceManager.GetString("btn072", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn073() As String
            Get
                Return ResourceManager.GetString("btn073", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn074() As String
            Get
                Return ResourceManager.GetString("btn074", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn076() As String
            Get
                Return ResourceManager.GetString("btn076", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn077() As String
            Get
                Return ResourceManager.GetString("btn077", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn078() As String
            Get
                Return ResourceManager.GetString("btn078", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn079() As String
            Get
                Return ResourceManager.GetString("btn079", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn080() As String
            Get
                Return ResourceManager.GetString("btn080", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn081() As String
            Get
                Return ResourceManager.GetString("btn081", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn082() As String
            Get
                Return ResourceManager.GetString("btn082", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn082_1() As String
            Get
                Return ResourceManager.GetString("btn082_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn083() As String
            Get
                Return ResourceManager.GetString("btn083", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn083_1() As String
            Get
                Return ResourceManager.GetString("btn083_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn084() As String
            Get
                Return ResourceManager.GetString("btn084", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn085() As String
            Get
                Return ResourceManager.GetString("btn085", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn086() As String
            Get
                Return ResourceManager.GetString("btn086", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn087() As String
            Get
                Return ResourceManager.GetString("btn087", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn088() As String
            Get
                Return ResourceManager.GetString("btn088", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn089() As String
            Get
                Return ResourceManager.GetString("btn089", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn090() As String
            Get
                Return ResourceManager.GetString("btn090", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn096() As String
            Get
                Return ResourceManager.GetString("btn096", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn097() As String
            Get
                Return ResourceManager.GetString("btn097", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn098() As String
            Get
                Return ResourceManager.GetString("btn098", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn099() As String
            Get
                Return ResourceManager.GetString("btn099", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn100() As String
            Get
                Return ResourceManager.GetString("btn100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn101() As String
            Get
                Return ResourceManager.GetString("btn101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn102() As String
            Get
                Return ResourceManager.GetString("btn102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn103() As String
            Get
                Return ResourceManager.GetString("btn103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn104() As String
            Get
                Return ResourceManager.GetString("btn104", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn105() As String
            Get
                Return ResourceManager.GetString("btn105", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn106() As String
            Get
                Return ResourceManager.GetString("btn106", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn107() As String
            Get
                Return ResourceManager.GetString("btn107", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn108() As String
            Get
                Return ResourceManager.GetString("btn108", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn109() As String
            Get
                Return ResourceManager.GetString("btn109", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn110() As String
            Get
                Return ResourceManager.GetString("btn110", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn138() As String
            Get
                Return ResourceManager.GetString("btn138", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn139() As String
            Get
                Return ResourceManager.GetString("btn139", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn140() As String
            Get
                Return ResourceManager.GetString("btn140", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn141() As String
            Get
                Return ResourceManager.GetString("btn141", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn142() As String
            Get
                Return ResourceManager.GetString("btn142", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn143() As String
            Get
                Return ResourceManager.GetString("btn143", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn144() As String
            Get
                Return ResourceManager.GetString("btn144", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn145() As String
            Get
                Return ResourceManager.GetString("btn145", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn146() As String
            Get
                Return ResourceManager.GetString("btn146", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn147() As String
            Get
                Return ResourceManager.GetString("btn147", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn148() As String
            Get
                Return ResourceManager.GetString("btn148", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn149() As String
            Get
                Return ResourceManager.GetString("btn149", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn150() As String
            Get
                Return ResourceManager.GetString("btn150", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn151() As String
            Get
                Return ResourceManager.GetString("btn151", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn152() As String
            Get
                Return ResourceManager.GetString("btn152", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn153() As String
            Get
                Return ResourceManager.GetString("btn153", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn154() As String
            Get
                Return ResourceManager.GetString("btn154", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn155() As String
            Get
                Return ResourceManager.GetString("btn155", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn156() As String
            Get
                Return ResourceManager.GetString("btn156", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn157() As String
            Get
                Return ResourceManager.GetString("btn157", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn158() As String
            Get
                Return ResourceManager.GetString("btn158", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn159() As String
            Get
                Return ResourceManager.GetString("btn159", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn160() As String
            Get
                Return ResourceManager.GetString("btn160", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn161() As String
            Get
                Return ResourceManager.GetString("btn161", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn162() As String
            Get
                Return ResourceManager.GetString("btn162", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn163() As String
            Get
                Return ResourceManager.GetString("btn163", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn164() As String
            Get
                Return ResourceManager.GetString("btn164", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn165() As String
            Get
                Return ResourceManager.GetString("btn165", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Crrp001() As String
            Get
                Return ResourceManager.GetString("Crrp001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Crrp002() As String
            Get
                Return ResourceManager.GetString("Crrp002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Crrp006() As String
            Get
                Return ResourceManager.GetString("Crrp006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Crrp007() As String
            Get
                Return ResourceManager.GetString("Crrp007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Crrp008() As String
            Get
                Return ResourceManager.GetString("Crrp008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Crrp009() As String
            Get
                Return ResourceManager.GetString("Crrp009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Crrp010() As String
            Get
                Return ResourceManager.GetString("Crrp010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property csvmsg001() As String
            Get
                Return ResourceManager.GetString("csvmsg001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property csvmsg002() As String
            Get
                Return ResourceManager.GetString("csvmsg002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property csvmsg003() As String
            Get
                Return ResourceManager.GetString("csvmsg003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property csvmsg004() As String
            Get
                Return ResourceManager.GetString("csvmsg004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property csvmsg005() As String
            Get
                Return ResourceManager.GetString("csvmsg005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Errmsg001() As String
            Get
                Return ResourceManager.GetString("Errmsg001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg001() As String
            Get
                Return ResourceManager.GetString("Mailmsg001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg002() As String
            Get
                Return ResourceManager.GetString("Mailmsg002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg003() As String
            Get
                Return ResourceManager.GetString("Mailmsg003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg004() As String
            Get
                Return ResourceManager.GetString("Mailmsg004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg005() As String
            Get
                Return ResourceManager.GetString("Mailmsg005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg006() As String
            Get
                Return ResourceManager.GetString("Mailmsg006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg007() As String
            Get
                Return ResourceManager.GetString("Mailmsg007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg008() As String
            Get
                Return ResourceManager.GetString("Mailmsg008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg009() As String
            Get
                Return ResourceManager.GetString("Mailmsg009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg010() As String
            Get
                Return ResourceManager.GetString("Mailmsg010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg011() As String
            Get
                Return ResourceManager.GetString("Mailmsg011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg012() As String
            Get
                Return ResourceManager.GetString("Mailmsg012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg013() As String
            Get
                Return ResourceManager.GetString("Mailmsg013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg014() As String
            Get
                Return ResourceManager.GetString("Mailmsg014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg015() As String
            Get
                Return ResourceManager.GetString("Mailmsg015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg016() As String
            Get
                Return ResourceManager.GetString("Mailmsg016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg017() As String
            Get
                Return ResourceManager.GetString("Mailmsg017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg018() As String
            Get
                Return ResourceManager.GetString("Mailmsg018", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg019() As String
            Get
                Return ResourceManager.GetString("Mailmsg019", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg020() As String
            Get
                Return ResourceManager.GetString("Mailmsg020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg021() As String
            Get
                Return ResourceManager.GetString("Mailmsg021", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg022() As String
            Get
                Return ResourceManager.GetString("Mailmsg022", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg023() As String
            Get
                Return ResourceManager.GetString("Mailmsg023", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg024() As String
            Get
                Return ResourceManager.GetString("Mailmsg024", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg025() As String
            Get
                Return ResourceManager.GetString("Mailmsg025", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg026() As String
            Get
                Return ResourceManager.GetString("Mailmsg026", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg027() As String
            Get
                Return ResourceManager.GetString("Mailmsg027", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg028() As String
            Get
                Return ResourceManager.GetString("Mailmsg028", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg029() As String
            Get
                Return ResourceManager.GetString("Mailmsg029", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg030() As String
            Get
                Return ResourceManager.GetString("Mailmsg030", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg031() As String
            Get
                Return ResourceManager.GetString("Mailmsg031", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg032() As String
            Get
                Return ResourceManager.GetString("Mailmsg032", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg033() As String
            Get
                Return ResourceManager.GetString("Mailmsg033", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg034() As String
            Get
                Return ResourceManager.GetString("Mailmsg034", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg035() As String
            Get
                Return ResourceManager.GetString("Mailmsg035", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg036() As String
            Get
                Return ResourceManager.GetString("Mailmsg036", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg037() As String
            Get
                Return ResourceManager.GetString("Mailmsg037", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg038() As String
            Get
                Return ResourceManager.GetString("Mailmsg038", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg039() As String
            Get
                Return ResourceManager.GetString("Mailmsg039", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg040() As String
            Get
                Return ResourceManager.GetString("Mailmsg040", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg041() As String
            Get
                Return ResourceManager.GetString("Mailmsg041", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg042() As String
            Get
                Return ResourceManager.GetString("Mailmsg042", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg050() As String
            Get
                Return ResourceManager.GetString("Mailmsg050", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg051() As String
            Get
                Return ResourceManager.GetString("Mailmsg051", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg052() As String
            Get
                Return ResourceManager.GetString("Mailmsg052", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg053() As String
            Get
                Return ResourceManager.GetString("Mailmsg053", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg054() As String
            Get
                Return ResourceManager.GetString("Mailmsg054", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg055() As String
            Get
                Return ResourceManager.GetString("Mailmsg055", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg056() As String
            Get
                Return ResourceManager.GetString("Mailmsg056", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg057() As String
            Get
                Return ResourceManager.GetString("Mailmsg057", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg060() As String
            Get
                Return ResourceManager.GetString("Mailmsg060", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg061() As String
            Get
                Return ResourceManager.GetString("Mailmsg061", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg062() As String
            Get
                Return ResourceManager.GetString("Mailmsg062", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg063() As String
            Get
                Return ResourceManager.GetString("Mailmsg063", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg064() As String
            Get
                Return ResourceManager.GetString("Mailmsg064", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg065() As String
            Get
                Return ResourceManager.GetString("Mailmsg065", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg066() As String
            Get
                Return ResourceManager.GetString("Mailmsg066", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mailmsg067() As String
            Get
                Return ResourceManager.GetString("Mailmsg067", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg001() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg002() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg003() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg004() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg005() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg006() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg007() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg008() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg009() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg010() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg011() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg012() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg013() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg014() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg015() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg016() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg017() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg018() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg018", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg019() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg019", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg020() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg021() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg021", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg022() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg022", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg023() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg023", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailSelectmsg024() As String
            Get
                Return ResourceManager.GetString("MailSelectmsg024", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg001() As String
            Get
                Return ResourceManager.GetString("msg001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg002() As String
            Get
                Return ResourceManager.GetString("msg002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg003() As String
            Get
                Return ResourceManager.GetString("msg003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg004() As String
            Get
                Return ResourceManager.GetString("msg004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg005() As String
            Get
                Return ResourceManager.GetString("msg005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg006() As String
            Get
                Return ResourceManager.GetString("msg006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg007() As String
            Get
                Return ResourceManager.GetString("msg007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg008() As String
            Get
                Return ResourceManager.GetString("msg008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg009() As String
            Get
                Return ResourceManager.GetString("msg009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg010() As String
            Get
                Return ResourceManager.GetString("msg010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg011() As String
            Get
                Return ResourceManager.GetString("msg011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg012() As String
            Get
                Return ResourceManager.GetString("msg012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg013() As String
            Get
                Return ResourceManager.GetString("msg013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg014() As String
            Get
                Return ResourceManager.GetString("msg014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg015() As String
            Get
                Return ResourceManager.GetString("msg015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg016() As String
            Get
                Return ResourceManager.GetString("msg016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg017() As String
            Get
                Return ResourceManager.GetString("msg017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg018() As String
            Get
                Return ResourceManager.GetString("msg018", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg019() As String
            Get
                Return ResourceManager.GetString("msg019", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg020() As String
            Get
                Return ResourceManager.GetString("msg020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg021() As String
            Get
                Return ResourceManager.GetString("msg021", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg022() As String
            Get
                Return ResourceManager.GetString("msg022", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg023() As String
            Get
                Return ResourceManager.GetString("msg023", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg025() As String
            Get
                Return ResourceManager.GetString("msg025", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg026() As String
            Get
                Return ResourceManager.GetString("msg026", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg027() As String
            Get
                Return ResourceManager.GetString("msg027", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg028() As String
            Get
                Return ResourceManager.GetString("msg028", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg029() As String
            Get
                Return ResourceManager.GetString("msg029", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg030() As String
            Get
                Return ResourceManager.GetString("msg030", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg031() As String
            Get
                Return ResourceManager.GetString("msg031", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg032() As String
            Get
                Return ResourceManager.GetString("msg032", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg033() As String
            Get
                Return ResourceManager.GetString("msg033", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg034() As String
            Get
                Return ResourceManager.GetString("msg034", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg035() As String
            Get
                Return ResourceManager.GetString("msg035", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg036() As String
            Get
                Return ResourceManager.GetString("msg036", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg037() As String
            Get
                Return ResourceManager.GetString("msg037", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg038() As String
            Get
                Return ResourceManager.GetString("msg038", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg039() As String
            Get
                Return ResourceManager.GetString("msg039", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg040() As String
            Get
                Return ResourceManager.GetString("msg040", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg041() As String
            Get
                Return ResourceManager.GetString("msg041", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg042() As String
            Get
                Return ResourceManager.GetString("msg042", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg043() As String
            Get
                Return ResourceManager.GetString("msg043", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg044() As String
            Get
                Return ResourceManager.GetString("msg044", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg045() As String
            Get
                Return ResourceManager.GetString("msg045", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg050() As String
            Get
                Return ResourceManager.GetString("msg050", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg051() As String
            Get
                Return ResourceManager.GetString("msg051", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg052() As String
            Get
                Return ResourceManager.GetString("msg052", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg053() As String
            Get
                Return ResourceManager.GetString("msg053", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg054() As String
            Get
                Return ResourceManager.GetString("msg054", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg055() As String
            Get
                Return ResourceManager.GetString("msg055", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg060() As String
            Get
                Return ResourceManager.GetString("msg060", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg070() As String
            Get
                Return ResourceManager.GetString("msg070", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg071() As String
            Get
                Return ResourceManager.GetString("msg071", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg072() As String
            Get
                Return ResourceManager.GetString("msg072", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg073() As String
            Get
                Return ResourceManager.GetString("msg073", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg074() As String
            Get
                Return ResourceManager.GetString("msg074", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg075() As String
            Get
                Return ResourceManager.GetString("msg075", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg076() As String
            Get
                Return ResourceManager.GetString("msg076", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg077() As String
            Get
                Return ResourceManager.GetString("msg077", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg082() As String
            Get
                Return ResourceManager.GetString("msg082", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg086() As String
            Get
                Return ResourceManager.GetString("msg086", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg087() As String
            Get
                Return ResourceManager.GetString("msg087", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg088() As String
            Get
                Return ResourceManager.GetString("msg088", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg091() As String
            Get
                Return ResourceManager.GetString("msg091", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg092() As String
            Get
                Return ResourceManager.GetString("msg092", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg093() As String
            Get
                Return ResourceManager.GetString("msg093", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg095() As String
            Get
                Return ResourceManager.GetString("msg095", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg096() As String
            Get
                Return ResourceManager.GetString("msg096", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg097() As String
            Get
                Return ResourceManager.GetString("msg097", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg100() As String
            Get
                Return ResourceManager.GetString("msg100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg101() As String
            Get
                Return ResourceManager.GetString("msg101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg102() As String
            Get
                Return ResourceManager.GetString("msg102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg103() As String
            Get
                Return ResourceManager.GetString("msg103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg104() As String
            Get
                Return ResourceManager.GetString("msg104", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg105() As String
            Get
                Return ResourceManager.GetString("msg105", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg106() As String
            Get
                Return ResourceManager.GetString("msg106", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg107() As String
            Get
                Return ResourceManager.GetString("msg107", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg108() As String
            Get
                Return ResourceManager.GetString("msg108", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg109() As String
            Get
                Return ResourceManager.GetString("msg109", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg110() As String
            Get
                Return ResourceManager.GetString("msg110", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg115() As String
            Get
                Return ResourceManager.GetString("msg115", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg116() As String
            Get
                Return ResourceManager.GetString("msg116", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg117() As String
            Get
                Return ResourceManager.GetString("msg117", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg118() As String
            Get
                Return ResourceManager.GetString("msg118", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg119() As String
            Get
                Return ResourceManager.GetString("msg119", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg130() As String
            Get
                Return ResourceManager.GetString("msg130", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg131() As String
            Get
                Return ResourceManager.GetString("msg131", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg132() As String
            Get
                Return ResourceManager.GetString("msg132", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg133() As String
            Get
                Return ResourceManager.GetString("msg133", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg134() As String
            Get
                Return ResourceManager.GetString("msg134", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg135() As String
            Get
                Return ResourceManager.GetString("msg135", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg136() As String
            Get
                Return ResourceManager.GetString("msg136", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg137() As String
            Get
                Return ResourceManager.GetString("msg137", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg138() As String
            Get
                Return ResourceManager.GetString("msg138", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg139() As String
            Get
                Return ResourceManager.GetString("msg139", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg140() As String
            Get
                Return ResourceManager.GetString("msg140", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg141() As String
            Get
                Return ResourceManager.GetString("msg141", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg142() As String
            Get
                Return ResourceManager.GetString("msg142", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg148() As String
            Get
                Return ResourceManager.GetString("msg148", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg193() As String
            Get
                Return ResourceManager.GetString("msg193", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg194() As String
            Get
                Return ResourceManager.GetString("msg194", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg195() As String
            Get
                Return ResourceManager.GetString("msg195", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg196() As String
            Get
                Return ResourceManager.GetString("msg196", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg197() As String
            Get
                Return ResourceManager.GetString("msg197", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg198() As String
            Get
                Return ResourceManager.GetString("msg198", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg199() As String
            Get
                Return ResourceManager.GetString("msg199", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg200() As String
            Get
                Return ResourceManager.GetString("msg200", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg201() As String
            Get
                Return ResourceManager.GetString("msg201", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg202() As String
            Get
                Return ResourceManager.GetString("msg202", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg203() As String
            Get
                Return ResourceManager.GetString("msg203", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg204() As String
            Get
                Return ResourceManager.GetString("msg204", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg205() As String
            Get
                Return ResourceManager.GetString("msg205", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg206() As String
            Get
                Return ResourceManager.GetString("msg206", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg207() As String
            Get
                Return ResourceManager.GetString("msg207", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg208() As String
            Get
                Return ResourceManager.GetString("msg208", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg209() As String
            Get
                Return ResourceManager.GetString("msg209", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg210() As String
            Get
                Return ResourceManager.GetString("msg210", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg211() As String
            Get
                Return ResourceManager.GetString("msg211", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg220() As String
            Get
                Return ResourceManager.GetString("msg220", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg221() As String
            Get
                Return ResourceManager.GetString("msg221", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg226() As String
            Get
                Return ResourceManager.GetString("msg226", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg227() As String
            Get
                Return ResourceManager.GetString("msg227", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg228() As String
            Get
                Return ResourceManager.GetString("msg228", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg229() As String
            Get
                Return ResourceManager.GetString("msg229", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg230() As String
            Get
                Return ResourceManager.GetString("msg230", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg231() As String
            Get
                Return ResourceManager.GetString("msg231", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg232() As String
            Get
                Return ResourceManager.GetString("msg232", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg242() As String
            Get
                Return ResourceManager.GetString("msg242", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg243() As String
            Get
                Return ResourceManager.GetString("msg243", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg244() As String
            Get
                Return ResourceManager.GetString("msg244", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg245() As String
            Get
                Return ResourceManager.GetString("msg245", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg246() As String
            Get
                Return ResourceManager.GetString("msg246", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg247() As String
            Get
                Return ResourceManager.GetString("msg247", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg248() As String
            Get
                Return ResourceManager.GetString("msg248", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg249() As String
            Get
                Return ResourceManager.GetString("msg249", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg250() As String
            Get
                Return ResourceManager.GetString("msg250", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg251() As String
            Get
                Return ResourceManager.GetString("msg251", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg252() As String
            Get
                Return ResourceManager.GetString("msg252", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg254() As String
            Get
                Return ResourceManager.GetString("msg254", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg255() As String
            Get
                Return ResourceManager.GetString("msg255", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg270() As String
            Get
                Return ResourceManager.GetString("msg270", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg271() As String
            Get
                Return ResourceManager.GetString("msg271", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg272() As String
            Get
                Return ResourceManager.GetString("msg272", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg273() As String
            Get
                Return ResourceManager.GetString("msg273", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg274() As String
            Get
                Return ResourceManager.GetString("msg274", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg275() As String
            Get
                Return ResourceManager.GetString("msg275", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg276() As String
            Get
                Return ResourceManager.GetString("msg276", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg284() As String
            Get
                Return ResourceManager.GetString("msg284", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg285() As String
            Get
                Return ResourceManager.GetString("msg285", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg286() As String
            Get
                Return ResourceManager.GetString("msg286", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg287() As String
            Get
                Return ResourceManager.GetString("msg287", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg288() As String
            Get
                Return ResourceManager.GetString("msg288", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg289() As String
            Get
                Return ResourceManager.GetString("msg289", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg290() As String
            Get
                Return ResourceManager.GetString("msg290", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg291() As String
            Get
                Return ResourceManager.GetString("msg291", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg292() As String
            Get
                Return ResourceManager.GetString("msg292", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg293() As String
            Get
                Return ResourceManager.GetString("msg293", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg302() As String
            Get
                Return ResourceManager.GetString("msg302", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg303() As String
            Get
                Return ResourceManager.GetString("msg303", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg304() As String
            Get
                Return ResourceManager.GetString("msg304", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg350() As String
            Get
                Return ResourceManager.GetString("msg350", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg351() As String
            Get
                Return ResourceManager.GetString("msg351", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg352() As String
            Get
                Return ResourceManager.GetString("msg352", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg353() As String
            Get
                Return ResourceManager.GetString("msg353", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg354() As String
            Get
                Return ResourceManager.GetString("msg354", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg355() As String
            Get
                Return ResourceManager.GetString("msg355", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg356() As String
            Get
                Return ResourceManager.GetString("msg356", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg357() As String
            Get
                Return ResourceManager.GetString("msg357", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg358() As String
            Get
                Return ResourceManager.GetString("msg358", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg359() As String
            Get
                Return ResourceManager.GetString("msg359", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg360() As String
            Get
                Return ResourceManager.GetString("msg360", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg361() As String
            Get
                Return ResourceManager.GetString("msg361", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg362() As String
            Get
                Return ResourceManager.GetString("msg362", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg363() As String
            Get
                Return ResourceManager.GetString("msg363", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg364() As String
            Get
                Return ResourceManager.GetString("msg364", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg365() As String
            Get
                Return ResourceManager.GetString("msg365", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg366() As String
            Get
                Return ResourceManager.GetString("msg366", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg367() As String
            Get
                Return ResourceManager.GetString("msg367", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg368() As String
            Get
                Return ResourceManager.GetString("msg368", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg369() As String
            Get
                Return ResourceManager.GetString("msg369", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg375() As String
            Get
                Return ResourceManager.GetString("msg375", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg376() As String
            Get
                Return ResourceManager.GetString("msg376", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg377() As String
            Get
                Return ResourceManager.GetString("msg377", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg378() As String
            Get
                Return ResourceManager.GetString("msg378", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg379() As String
            Get
                Return ResourceManager.GetString("msg379", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg380() As String
            Get
                Return ResourceManager.GetString("msg380", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg381() As String
            Get
                Return ResourceManager.GetString("msg381", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg382() As String
            Get
                Return ResourceManager.GetString("msg382", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg383() As String
            Get
                Return ResourceManager.GetString("msg383", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg384() As String
            Get
                Return ResourceManager.GetString("msg384", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg385() As String
            Get
                Return ResourceManager.GetString("msg385", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg386() As String
            Get
                Return ResourceManager.GetString("msg386", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg387() As String
            Get
                Return ResourceManager.GetString("msg387", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg388() As String
            Get
                Return ResourceManager.GetString("msg388", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg389() As String
            Get
                Return ResourceManager.GetString("msg389", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg390() As String
            Get
                Return ResourceManager.GetString("msg390", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg391() As String
            Get
                Return ResourceManager.GetString("msg391", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg392() As String
            Get
                Return ResourceManager.GetString("msg392", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg393() As String
            Get
                Return ResourceManager.GetString("msg393", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg394() As String
            Get
                Return ResourceManager.GetString("msg394", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg395() As String
            Get
                Return ResourceManager.GetString("msg395", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg396() As String
            Get
                Return ResourceManager.GetString("msg396", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg397() As String
            Get
                Return ResourceManager.GetString("msg397", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg398() As String
            Get
                Return ResourceManager.GetString("msg398", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg399() As String
            Get
                Return ResourceManager.GetString("msg399", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg400() As String
            Get
                Return ResourceManager.GetString("msg400", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg401() As String
            Get
                Return ResourceManager.GetString("msg401", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg402() As String
            Get
                Return ResourceManager.GetString("msg402", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg403() As String
            Get
                Return ResourceManager.GetString("msg403", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg404() As String
            Get
                Return ResourceManager.GetString("msg404", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg405() As String
            Get
                Return ResourceManager.GetString("msg405", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg406() As String
            Get
                Return ResourceManager.GetString("msg406", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg407() As String
            Get
                Return ResourceManager.GetString("msg407", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg408() As String
            Get
                Return ResourceManager.GetString("msg408", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg409() As String
            Get
                Return ResourceManager.GetString("msg409", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg410() As String
            Get
                Return ResourceManager.GetString("msg410", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg411() As String
            Get
                Return ResourceManager.GetString("msg411", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg412() As String
            Get
                Return ResourceManager.GetString("msg412", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg413() As String
            Get
                Return ResourceManager.GetString("msg413", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg414() As String
            Get
                Return ResourceManager.GetString("msg414", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg415() As String
            Get
                Return ResourceManager.GetString("msg415", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg416() As String
            Get
                Return ResourceManager.GetString("msg416", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg417() As String
            Get
                Return ResourceManager.GetString("msg417", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg435() As String
            Get
                Return ResourceManager.GetString("msg435", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg436() As String
            Get
                Return ResourceManager.GetString("msg436", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg437() As String
            Get
                Return ResourceManager.GetString("msg437", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg438() As String
            Get
                Return ResourceManager.GetString("msg438", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg492() As String
            Get
                Return ResourceManager.GetString("msg492", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg493() As String
            Get
                Return ResourceManager.GetString("msg493", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg494() As String
            Get
                Return ResourceManager.GetString("msg494", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg495() As String
            Get
                Return ResourceManager.GetString("msg495", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg496() As String
            Get
                Return ResourceManager.GetString("msg496", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg497() As String
            Get
                Return ResourceManager.GetString("msg497", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg498() As String
            Get
                Return ResourceManager.GetString("msg498", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg499() As String
            Get
                Return ResourceManager.GetString("msg499", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg500() As String
            Get
                Return ResourceManager.GetString("msg500", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg501() As String
            Get
                Return ResourceManager.GetString("msg501", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg502() As String
            Get
                Return ResourceManager.GetString("msg502", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg503() As String
            Get
                Return ResourceManager.GetString("msg503", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg600() As String
            Get
                Return ResourceManager.GetString("msg600", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg601() As String
            Get
                Return ResourceManager.GetString("msg601", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg602() As String
            Get
                Return ResourceManager.GetString("msg602", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg603() As String
            Get
                Return ResourceManager.GetString("msg603", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg604() As String
            Get
                Return ResourceManager.GetString("msg604", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg605() As String
            Get
                Return ResourceManager.GetString("msg605", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg606() As String
            Get
                Return ResourceManager.GetString("msg606", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg700() As String
            Get
                Return ResourceManager.GetString("msg700", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg701() As String
            Get
                Return ResourceManager.GetString("msg701", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg702() As String
            Get
                Return ResourceManager.GetString("msg702", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg703() As String
            Get
                Return ResourceManager.GetString("msg703", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg704() As String
            Get
                Return ResourceManager.GetString("msg704", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg705() As String
            Get
                Return ResourceManager.GetString("msg705", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg706() As String
            Get
                Return ResourceManager.GetString("msg706", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg707() As String
            Get
                Return ResourceManager.GetString("msg707", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg708() As String
            Get
                Return ResourceManager.GetString("msg708", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg709() As String
            Get
                Return ResourceManager.GetString("msg709", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg710() As String
            Get
                Return ResourceManager.GetString("msg710", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg711() As String
            Get
                Return ResourceManager.GetString("msg711", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg712() As String
            Get
                Return ResourceManager.GetString("msg712", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg713() As String
            Get
                Return ResourceManager.GetString("msg713", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg714() As String
            Get
                Return ResourceManager.GetString("msg714", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg715() As String
            Get
                Return ResourceManager.GetString("msg715", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg716() As String
            Get
                Return ResourceManager.GetString("msg716", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg717() As String
            Get
                Return ResourceManager.GetString("msg717", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg718() As String
            Get
                Return ResourceManager.GetString("msg718", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg719() As String
            Get
                Return ResourceManager.GetString("msg719", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg720() As String
            Get
                Return ResourceManager.GetString("msg720", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg721() As String
            Get
                Return ResourceManager.GetString("msg721", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg722() As String
            Get
                Return ResourceManager.GetString("msg722", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg723() As String
            Get
                Return ResourceManager.GetString("msg723", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg724() As String
            Get
                Return ResourceManager.GetString("msg724", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg725() As String
            Get
                Return ResourceManager.GetString("msg725", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg726() As String
            Get
                Return ResourceManager.GetString("msg726", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PVmsg001() As String
            Get
                Return ResourceManager.GetString("PVmsg001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PVmsg002() As String
            Get
                Return ResourceManager.GetString("PVmsg002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PVmsg003() As String
            Get
                Return ResourceManager.GetString("PVmsg003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PVmsg004() As String
            Get
                Return ResourceManager.GetString("PVmsg004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge0() As String
            Get
                Return ResourceManager.GetString("srenge0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge1() As String
            Get
                Return ResourceManager.GetString("srenge1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge10() As String
            Get
                Return ResourceManager.GetString("srenge10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge11() As String
            Get
                Return ResourceManager.GetString("srenge11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge12() As String
            Get
                Return ResourceManager.GetString("srenge12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge13() As String
            Get
                Return ResourceManager.GetString("srenge13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge14() As String
            Get
                Return ResourceManager.GetString("srenge14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge15() As String
            Get
                Return ResourceManager.GetString("srenge15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge16() As String
            Get
                Return ResourceManager.GetString("srenge16", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge17() As String
            Get
                Return ResourceManager.GetString("srenge17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge18() As String
            Get
                Return ResourceManager.GetString("srenge18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge19() As String
            Get
                Return ResourceManager.GetString("srenge19", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge2() As String
            Get
                Return ResourceManager.GetString("srenge2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge20() As String
            Get
                Return ResourceManager.GetString("srenge20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge21() As String
            Get
                Return ResourceManager.GetString("srenge21", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge22() As String
            Get
                Return ResourceManager.GetString("srenge22", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge23() As String
            Get
                Return ResourceManager.GetString("srenge23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge24() As String
            Get
                Return ResourceManager.GetString("srenge24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge25() As String
            Get
                Return ResourceManager.GetString("srenge25", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge26() As String
            Get
                Return ResourceManager.GetString("srenge26", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge27() As String
            Get
                Return ResourceManager.GetString("srenge27", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge28() As String
            Get
                Return ResourceManager.GetString("srenge28", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge29() As String
            Get
                Return ResourceManager.GetString("srenge29", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge3() As String
            Get
                Return ResourceManager.GetString("srenge3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge30() As String
            Get
                Return ResourceManager.GetString("srenge30", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge31() As String
            Get
                Return ResourceManager.GetString("srenge31", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge32() As String
            Get
                Return ResourceManager.GetString("srenge32", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge33() As String
            Get
                Return ResourceManager.GetString("srenge33", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge34() As String
            Get
                Return ResourceManager.GetString("srenge34", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge35() As String
            Get
                Return ResourceManager.GetString("srenge35", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge36() As String
            Get
                Return ResourceManager.GetString("srenge36", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge37() As String
            Get
                Return ResourceManager.GetString("srenge37", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge38() As String
            Get
                Return ResourceManager.GetString("srenge38", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge39() As String
            Get
                Return ResourceManager.GetString("srenge39", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge4() As String
            Get
                Return ResourceManager.GetString("srenge4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge40() As String
            Get
                Return ResourceManager.GetString("srenge40", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge41() As String
            Get
                Return ResourceManager.GetString("srenge41", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge42() As String
            Get
                Return ResourceManager.GetString("srenge42", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge43() As String
            Get
                Return ResourceManager.GetString("srenge43", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge44() As String
            Get
                Return ResourceManager.GetString("srenge44", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge45() As String
            Get
                Return ResourceManager.GetString("srenge45", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge46() As String
            Get
                Return ResourceManager.GetString("srenge46", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge47() As String
            Get
                Return ResourceManager.GetString("srenge47", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge48() As String
            Get
                Return ResourceManager.GetString("srenge48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge49() As String
            Get
                Return ResourceManager.GetString("srenge49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge5() As String
            Get
                Return ResourceManager.GetString("srenge5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge50() As String
            Get
                Return ResourceManager.GetString("srenge50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge51() As String
            Get
                Return ResourceManager.GetString("srenge51", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge6() As String
            Get
                Return ResourceManager.GetString("srenge6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge7() As String
            Get
                Return ResourceManager.GetString("srenge7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge8() As String
            Get
                Return ResourceManager.GetString("srenge8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property srenge9() As String
            Get
                Return ResourceManager.GetString("srenge9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ZALLALIO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZALLALIO", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Tabmsg001() As String
            Get
                Return ResourceManager.GetString("Tabmsg001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabmsg002() As String
            Get
                Return ResourceManager.GetString("Tabmsg002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabmsg003() As String
            Get
                Return ResourceManager.GetString("Tabmsg003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabmsg004() As String
            Get
                Return ResourceManager.GetString("Tabmsg004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabmsg005() As String
            Get
                Return ResourceManager.GetString("Tabmsg005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabmsg006() As String
            Get
                Return ResourceManager.GetString("Tabmsg006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabmsg007() As String
            Get
                Return ResourceManager.GetString("Tabmsg007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabmsg008() As String
            Get
                Return ResourceManager.GetString("Tabmsg008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabmsg009() As String
            Get
                Return ResourceManager.GetString("Tabmsg009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabmsg010() As String
            Get
                Return ResourceManager.GetString("Tabmsg010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabmsg011() As String
            Get
                Return ResourceManager.GetString("Tabmsg011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabmsg012() As String
            Get
                Return ResourceManager.GetString("Tabmsg012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabmsg013() As String
            Get
                Return ResourceManager.GetString("Tabmsg013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabmsg014() As String
            Get
                Return ResourceManager.GetString("Tabmsg014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabmsg015() As String
            Get
                Return ResourceManager.GetString("Tabmsg015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tcom() As String
            Get
                Return ResourceManager.GetString("Tcom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip1() As String
            Get
                Return ResourceManager.GetString("Tooltip1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip10() As String
            Get
                Return ResourceManager.GetString("Tooltip10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip11() As String
            Get
                Return ResourceManager.GetString("Tooltip11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip12() As String
            Get
                Return ResourceManager.GetString("Tooltip12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip13() As String
            Get
                Return ResourceManager.GetString("Tooltip13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip14() As String
            Get
                Return ResourceManager.GetString("Tooltip14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip15() As String
            Get
                Return ResourceManager.GetString("Tooltip15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip16() As String
            Get
                Return ResourceManager.GetString("Tooltip16", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip2() As String
            Get
                Return ResourceManager.GetString("Tooltip2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip3() As String
            Get
                Return ResourceManager.GetString("Tooltip3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip4() As String
            Get
                Return ResourceManager.GetString("Tooltip4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip5() As String
            Get
                Return ResourceManager.GetString("Tooltip5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip6() As String
            Get
                Return ResourceManager.GetString("Tooltip6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip7() As String
            Get
                Return ResourceManager.GetString("Tooltip7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip8() As String
            Get
                Return ResourceManager.GetString("Tooltip8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltip9() As String
            Get
                Return ResourceManager.GetString("Tooltip9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tracemsg001() As String
            Get
                Return ResourceManager.GetString("Tracemsg001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tracemsg002() As String
            Get
                Return ResourceManager.GetString("Tracemsg002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tracemsg003() As String
            Get
                Return ResourceManager.GetString("Tracemsg003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tracemsg004() As String
            Get
                Return ResourceManager.GetString("Tracemsg004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tracemsg0041() As String
            Get
                Return ResourceManager.GetString("Tracemsg0041", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tracemsg005() As String
            Get
                Return ResourceManager.GetString("Tracemsg005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tracemsg0051() As String
            Get
                Return ResourceManager.GetString("Tracemsg0051", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tracemsg006() As String
            Get
                Return ResourceManager.GetString("Tracemsg006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tracemsg007() As String
            Get
                Return ResourceManager.GetString("Tracemsg007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tracemsg008() As String
            Get
                Return ResourceManager.GetString("Tracemsg008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tracemsg009() As String
            Get
                Return ResourceManager.GetString("Tracemsg009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tracemsg010() As String
            Get
                Return ResourceManager.GetString("Tracemsg010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tracemsg011() As String
            Get
                Return ResourceManager.GetString("Tracemsg011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tracemsg012() As String
            Get
                Return ResourceManager.GetString("Tracemsg012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tten() As String
            Get
                Return ResourceManager.GetString("Tten", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WCL() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WCL", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

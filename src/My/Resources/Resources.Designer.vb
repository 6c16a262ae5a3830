Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Een sterk getypte resourceklasse, bedoeld voor het opzoeken van gelokaliseerde tekenreeksen.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Retourneert de in de cache opgeslagen ResourceManager-instantie die door deze klasse wordt gebruikt.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SolleVik.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overschrijft de CurrentUICulture-eigenschap van de huidige thread met behulp van
        '''  de Resource Manager van deze sterk getypte resourceklasse.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property cls() As String
            Get
                Return ResourceManager.GetString("cls", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DateFormat1() As String
            Get
                Return ResourceManager.GetString("DateFormat1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DateFormat2() As String
            Get
                Return ResourceManager.GetString("DateFormat2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DateFormat3() As String
            Get
                Return ResourceManager.GetString("DateFormat3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DateFormat4() As String
            Get
                Return ResourceManager.GetString("DateFormat4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DateFormat5() As String
            Get
                Return ResourceManager.GetString("DateFormat5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DateFormat6() As String
            Get
                Return ResourceManager.GetString("DateFormat6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DateFormat7() As String
            Get
                Return ResourceManager.GetString("DateFormat7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DateFormat8() As String
            Get
                Return ResourceManager.GetString("DateFormat8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DateFormat9() As String
            Get
                Return ResourceManager.GetString("DateFormat9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property English() As String
            Get
                Return ResourceManager.GetString("English", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property lancamento() As String
            Get
                Return ResourceManager.GetString("lancamento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portuguese() As String
            Get
                Return ResourceManager.GetString("Portuguese", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource23() As String
            Get
                Return ResourceManager.GetString("Resource23", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource28() As String
            Get
                Return ResourceManager.GetString("Resource28", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource29() As String
            Get
                Return ResourceManager.GetString("Resource29", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource30() As String
            Get
                Return ResourceManager.GetString("Resource30", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource31() As String
            Get
                Return ResourceManager.GetString("Resource31", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource32() As String
            Get
                Return ResourceManager.GetString("Resource32", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource33() As String
            Get
                Return ResourceManager.GetString("Resource33", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource34() As String
            Get
                Return ResourceManager.GetString("Resource34", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource35() As String
            Get
                Return ResourceManager.GetString("Resource35", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource36() As String
            Get
                Return ResourceManager.GetString("Resource36", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource37() As String
            Get
                Return ResourceManager.GetString("Resource37", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource38() As String
            Get
                Return ResourceManager.GetString("Resource38", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource39() As String
            Get
                Return ResourceManager.GetString("Resource39", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource40() As String
            Get
                Return ResourceManager.GetString("Resource40", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource41() As String
            Get
                Return ResourceManager.GetString("Resource41", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource42() As String
            Get
                Return ResourceManager.GetString("Resource42", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource43() As String
            Get
                Return ResourceManager.GetString("Resource43", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource44() As String
            Get
                Return ResourceManager.GetString("Resource44", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource45() As String
            Get
                Return ResourceManager.GetString("Resource45", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource46() As String
            Get
                Return ResourceManager.GetString("Resource46", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource47() As String
            Get
                Return ResourceManager.GetString("Resource47", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource48() As String
            Get
                Return ResourceManager.GetString("Resource48", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource49() As String
            Get
                Return ResourceManager.GetString("Resource49", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource50() As String
            Get
                Return ResourceManager.GetString("Resource50", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource51() As String
            Get
                Return ResourceManager.GetString("Resource51", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource52() As String
            Get
                Return ResourceManager.GetString("Resource52", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource53() As String
            Get
                Return ResourceManager.GetString("Resource53", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource54() As String
            Get
                Return ResourceManager.GetString("Resource54", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource55() As String
            Get
                Return ResourceManager.GetString("Resource55", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource56() As String
            Get
                Return ResourceManager.GetString("Resource56", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource57() As String
            Get
                Return ResourceManager.GetString("Resource57", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource58() As String
            Get
                Return ResourceManager.GetString("Resource58", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource59() As String
            Get
                Return ResourceManager.GetString("Resource59", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource60() As String
            Get
                Return ResourceManager.GetString("Resource60", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource61() As String
            Get
                Return ResourceManager.GetString("Resource61", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource62() As String
            Get
                Return ResourceManager.GetString("Resource62", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource63() As String
            Get
                Return ResourceManager.GetString("Resource63", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource64() As String
            Get
                Return ResourceManager.GetString("Resource64", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource65() As String
            Get
                Return ResourceManager.GetString("Resource65", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource66() As String
            Get
                Return ResourceManager.GetString("Resource66", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource67() As String
            Get
                Return ResourceManager.GetString("Resource67", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource68() As String
            Get
                Return ResourceManager.GetString("Resource68", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource69() As String
            Get
                Return ResourceManager.GetString("Resource69", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource70() As String
            Get
                Return ResourceManager.GetString("Resource70", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource71() As String
            Get
                Return ResourceManager.GetString("Resource71", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource72() As String
            Get
                Return ResourceManager.GetString("Resource72", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource73() As String
            Get
                Return ResourceManager.GetString("Resource73", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource74() As String
            Get
                Return ResourceManager.GetString("Resource74", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource75() As String
            Get
                Return ResourceManager.GetString("Resource75", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource76() As String
            Get
                Return ResourceManager.GetString("Resource76", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource77() As String
            Get
                Return ResourceManager.GetString("Resource77", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource78() As String
            Get
                Return ResourceManager.GetString("Resource78", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource79() As String
            Get
                Return ResourceManager.GetString("Resource79", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource80() As String
            Get
                Return ResourceManager.GetString("Resource80", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource81() As String
            Get
                Return ResourceManager.GetString("Resource81", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource82() As String
            Get
                Return ResourceManager.GetString("Resource82", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource83() As String
            Get
                Return ResourceManager.GetString("Resource83", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource84() As String
            Get
                Return ResourceManager.GetString("Resource84", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource85() As String
            Get
                Return ResourceManager.GetString("Resource85", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource86() As String
            Get
                Return ResourceManager.GetString("Resource86", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource87() As String
            Get
                Return ResourceManager.GetString("Resource87", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource88() As String
            Get
                Return ResourceManager.GetString("Resource88", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource89() As String
            Get
                Return ResourceManager.GetString("Resource89", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource90() As String
            Get
                Return ResourceManager.GetString("Resource90", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource91() As String
            Get
                Return ResourceManager.GetString("Resource91", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource92() As String
            Get
                Return ResourceManager.GetString("Resource92", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource93() As String
            Get
                Return ResourceManager.GetString("Resource93", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource94() As String
            Get
                Return ResourceManager.GetString("Resource94", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource95() As String
            Get
                Return ResourceManager.GetString("Resource95", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource96() As String
            Get
                Return ResourceManager.GetString("Resource96", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource97() As String
            Get
                Return ResourceManager.GetString("Resource97", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource98() As String
            Get
                Return ResourceManager.GetString("Resource98", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource99() As String
            Get
                Return ResourceManager.GetString("Resource99", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource100() As String
            Get
                Return ResourceManager.GetString("Resource100", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource101() As String
            Get
                Return ResourceManager.GetString("Resource101", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource102() As String
            Get
                Return ResourceManager.GetString("Resource102", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource103() As String
            Get
                Return ResourceManager.GetString("Resource103", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource104() As String
            Get
                Return ResourceManager.GetString("Resource104", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource105() As String
            Get
                Return ResourceManager.GetString("Resource105", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource106() As String
            Get
                Return ResourceManager.GetString("Resource106", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource107() As String
            Get
                Return ResourceManager.GetString("Resource107", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource108() As String
            Get
                Return ResourceManager.GetString("Resource108", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource109() As String
            Get
                Return ResourceManager.GetString("Resource109", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource110() As String
            Get
                Return ResourceManager.GetString("Resource110", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource111() As String
            Get
                Return ResourceManager.GetString("Resource111", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource112() As String
            Get
                Return ResourceManager.GetString("Resource112", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource113() As String
            Get
                Return ResourceManager.GetString("Resource113", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource114() As String
            Get
                Return ResourceManager.GetString("Resource114", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource115() As String
            Get
                Return ResourceManager.GetString("Resource115", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource116() As String
            Get
                Return ResourceManager.GetString("Resource116", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource117() As String
            Get
                Return ResourceManager.GetString("Resource117", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource118() As String
            Get
                Return ResourceManager.GetString("Resource118", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource119() As String
            Get
                Return ResourceManager.GetString("Resource119", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource120() As String
            Get
                Return ResourceManager.GetString("Resource120", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource121() As String
            Get
                Return ResourceManager.GetString("Resource121", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource122() As String
            Get
                Return ResourceManager.GetString("Resource122", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource123() As String
            Get
                Return ResourceManager.GetString("Resource123", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource124() As String
            Get
                Return ResourceManager.GetString("Resource124", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource125() As String
            Get
                Return ResourceManager.GetString("Resource125", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource126() As String
            Get
                Return ResourceManager.GetString("Resource126", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource127() As String
            Get
                Return ResourceManager.GetString("Resource127", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource128() As String
            Get
                Return ResourceManager.GetString("Resource128", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource129() As String
            Get
                Return ResourceManager.GetString("Resource129", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource130() As String
            Get
                Return ResourceManager.GetString("Resource130", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource131() As String
            Get
                Return ResourceManager.GetString("Resource131", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource132() As String
            Get
                Return ResourceManager.GetString("Resource132", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource133() As String
            Get
                Return ResourceManager.GetString("Resource133", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource134() As String
            Get
                Return ResourceManager.GetString("Resource134", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource135() As String
            Get
                Return ResourceManager.GetString("Resource135", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource136() As String
            Get
                Return ResourceManager.GetString("Resource136", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource137() As String
            Get
                Return ResourceManager.GetString("Resource137", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource138() As String
            Get
                Return ResourceManager.GetString("Resource138", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource139() As String
            Get
                Return ResourceManager.GetString("Resource139", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource140() As String
            Get
                Return ResourceManager.GetString("Resource140", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource141() As String
            Get
                Return ResourceManager.GetString("Resource141", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource142() As String
            Get
                Return ResourceManager.GetString("Resource142", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource143() As String
            Get
                Return ResourceManager.GetString("Resource143", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource144() As String
            Get
                Return ResourceManager.GetString("Resource144", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource145() As String
            Get
                Return ResourceManager.GetString("Resource145", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource146() As String
            Get
                Return ResourceManager.GetString("Resource146", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource147() As String
            Get
                Return ResourceManager.GetString("Resource147", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource148() As String
            Get
                Return ResourceManager.GetString("Resource148", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource149() As String
            Get
                Return ResourceManager.GetString("Resource149", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource150() As String
            Get
                Return ResourceManager.GetString("Resource150", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource151() As String
            Get
                Return ResourceManager.GetString("Resource151", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource152() As String
            Get
                Return ResourceManager.GetString("Resource152", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource153() As String
            Get
                Return ResourceManager.GetString("Resource153", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource154() As String
            Get
                Return ResourceManager.GetString("Resource154", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource155() As String
            Get
                Return ResourceManager.GetString("Resource155", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource156() As String
            Get
                Return ResourceManager.GetString("Resource156", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource157() As String
            Get
                Return ResourceManager.GetString("Resource157", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource158() As String
            Get
                Return ResourceManager.GetString("Resource158", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource159() As String
            Get
                Return ResourceManager.GetString("Resource159", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource160() As String
            Get
                Return ResourceManager.GetString("Resource160", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource161() As String
            Get
                Return ResourceManager.GetString("Resource161", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource162() As String
            Get
                Return ResourceManager.GetString("Resource162", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource163() As String
            Get
                Return ResourceManager.GetString("Resource163", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource164() As String
            Get
                Return ResourceManager.GetString("Resource164", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource165() As String
            Get
                Return ResourceManager.GetString("Resource165", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource166() As String
            Get
                Return ResourceManager.GetString("Resource166", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource185() As String
            Get
                Return ResourceManager.GetString("Resource185", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource186() As String
            Get
                Return ResourceManager.GetString("Resource186", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource187() As String
            Get
                Return ResourceManager.GetString("Resource187", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource188() As String
            Get
                Return ResourceManager.GetString("Resource188", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource189() As String
            Get
                Return ResourceManager.GetString("Resource189", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource190() As String
            Get
                Return ResourceManager.GetString("Resource190", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource191() As String
            Get
                Return ResourceManager.GetString("Resource191", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource192() As String
            Get
                Return ResourceManager.GetString("Resource192", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource193() As String
            Get
                Return ResourceManager.GetString("Resource193", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource194() As String
            Get
                Return ResourceManager.GetString("Resource194", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource195() As String
            Get
                Return ResourceManager.GetString("Resource195", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource196() As String
            Get
                Return ResourceManager.GetString("Resource196", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource197() As String
            Get
                Return ResourceManager.GetString("Resource197", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource198() As String
            Get
                Return ResourceManager.GetString("Resource198", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource199() As String
            Get
                Return ResourceManager.GetString("Resource199", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource200() As String
            Get
                Return ResourceManager.GetString("Resource200", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource201() As String
            Get
                Return ResourceManager.GetString("Resource201", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource202() As String
            Get
                Return ResourceManager.GetString("Resource202", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource203() As String
            Get
                Return ResourceManager.GetString("Resource203", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource204() As String
            Get
                Return ResourceManager.GetString("Resource204", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource205() As String
            Get
                Return ResourceManager.GetString("Resource205", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource206() As String
            Get
                Return ResourceManager.GetString("Resource206", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource207() As String
            Get
                Return ResourceManager.GetString("Resource207", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource208() As String
            Get
                Return ResourceManager.GetString("Resource208", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource209() As String
            Get
                Return ResourceManager.GetString("Resource209", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource210() As String
            Get
                Return ResourceManager.GetString("Resource210", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource211() As String
            Get
                Return ResourceManager.GetString("Resource211", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource212() As String
            Get
                Return ResourceManager.GetString("Resource212", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource213() As String
            Get
                Return ResourceManager.GetString("Resource213", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource214() As String
            Get
                Return ResourceManager.GetString("Resource214", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource215() As String
            Get
                Return ResourceManager.GetString("Resource215", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource216() As String
            Get
                Return ResourceManager.GetString("Resource216", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource217() As String
            Get
                Return ResourceManager.GetString("Resource217", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource218() As String
            Get
                Return ResourceManager.GetString("Resource218", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource219() As String
            Get
                Return ResourceManager.GetString("Resource219", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource220() As String
            Get
                Return ResourceManager.GetString("Resource220", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource221() As String
            Get
                Return ResourceManager.GetString("Resource221", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource222() As String
            Get
                Return ResourceManager.GetString("Resource222", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource223() As String
            Get
                Return ResourceManager.GetString("Resource223", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource224() As String
            Get
                Return ResourceManager.GetString("Resource224", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource225() As String
            Get
                Return ResourceManager.GetString("Resource225", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource226() As String
            Get
                Return ResourceManager.GetString("Resource226", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource227() As String
            Get
                Return ResourceManager.GetString("Resource227", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource228() As String
            Get
                Return ResourceManager.GetString("Resource228", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource229() As String
            Get
                Return ResourceManager.GetString("Resource229", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource230() As String
            Get
                Return ResourceManager.GetString("Resource230", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource231() As String
            Get
                Return ResourceManager.GetString("Resource231", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource232() As String
            Get
                Return ResourceManager.GetString("Resource232", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource233() As String
            Get
                Return ResourceManager.GetString("Resource233", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource234() As String
            Get
                Return ResourceManager.GetString("Resource234", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource235() As String
            Get
                Return ResourceManager.GetString("Resource235", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource236() As String
            Get
                Return ResourceManager.GetString("Resource236", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource237() As String
            Get
                Return ResourceManager.GetString("Resource237", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource238() As String
            Get
                Return ResourceManager.GetString("Resource238", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource239() As String
            Get
                Return ResourceManager.GetString("Resource239", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource240() As String
            Get
                Return ResourceManager.GetString("Resource240", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource241() As String
            Get
                Return ResourceManager.GetString("Resource241", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource242() As String
            Get
                Return ResourceManager.GetString("Resource242", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource243() As String
            Get
                Return ResourceManager.GetString("Resource243", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource244() As String
            Get
                Return ResourceManager.GetString("Resource244", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource245() As String
            Get
                Return ResourceManager.GetString("Resource245", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource246() As String
            Get
                Return ResourceManager.GetString("Resource246", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource247() As String
            Get
                Return ResourceManager.GetString("Resource247", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource248() As String
            Get
                Return ResourceManager.GetString("Resource248", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource249() As String
            Get
                Return ResourceManager.GetString("Resource249", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource250() As String
            Get
                Return ResourceManager.GetString("Resource250", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource251() As String
            Get
                Return ResourceManager.GetString("Resource251", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource252() As String
            Get
                Return ResourceManager.GetString("Resource252", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource253() As String
            Get
                Return ResourceManager.GetString("Resource253", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource254() As String
            Get
                Return ResourceManager.GetString("Resource254", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource255() As String
            Get
                Return ResourceManager.GetString("Resource255", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource256() As String
            Get
                Return ResourceManager.GetString("Resource256", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource257() As String
            Get
                Return ResourceManager.GetString("Resource257", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource258() As String
            Get
                Return ResourceManager.GetString("Resource258", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource259() As String
            Get
                Return ResourceManager.GetString("Resource259", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource260() As String
            Get
                Return ResourceManager.GetString("Resource260", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource261() As String
            Get
                Return ResourceManager.GetString("Resource261", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource262() As String
            Get
                Return ResourceManager.GetString("Resource262", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource263() As String
            Get
                Return ResourceManager.GetString("Resource263", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource264() As String
            Get
                Return ResourceManager.GetString("Resource264", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource265() As String
            Get
                Return ResourceManager.GetString("Resource265", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource266() As String
            Get
                Return ResourceManager.GetString("Resource266", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource267() As String
            Get
                Return ResourceManager.GetString("Resource267", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource268() As String
            Get
                Return ResourceManager.GetString("Resource268", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource269() As String
            Get
                Return ResourceManager.GetString("Resource269", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource270() As String
            Get
                Return ResourceManager.GetString("Resource270", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource271() As String
            Get
                Return ResourceManager.GetString("Resource271", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource272() As String
            Get
                Return ResourceManager.GetString("Resource272", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource273() As String
            Get
                Return ResourceManager.GetString("Resource273", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource274() As String
            Get
                Return ResourceManager.GetString("Resource274", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource275() As String
            Get
                Return ResourceManager.GetString("Resource275", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource276() As String
            Get
                Return ResourceManager.GetString("Resource276", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource277() As String
            Get
                Return ResourceManager.GetString("Resource277", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource278() As String
            Get
                Return ResourceManager.GetString("Resource278", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource279() As String
            Get
                Return ResourceManager.GetString("Resource279", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource280() As String
            Get
                Return ResourceManager.GetString("Resource280", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource281() As String
            Get
                Return ResourceManager.GetString("Resource281", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource282() As String
            Get
                Return ResourceManager.GetString("Resource282", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource283() As String
            Get
                Return ResourceManager.GetString("Resource283", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Resource284() As String
            Get
                Return ResourceManager.GetString("Resource284", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spanish() As String
            Get
                Return ResourceManager.GetString("Spanish", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str48() As String
            Get
                Return ResourceManager.GetString("str48", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1141() As String
            Get
                Return ResourceManager.GetString("str1141", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1147() As String
            Get
                Return ResourceManager.GetString("str1147", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1148() As String
            Get
                Return ResourceManager.GetString("str1148", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1149() As String
            Get
                Return ResourceManager.GetString("str1149", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1150() As String
            Get
                Return ResourceManager.GetString("str1150", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1151() As String
            Get
                Return ResourceManager.GetString("str1151", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1152() As String
            Get
                Return ResourceManager.GetString("str1152", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1153() As String
            Get
                Return ResourceManager.GetString("str1153", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1154() As String
            Get
                Return ResourceManager.GetString("str1154", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1155() As String
            Get
                Return ResourceManager.GetString("str1155", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1156() As String
            Get
                Return ResourceManager.GetString("str1156", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1157() As String
            Get
                Return ResourceManager.GetString("str1157", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1158() As String
            Get
                Return ResourceManager.GetString("str1158", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1159() As String
            Get
                Return ResourceManager.GetString("str1159", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1160() As String
            Get
                Return ResourceManager.GetString("str1160", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Text24() As String
            Get
                Return ResourceManager.GetString("Text24", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

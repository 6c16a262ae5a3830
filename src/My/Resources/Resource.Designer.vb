Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  The strongly typed resource module of Resource.resx (My.Resources.Resource.X): the
    '''  navigation panel's function-group keys, permission keys and texts.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resource
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SolleVik.Resource", GetType(Resource).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property Common06() As String
            Get
                Return ResourceManager.GetString("Common06", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FrmGLShowCodeBalance() As String
            Get
                Return ResourceManager.GetString("FrmGLShowCodeBalance", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FunctionGroup01() As String
            Get
                Return ResourceManager.GetString("FunctionGroup01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FunctionGroup02() As String
            Get
                Return ResourceManager.GetString("FunctionGroup02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FunctionGroup03() As String
            Get
                Return ResourceManager.GetString("FunctionGroup03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FunctionGroup04() As String
            Get
                Return ResourceManager.GetString("FunctionGroup04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FunctionGroup05() As String
            Get
                Return ResourceManager.GetString("FunctionGroup05", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FunctionGroup06() As String
            Get
                Return ResourceManager.GetString("FunctionGroup06", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FunctionGroup07() As String
            Get
                Return ResourceManager.GetString("FunctionGroup07", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FunctionGroup08() As String
            Get
                Return ResourceManager.GetString("FunctionGroup08", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ModuloGL0101() As String
            Get
                Return ResourceManager.GetString("ModuloGL0101", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ModuloGL0102() As String
            Get
                Return ResourceManager.GetString("ModuloGL0102", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ModuloGL0103() As String
            Get
                Return ResourceManager.GetString("ModuloGL0103", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ModuloGL0104() As String
            Get
                Return ResourceManager.GetString("ModuloGL0104", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ModuloGL0201() As String
            Get
                Return ResourceManager.GetString("ModuloGL0201", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ModuloGL0202() As String
            Get
                Return ResourceManager.GetString("ModuloGL0202", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ModuloGL0203() As String
            Get
                Return ResourceManager.GetString("ModuloGL0203", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ModuloGL0204() As String
            Get
                Return ResourceManager.GetString("ModuloGL0204", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ModuloGL0301() As String
            Get
                Return ResourceManager.GetString("ModuloGL0301", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ModuloGL0302() As String
            Get
                Return ResourceManager.GetString("ModuloGL0302", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ModuloGL0303() As String
            Get
                Return ResourceManager.GetString("ModuloGL0303", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ModuloGL0305() As String
            Get
                Return ResourceManager.GetString("ModuloGL0305", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ModuloGL0306() As String
            Get
                Return ResourceManager.GetString("ModuloGL0306", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ModuloGL0307() As String
            Get
                Return ResourceManager.GetString("ModuloGL0307", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property StartupForm() As String
            Get
                Return ResourceManager.GetString("StartupForm", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sys_001() As String
            Get
                Return ResourceManager.GetString("Sys_001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sys_011() As String
            Get
                Return ResourceManager.GetString("Sys_011", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property UF_CommonTerm010() As String
            Get
                Return ResourceManager.GetString("UF_CommonTerm010", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

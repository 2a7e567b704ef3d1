Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("INTEGRATOR_ID")>  _
        Public Property IntegratorId() As String
            Get
                Return CType(Me("IntegratorId"),String)
            End Get
            Set
                Me("IntegratorId") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://test.punchout-ca.example/UAPServiceLayer/Services/Integrator.svc/ws")>  _
        Public ReadOnly Property CyviFen_SOLDEMEXPunchout_Test_Integrator() As String
            Get
                Return CType(Me("CyviFen_SOLDEMEXPunchout_Test_Integrator"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.punchout-ca.example/UAPServiceLayer/Services/Integrator.svc/ws")>  _
        Public ReadOnly Property CyviFen_SOLDEMEXPunchout_Integrator() As String
            Get
                Return CType(Me("CyviFen_SOLDEMEXPunchout_Integrator"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property TestMode() As Boolean
            Get
                Return CType(Me("TestMode"),Boolean)
            End Get
            Set
                Me("TestMode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("My Test Shop")>  _
        Public Property Demo_ShopName() As String
            Get
                Return CType(Me("Demo_ShopName"),String)
            End Get
            Set
                Me("Demo_ShopName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Con Tact")>  _
        Public Property Demo_ContactPerson() As String
            Get
                Return CType(Me("Demo_ContactPerson"),String)
            End Get
            Set
                Me("Demo_ContactPerson") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("123 My Test Location")>  _
        Public Property Demo_AddressLine1() As String
            Get
                Return CType(Me("Demo_AddressLine1"),String)
            End Get
            Set
                Me("Demo_AddressLine1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Demo_AddressLine2() As String
            Get
                Return CType(Me("Demo_AddressLine2"),String)
            End Get
            Set
                Me("Demo_AddressLine2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("DemoCity")>  _
        Public Property Demo_City() As String
            Get
                Return CType(Me("Demo_City"),String)
            End Get
            Set
                Me("Demo_City") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("L4L 3LB")>  _
        Public Property Demo_Postal() As String
            Get
                Return CType(Me("Demo_Postal"),String)
            End Get
            Set
                Me("Demo_Postal") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ON")>  _
        Public Property Demo_StateProv() As String
            Get
                Return CType(Me("Demo_StateProv"),String)
            End Get
            Set
                Me("Demo_StateProv") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("050009820")>  _
        Public Property Demo_TAMSStoreId() As String
            Get
                Return CType(Me("Demo_TAMSStoreId"),String)
            End Get
            Set
                Me("Demo_TAMSStoreId") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("D01060")>  _
        Public Property Demo_TAMSAccountId() As String
            Get
                Return CType(Me("Demo_TAMSAccountId"),String)
            End Get
            Set
                Me("Demo_TAMSAccountId") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://punchout-ca.example/prolinkppse/punchout.aspx")>  _
        Public Property PunchoutUrl() As String
            Get
                Return CType(Me("PunchoutUrl"),String)
            End Get
            Set
                Me("PunchoutUrl") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://test.punchout-ca.example/prolinkppse/punchout.aspx")>  _
        Public Property PunchoutUrl_Test() As String
            Get
                Return CType(Me("PunchoutUrl_Test"),String)
            End Get
            Set
                Me("PunchoutUrl_Test") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://test.punchout-ca.example/UAPServiceLayer/Services/Integrator.svc/ws")>  _
        Public ReadOnly Property CyviFen_SOLDEMEXProLinkSEService_Integrator() As String
            Get
                Return CType(Me("CyviFen_SOLDEMEXProLinkSEService_Integrator"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.punchout.example/services/PunchoutIntegratorService.svc/basic")>  _
        Public ReadOnly Property PunchoutIntegratorService() As String
            Get
                Return CType(Me("PunchoutIntegratorService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("D01000TEST")>  _
        Public Property Demo_TAMSAccountId_USA() As String
            Get
                Return CType(Me("Demo_TAMSAccountId_USA"),String)
            End Get
            Set
                Me("Demo_TAMSAccountId_USA") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("20848")>  _
        Public Property Demo_ZIP() As String
            Get
                Return CType(Me("Demo_ZIP"),String)
            End Get
            Set
                Me("Demo_ZIP") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("MD")>  _
        Public Property Demo_State() As String
            Get
                Return CType(Me("Demo_State"),String)
            End Get
            Set
                Me("Demo_State") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://staging.punchout.example/services/PunchoutIntegratorService.svc/basic")>  _
        Public ReadOnly Property PunchoutIntegratorService_Test() As String
            Get
                Return CType(Me("PunchoutIntegratorService_Test"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("700001963")>  _
        Public Property Demo_TAMSStoreId_USA() As String
            Get
                Return CType(Me("Demo_TAMSStoreId_USA"),String)
            End Get
            Set
                Me("Demo_TAMSStoreId_USA") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://punchout.example/punchout.aspx")>  _
        Public Property PunchoutUrl_USA() As String
            Get
                Return CType(Me("PunchoutUrl_USA"),String)
            End Get
            Set
                Me("PunchoutUrl_USA") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://staging.punchout.example/punchout.aspx")>  _
        Public Property PunchoutUrl_USA_Test() As String
            Get
                Return CType(Me("PunchoutUrl_USA_Test"),String)
            End Get
            Set
                Me("PunchoutUrl_USA_Test") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.CyviFen.My.MySettings
            Get
                Return Global.CyviFen.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

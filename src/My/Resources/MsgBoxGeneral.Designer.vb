Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class MsgBoxGeneral
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TalroNex.MsgBoxGeneral", GetType(MsgBoxGeneral).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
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
        
        Friend Shared ReadOnly Property AutoCountingPeriod() As String
            Get
                Return ResourceManager.GetString("AutoCountingPeriod", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrExportFile() As String
            Get
                Return ResourceManager.GetString("StrExportFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrSaveInovice() As String
            Get
                Return ResourceManager.GetString("StrSaveInovice", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrSaveLA() As String
            Get
                Return ResourceManager.GetString("StrSaveLA", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrTemplateRental() As String
            Get
                Return ResourceManager.GetString("StrTemplateRental", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrTemplateYN() As String
            Get
                Return ResourceManager.GetString("StrTemplateYN", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrTemplateYN2() As String
            Get
                Return ResourceManager.GetString("StrTemplateYN2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String5() As String
            Get
                Return ResourceManager.GetString("String5", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String6() As String
            Get
                Return ResourceManager.GetString("String6", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String7() As String
            Get
                Return ResourceManager.GetString("String7", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String8() As String
            Get
                Return ResourceManager.GetString("String8", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String10() As String
            Get
                Return ResourceManager.GetString("String10", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String11() As String
            Get
                Return ResourceManager.GetString("String11", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String12() As String
            Get
                Return ResourceManager.GetString("String12", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String13() As String
            Get
                Return ResourceManager.GetString("String13", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String14() As String
            Get
                Return ResourceManager.GetString("String14", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String15() As String
            Get
                Return ResourceManager.GetString("String15", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String18() As String
            Get
                Return ResourceManager.GetString("String18", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String19() As String
            Get
                Return ResourceManager.GetString("String19", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String21() As String
            Get
                Return ResourceManager.GetString("String21", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String22() As String
            Get
                Return ResourceManager.GetString("String22", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String23() As String
            Get
                Return ResourceManager.GetString("String23", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String24() As String
            Get
                Return ResourceManager.GetString("String24", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String25() As String
            Get
                Return ResourceManager.GetString("String25", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String26() As String
            Get
                Return ResourceManager.GetString("String26", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String27() As String
            Get
                Return ResourceManager.GetString("String27", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String28() As String
            Get
                Return ResourceManager.GetString("String28", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String29() As String
            Get
                Return ResourceManager.GetString("String29", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String30() As String
            Get
                Return ResourceManager.GetString("String30", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String31() As String
            Get
                Return ResourceManager.GetString("String31", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String32() As String
            Get
                Return ResourceManager.GetString("String32", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String33() As String
            Get
                Return ResourceManager.GetString("String33", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String34() As String
            Get
                Return ResourceManager.GetString("String34", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String36() As String
            Get
                Return ResourceManager.GetString("String36", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String37() As String
            Get
                Return ResourceManager.GetString("String37", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String38() As String
            Get
                Return ResourceManager.GetString("String38", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String39() As String
            Get
                Return ResourceManager.GetString("String39", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String40() As String
            Get
                Return ResourceManager.GetString("String40", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String41() As String
            Get
                Return ResourceManager.GetString("String41", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String42() As String
            Get
                Return ResourceManager.GetString("String42", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String43() As String
            Get
                Return ResourceManager.GetString("String43", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String44() As String
            Get
                Return ResourceManager.GetString("String44", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String45() As String
            Get
                Return ResourceManager.GetString("String45", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String46() As String
            Get
                Return ResourceManager.GetString("String46", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String47() As String
            Get
                Return ResourceManager.GetString("String47", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String48() As String
            Get
                Return ResourceManager.GetString("String48", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String49() As String
            Get
                Return ResourceManager.GetString("String49", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String50() As String
            Get
                Return ResourceManager.GetString("String50", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String51() As String
            Get
                Return ResourceManager.GetString("String51", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String52() As String
            Get
                Return ResourceManager.GetString("String52", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String53() As String
            Get
                Return ResourceManager.GetString("String53", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String54() As String
            Get
                Return ResourceManager.GetString("String54", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String56() As String
            Get
                Return ResourceManager.GetString("String56", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String57() As String
            Get
                Return ResourceManager.GetString("String57", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String59() As String
            Get
                Return ResourceManager.GetString("String59", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String60() As String
            Get
                Return ResourceManager.GetString("String60", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String61() As String
            Get
                Return ResourceManager.GetString("String61", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String62() As String
            Get
                Return ResourceManager.GetString("String62", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String63() As String
            Get
                Return ResourceManager.GetString("String63", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String64() As String
            Get
                Return ResourceManager.GetString("String64", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String65() As String
            Get
                Return ResourceManager.GetString("String65", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String66() As String
            Get
                Return ResourceManager.GetString("String66", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String67() As String
            Get
                Return ResourceManager.GetString("String67", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String68() As String
            Get
                Return ResourceManager.GetString("String68", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String69() As String
            Get
                Return ResourceManager.GetString("String69", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String70() As String
            Get
                Return ResourceManager.GetString("String70", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String72() As String
            Get
                Return ResourceManager.GetString("String72", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String73() As String
            Get
                Return ResourceManager.GetString("String73", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String74() As String
            Get
                Return ResourceManager.GetString("String74", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String76() As String
            Get
                Return ResourceManager.GetString("String76", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String77() As String
            Get
                Return ResourceManager.GetString("String77", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String78() As String
            Get
                Return ResourceManager.GetString("String78", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String79() As String
            Get
                Return ResourceManager.GetString("String79", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String80() As String
            Get
                Return ResourceManager.GetString("String80", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String81() As String
            Get
                Return ResourceManager.GetString("String81", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String82() As String
            Get
                Return ResourceManager.GetString("String82", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String83() As String
            Get
                Return ResourceManager.GetString("String83", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String84() As String
            Get
                Return ResourceManager.GetString("String84", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String85() As String
            Get
                Return ResourceManager.GetString("String85", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String86() As String
            Get
                Return ResourceManager.GetString("String86", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String87() As String
            Get
                Return ResourceManager.GetString("String87", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String88() As String
            Get
                Return ResourceManager.GetString("String88", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String89() As String
            Get
                Return ResourceManager.GetString("String89", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String90() As String
            Get
                Return ResourceManager.GetString("String90", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String91() As String
            Get
                Return ResourceManager.GetString("String91", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String92() As String
            Get
                Return ResourceManager.GetString("String92", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String93() As String
            Get
                Return ResourceManager.GetString("String93", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String97() As String
            Get
                Return ResourceManager.GetString("String97", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String98() As String
            Get
                Return ResourceManager.GetString("String98", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String99() As String
            Get
                Return ResourceManager.GetString("String99", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String100() As String
            Get
                Return ResourceManager.GetString("String100", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String101() As String
            Get
                Return ResourceManager.GetString("String101", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String102() As String
            Get
                Return ResourceManager.GetString("String102", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String103() As String
            Get
                Return ResourceManager.GetString("String103", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String104() As String
            Get
                Return ResourceManager.GetString("String104", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String107() As String
            Get
                Return ResourceManager.GetString("String107", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String108() As String
            Get
                Return ResourceManager.GetString("String108", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String109() As String
            Get
                Return ResourceManager.GetString("String109", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String110() As String
            Get
                Return ResourceManager.GetString("String110", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String111() As String
            Get
                Return ResourceManager.GetString("String111", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String112() As String
            Get
                Return ResourceManager.GetString("String112", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String113() As String
            Get
                Return ResourceManager.GetString("String113", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String114() As String
            Get
                Return ResourceManager.GetString("String114", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String115() As String
            Get
                Return ResourceManager.GetString("String115", resourceCulture)
            End Get
        End Property
        
    End Class
End Namespace

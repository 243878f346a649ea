Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class FormTitle
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TalroNex.FormTitle", GetType(FormTitle).Assembly)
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
        
        Friend Shared ReadOnly Property StrBasic() As String
            Get
                Return ResourceManager.GetString("StrBasic", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrDay() As String
            Get
                Return ResourceManager.GetString("StrDay", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrFull() As String
            Get
                Return ResourceManager.GetString("StrFull", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrHidePaymentDetail() As String
            Get
                Return ResourceManager.GetString("StrHidePaymentDetail", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String1() As String
            Get
                Return ResourceManager.GetString("String1", resourceCulture)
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
        
        Friend Shared ReadOnly Property String16() As String
            Get
                Return ResourceManager.GetString("String16", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String17() As String
            Get
                Return ResourceManager.GetString("String17", resourceCulture)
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
        
        Friend Shared ReadOnly Property String2() As String
            Get
                Return ResourceManager.GetString("String2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String20() As String
            Get
                Return ResourceManager.GetString("String20", resourceCulture)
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
        
        Friend Shared ReadOnly Property String3() As String
            Get
                Return ResourceManager.GetString("String3", resourceCulture)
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
        
        Friend Shared ReadOnly Property String35() As String
            Get
                Return ResourceManager.GetString("String35", resourceCulture)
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
        
        Friend Shared ReadOnly Property String4() As String
            Get
                Return ResourceManager.GetString("String4", resourceCulture)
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
        
        Friend Shared ReadOnly Property String5() As String
            Get
                Return ResourceManager.GetString("String5", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String50() As String
            Get
                Return ResourceManager.GetString("String50", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String53() As String
            Get
                Return ResourceManager.GetString("String53", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String55() As String
            Get
                Return ResourceManager.GetString("String55", resourceCulture)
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
        
        Friend Shared ReadOnly Property String58() As String
            Get
                Return ResourceManager.GetString("String58", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String6() As String
            Get
                Return ResourceManager.GetString("String6", resourceCulture)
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
        
        Friend Shared ReadOnly Property String64() As String
            Get
                Return ResourceManager.GetString("String64", resourceCulture)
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
        
        Friend Shared ReadOnly Property String7() As String
            Get
                Return ResourceManager.GetString("String7", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String70() As String
            Get
                Return ResourceManager.GetString("String70", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String71() As String
            Get
                Return ResourceManager.GetString("String71", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String8() As String
            Get
                Return ResourceManager.GetString("String8", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property String9() As String
            Get
                Return ResourceManager.GetString("String9", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StringOutstand() As String
            Get
                Return ResourceManager.GetString("StringOutstand", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrMonth() As String
            Get
                Return ResourceManager.GetString("StrMonth", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrNotApplicable() As String
            Get
                Return ResourceManager.GetString("StrNotApplicable", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrReceived() As String
            Get
                Return ResourceManager.GetString("StrReceived", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrReturned() As String
            Get
                Return ResourceManager.GetString("StrReturned", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrTotalAmount() As String
            Get
                Return ResourceManager.GetString("StrTotalAmount", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrTrial() As String
            Get
                Return ResourceManager.GetString("StrTrial", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrUpgrade() As String
            Get
                Return ResourceManager.GetString("StrUpgrade", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StrUpgradeSort() As String
            Get
                Return ResourceManager.GetString("StrUpgradeSort", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

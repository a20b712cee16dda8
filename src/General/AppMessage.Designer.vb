'''<summary>
'''  用于查找本地化字符串等的强类型资源类，Config9000.General.AppMessage。
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class General_AppMessage
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '''<summary>
    '''  返回此类使用的缓存的 ResourceManager 实例。
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Config9000.General.AppMessage", GetType(General_AppMessage).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  使用此强类型资源类，为所有资源查找
    '''  重写当前线程的 CurrentUICulture 属性，方法是使用
    '''  该资源。
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    Friend Shared ReadOnly Property AlarmStatus0() As String
        Get
            Return ResourceManager.GetString("AlarmStatus0", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property AlarmStatus1() As String
        Get
            Return ResourceManager.GetString("AlarmStatus1", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property AlarmStatus2() As String
        Get
            Return ResourceManager.GetString("AlarmStatus2", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property AlarmStatus3() As String
        Get
            Return ResourceManager.GetString("AlarmStatus3", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property AlarmStatus4() As String
        Get
            Return ResourceManager.GetString("AlarmStatus4", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property AlarmStatus5() As String
        Get
            Return ResourceManager.GetString("AlarmStatus5", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property AlarmStatus6() As String
        Get
            Return ResourceManager.GetString("AlarmStatus6", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BatteryStatus0() As String
        Get
            Return ResourceManager.GetString("BatteryStatus0", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BatteryStatus1() As String
        Get
            Return ResourceManager.GetString("BatteryStatus1", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BatteryStatus2() As String
        Get
            Return ResourceManager.GetString("BatteryStatus2", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BatteryStatus3() As String
        Get
            Return ResourceManager.GetString("BatteryStatus3", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BatteryStatus4() As String
        Get
            Return ResourceManager.GetString("BatteryStatus4", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BatteryStatus5() As String
        Get
            Return ResourceManager.GetString("BatteryStatus5", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BodyState0() As String
        Get
            Return ResourceManager.GetString("BodyState0", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BodyState1() As String
        Get
            Return ResourceManager.GetString("BodyState1", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BodyState10() As String
        Get
            Return ResourceManager.GetString("BodyState10", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BodyState11() As String
        Get
            Return ResourceManager.GetString("BodyState11", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BodyState12() As String
        Get
            Return ResourceManager.GetString("BodyState12", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BodyState13() As String
        Get
            Return ResourceManager.GetString("BodyState13", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BodyState14() As String
        Get
            Return ResourceManager.GetString("BodyState14", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BodyState2() As String
        Get
            Return ResourceManager.GetString("BodyState2", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BodyState3() As String
        Get
            Return ResourceManager.GetString("BodyState3", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BodyState4() As String
        Get
            Return ResourceManager.GetString("BodyState4", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BodyState5() As String
        Get
            Return ResourceManager.GetString("BodyState5", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BodyState6() As String
        Get
            Return ResourceManager.GetString("BodyState6", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BodyState7() As String
        Get
            Return ResourceManager.GetString("BodyState7", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BodyState8() As String
        Get
            Return ResourceManager.GetString("BodyState8", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BodyState9() As String
        Get
            Return ResourceManager.GetString("BodyState9", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_A7() As String
        Get
            Return ResourceManager.GetString("COMMAND_A7", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_AB() As String
        Get
            Return ResourceManager.GetString("COMMAND_AB", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_AF() As String
        Get
            Return ResourceManager.GetString("COMMAND_AF", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_AJ() As String
        Get
            Return ResourceManager.GetString("COMMAND_AJ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_AP() As String
        Get
            Return ResourceManager.GetString("COMMAND_AP", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_B9() As String
        Get
            Return ResourceManager.GetString("COMMAND_B9", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_BJ() As String
        Get
            Return ResourceManager.GetString("COMMAND_BJ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_BK() As String
        Get
            Return ResourceManager.GetString("COMMAND_BK", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_BL() As String
        Get
            Return ResourceManager.GetString("COMMAND_BL", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_BP() As String
        Get
            Return ResourceManager.GetString("COMMAND_BP", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_BS() As String
        Get
            Return ResourceManager.GetString("COMMAND_BS", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_BU() As String
        Get
            Return ResourceManager.GetString("COMMAND_BU", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_BW() As String
        Get
            Return ResourceManager.GetString("COMMAND_BW", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_CP() As String
        Get
            Return ResourceManager.GetString("COMMAND_CP", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_DW() As String
        Get
            Return ResourceManager.GetString("COMMAND_DW", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_EJ() As String
        Get
            Return ResourceManager.GetString("COMMAND_EJ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_EK() As String
        Get
            Return ResourceManager.GetString("COMMAND_EK", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_EN() As String
        Get
            Return ResourceManager.GetString("COMMAND_EN", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_FB() As String
        Get
            Return ResourceManager.GetString("COMMAND_FB", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_FQ() As String
        Get
            Return ResourceManager.GetString("COMMAND_FQ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_G1() As String
        Get
            Return ResourceManager.GetString("COMMAND_G1", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_G4() As String
        Get
            Return ResourceManager.GetString("COMMAND_G4", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_GJ() As String
        Get
            Return ResourceManager.GetString("COMMAND_GJ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_GM() As String
        Get
            Return ResourceManager.GetString("COMMAND_GM", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_HC() As String
        Get
            Return ResourceManager.GetString("COMMAND_HC", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_HF() As String
        Get
            Return ResourceManager.GetString("COMMAND_HF", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_HN() As String
        Get
            Return ResourceManager.GetString("COMMAND_HN", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_I2() As String
        Get
            Return ResourceManager.GetString("COMMAND_I2", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_IG() As String
        Get
            Return ResourceManager.GetString("COMMAND_IG", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_IN() As String
        Get
            Return ResourceManager.GetString("COMMAND_IN", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_JZ() As String
        Get
            Return ResourceManager.GetString("COMMAND_JZ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_L0() As String
        Get
            Return ResourceManager.GetString("COMMAND_L0", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_LC() As String
        Get
            Return ResourceManager.GetString("COMMAND_LC", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_LE() As String
        Get
            Return ResourceManager.GetString("COMMAND_LE", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_LI() As String
        Get
            Return ResourceManager.GetString("COMMAND_LI", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_LJ() As String
        Get
            Return ResourceManager.GetString("COMMAND_LJ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_LK() As String
        Get
            Return ResourceManager.GetString("COMMAND_LK", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_LN() As String
        Get
            Return ResourceManager.GetString("COMMAND_LN", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_LP() As String
        Get
            Return ResourceManager.GetString("COMMAND_LP", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_LQ() As String
        Get
            Return ResourceManager.GetString("COMMAND_LQ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_LY() As String
        Get
            Return ResourceManager.GetString("COMMAND_LY", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_MO() As String
        Get
            Return ResourceManager.GetString("COMMAND_MO", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_MP() As String
        Get
            Return ResourceManager.GetString("COMMAND_MP", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_MR() As String
        Get
            Return ResourceManager.GetString("COMMAND_MR", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_MY() As String
        Get
            Return ResourceManager.GetString("COMMAND_MY", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_MZ() As String
        Get
            Return ResourceManager.GetString("COMMAND_MZ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_O4() As String
        Get
            Return ResourceManager.GetString("COMMAND_O4", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_O5() As String
        Get
            Return ResourceManager.GetString("COMMAND_O5", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_O7() As String
        Get
            Return ResourceManager.GetString("COMMAND_O7", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_OI() As String
        Get
            Return ResourceManager.GetString("COMMAND_OI", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_OJ() As String
        Get
            Return ResourceManager.GetString("COMMAND_OJ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_PG() As String
        Get
            Return ResourceManager.GetString("COMMAND_PG", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_PN() As String
        Get
            Return ResourceManager.GetString("COMMAND_PN", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_PS() As String
        Get
            Return ResourceManager.GetString("COMMAND_PS", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_S4() As String
        Get
            Return ResourceManager.GetString("COMMAND_S4", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_S7() As String
        Get
            Return ResourceManager.GetString("COMMAND_S7", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_SA() As String
        Get
            Return ResourceManager.GetString("COMMAND_SA", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_SC() As String
        Get
            Return ResourceManager.GetString("COMMAND_SC", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_SD() As String
        Get
            Return ResourceManager.GetString("COMMAND_SD", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_SG() As String
        Get
            Return ResourceManager.GetString("COMMAND_SG", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_SJ() As String
        Get
            Return ResourceManager.GetString("COMMAND_SJ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_SM() As String
        Get
            Return ResourceManager.GetString("COMMAND_SM", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_SW() As String
        Get
            Return ResourceManager.GetString("COMMAND_SW", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_U0() As String
        Get
            Return ResourceManager.GetString("COMMAND_U0", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_U5() As String
        Get
            Return ResourceManager.GetString("COMMAND_U5", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_U8() As String
        Get
            Return ResourceManager.GetString("COMMAND_U8", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_UG() As String
        Get
            Return ResourceManager.GetString("COMMAND_UG", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_UJ() As String
        Get
            Return ResourceManager.GetString("COMMAND_UJ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_UL() As String
        Get
            Return ResourceManager.GetString("COMMAND_UL", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_US() As String
        Get
            Return ResourceManager.GetString("COMMAND_US", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_UW() As String
        Get
            Return ResourceManager.GetString("COMMAND_UW", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_UZ() As String
        Get
            Return ResourceManager.GetString("COMMAND_UZ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_VL() As String
        Get
            Return ResourceManager.GetString("COMMAND_VL", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_VN() As String
        Get
            Return ResourceManager.GetString("COMMAND_VN", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_VP() As String
        Get
            Return ResourceManager.GetString("COMMAND_VP", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_VQ() As String
        Get
            Return ResourceManager.GetString("COMMAND_VQ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_VS() As String
        Get
            Return ResourceManager.GetString("COMMAND_VS", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_VT() As String
        Get
            Return ResourceManager.GetString("COMMAND_VT", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_W9() As String
        Get
            Return ResourceManager.GetString("COMMAND_W9", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_WQ() As String
        Get
            Return ResourceManager.GetString("COMMAND_WQ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_XB() As String
        Get
            Return ResourceManager.GetString("COMMAND_XB", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_XP() As String
        Get
            Return ResourceManager.GetString("COMMAND_XP", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_XS() As String
        Get
            Return ResourceManager.GetString("COMMAND_XS", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_XT() As String
        Get
            Return ResourceManager.GetString("COMMAND_XT", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property COMMAND_XZ() As String
        Get
            Return ResourceManager.GetString("COMMAND_XZ", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message000() As String
        Get
            Return ResourceManager.GetString("Message000", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message009() As String
        Get
            Return ResourceManager.GetString("Message009", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_000() As String
        Get
            Return ResourceManager.GetString("STRING_PID_000", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_001() As String
        Get
            Return ResourceManager.GetString("STRING_PID_001", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_002() As String
        Get
            Return ResourceManager.GetString("STRING_PID_002", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_003() As String
        Get
            Return ResourceManager.GetString("STRING_PID_003", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_004() As String
        Get
            Return ResourceManager.GetString("STRING_PID_004", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_005() As String
        Get
            Return ResourceManager.GetString("STRING_PID_005", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_006() As String
        Get
            Return ResourceManager.GetString("STRING_PID_006", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_007() As String
        Get
            Return ResourceManager.GetString("STRING_PID_007", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_008() As String
        Get
            Return ResourceManager.GetString("STRING_PID_008", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_009() As String
        Get
            Return ResourceManager.GetString("STRING_PID_009", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_010() As String
        Get
            Return ResourceManager.GetString("STRING_PID_010", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_011() As String
        Get
            Return ResourceManager.GetString("STRING_PID_011", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_012() As String
        Get
            Return ResourceManager.GetString("STRING_PID_012", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_013() As String
        Get
            Return ResourceManager.GetString("STRING_PID_013", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_014() As String
        Get
            Return ResourceManager.GetString("STRING_PID_014", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_015() As String
        Get
            Return ResourceManager.GetString("STRING_PID_015", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_016() As String
        Get
            Return ResourceManager.GetString("STRING_PID_016", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_017() As String
        Get
            Return ResourceManager.GetString("STRING_PID_017", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_018() As String
        Get
            Return ResourceManager.GetString("STRING_PID_018", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_019() As String
        Get
            Return ResourceManager.GetString("STRING_PID_019", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_020() As String
        Get
            Return ResourceManager.GetString("STRING_PID_020", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_021() As String
        Get
            Return ResourceManager.GetString("STRING_PID_021", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_022() As String
        Get
            Return ResourceManager.GetString("STRING_PID_022", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_023() As String
        Get
            Return ResourceManager.GetString("STRING_PID_023", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_024() As String
        Get
            Return ResourceManager.GetString("STRING_PID_024", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_025() As String
        Get
            Return ResourceManager.GetString("STRING_PID_025", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_026() As String
        Get
            Return ResourceManager.GetString("STRING_PID_026", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_027() As String
        Get
            Return ResourceManager.GetString("STRING_PID_027", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_028() As String
        Get
            Return ResourceManager.GetString("STRING_PID_028", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_029() As String
        Get
            Return ResourceManager.GetString("STRING_PID_029", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_030() As String
        Get
            Return ResourceManager.GetString("STRING_PID_030", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_031() As String
        Get
            Return ResourceManager.GetString("STRING_PID_031", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_032() As String
        Get
            Return ResourceManager.GetString("STRING_PID_032", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_033() As String
        Get
            Return ResourceManager.GetString("STRING_PID_033", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_034() As String
        Get
            Return ResourceManager.GetString("STRING_PID_034", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property STRING_PID_035() As String
        Get
            Return ResourceManager.GetString("STRING_PID_035", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String0() As String
        Get
            Return ResourceManager.GetString("String0", resourceCulture)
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
    
    Friend Shared ReadOnly Property String239() As String
        Get
            Return ResourceManager.GetString("String239", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String24() As String
        Get
            Return ResourceManager.GetString("String24", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String240() As String
        Get
            Return ResourceManager.GetString("String240", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String241() As String
        Get
            Return ResourceManager.GetString("String241", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String242() As String
        Get
            Return ResourceManager.GetString("String242", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String243() As String
        Get
            Return ResourceManager.GetString("String243", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String244() As String
        Get
            Return ResourceManager.GetString("String244", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String245() As String
        Get
            Return ResourceManager.GetString("String245", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String246() As String
        Get
            Return ResourceManager.GetString("String246", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String247() As String
        Get
            Return ResourceManager.GetString("String247", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String248() As String
        Get
            Return ResourceManager.GetString("String248", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String249() As String
        Get
            Return ResourceManager.GetString("String249", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String25() As String
        Get
            Return ResourceManager.GetString("String25", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String250() As String
        Get
            Return ResourceManager.GetString("String250", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String251() As String
        Get
            Return ResourceManager.GetString("String251", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String252() As String
        Get
            Return ResourceManager.GetString("String252", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String253() As String
        Get
            Return ResourceManager.GetString("String253", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property String254() As String
        Get
            Return ResourceManager.GetString("String254", resourceCulture)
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
    
    Friend Shared ReadOnly Property String3() As String
        Get
            Return ResourceManager.GetString("String3", resourceCulture)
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
    
    Friend Shared ReadOnly Property String59() As String
        Get
            Return ResourceManager.GetString("String59", resourceCulture)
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
    
    Friend Shared ReadOnly Property String9() As String
        Get
            Return ResourceManager.GetString("String9", resourceCulture)
        End Get
    End Property
End Class

Namespace My
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>The connection string holds the sa password, so it is kept for this run only and never written to the user settings file.</summary>
        Public Property CnSt() As String = String.Empty

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property DbName() As String
            Get
                Return CType(Me("DbName"), String)
            End Get
            Set(value As String)
                Me("DbName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property CExSaveFolder() As String
            Get
                Return CType(Me("CExSaveFolder"), String)
            End Get
            Set(value As String)
                Me("CExSaveFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property F120AccessFrom() As String
            Get
                Return CType(Me("F120AccessFrom"), String)
            End Get
            Set(value As String)
                Me("F120AccessFrom") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property F120ExcelFrom() As String
            Get
                Return CType(Me("F120ExcelFrom"), String)
            End Get
            Set(value As String)
                Me("F120ExcelFrom") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property F120RdoExcelFrom() As Boolean
            Get
                Return CType(Me("F120RdoExcelFrom"), Boolean)
            End Get
            Set(value As Boolean)
                Me("F120RdoExcelFrom") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property F120RdoToOld() As Boolean
            Get
                Return CType(Me("F120RdoToOld"), Boolean)
            End Get
            Set(value As Boolean)
                Me("F120RdoToOld") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property F120ToCbxSI() As Integer
            Get
                Return CType(Me("F120ToCbxSI"), Integer)
            End Get
            Set(value As Integer)
                Me("F120ToCbxSI") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property F120FromCbxSI() As Integer
            Get
                Return CType(Me("F120FromCbxSI"), Integer)
            End Get
            Set(value As Integer)
                Me("F120FromCbxSI") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.ValraDex.My.MySettings
            Get
                Return Global.ValraDex.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

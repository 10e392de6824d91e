Namespace My

    ''' <summary>
    ''' The program's settings, all of user scope, kept in the user's config file by Save.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0")>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property ArtistL() As Integer
            Get
                Return CType(Me("ArtistL"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ArtistL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property ArtistS() As Integer
            Get
                Return CType(Me("ArtistS"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ArtistS") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property CartL() As Integer
            Get
                Return CType(Me("CartL"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("CartL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property CartS() As Integer
            Get
                Return CType(Me("CartS"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("CartS") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Converter_Active() As Boolean
            Get
                Return CType(Me("Converter_Active"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Converter_Active") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("256")>
        Public Property Converter_Bitrate() As Integer
            Get
                Return CType(Me("Converter_Bitrate"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Converter_Bitrate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("2")>
        Public Property Converter_Channels() As Integer
            Get
                Return CType(Me("Converter_Channels"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Converter_Channels") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property Converter_NormalizeLevel() As Integer
            Get
                Return CType(Me("Converter_NormalizeLevel"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Converter_NormalizeLevel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property Converter_OutputType() As Integer
            Get
                Return CType(Me("Converter_OutputType"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Converter_OutputType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("44100")>
        Public Property Converter_SampleRate() As Integer
            Get
                Return CType(Me("Converter_SampleRate"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Converter_SampleRate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property DatabaseType() As Integer
            Get
                Return CType(Me("DatabaseType"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("DatabaseType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property DeleteUnknownFileTypes() As Boolean
            Get
                Return CType(Me("DeleteUnknownFileTypes"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DeleteUnknownFileTypes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property DescriptionL() As Integer
            Get
                Return CType(Me("DescriptionL"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("DescriptionL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property DescriptionS() As Integer
            Get
                Return CType(Me("DescriptionS"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("DescriptionS") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property DirectiveL() As Integer
            Get
                Return CType(Me("DirectiveL"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("DirectiveL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property DirectiveS() As Integer
            Get
                Return CType(Me("DirectiveS"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("DirectiveS") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property IsTVDb() As Boolean
            Get
                Return CType(Me("IsTVDb"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("IsTVDb") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property MSSQLDatabase() As String
            Get
                Return CType(Me("MSSQLDatabase"), String)
            End Get
            Set(ByVal value As String)
                Me("MSSQLDatabase") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property MSSQLPassword() As String
            Get
                Return CType(Me("MSSQLPassword"), String)
            End Get
            Set(ByVal value As String)
                Me("MSSQLPassword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property MSSQLServer() As String
            Get
                Return CType(Me("MSSQLServer"), String)
            End Get
            Set(ByVal value As String)
                Me("MSSQLServer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property MSSQLTrusted() As Boolean
            Get
                Return CType(Me("MSSQLTrusted"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("MSSQLTrusted") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property MSSQLUsername() As String
            Get
                Return CType(Me("MSSQLUsername"), String)
            End Get
            Set(ByVal value As String)
                Me("MSSQLUsername") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property PlaylistPath() As String
            Get
                Return CType(Me("PlaylistPath"), String)
            End Get
            Set(ByVal value As String)
                Me("PlaylistPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property PurgeAudits() As Boolean
            Get
                Return CType(Me("PurgeAudits"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("PurgeAudits") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("7")>
        Public Property PurgeKeepDays() As Integer
            Get
                Return CType(Me("PurgeKeepDays"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("PurgeKeepDays") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property RMExcelFile() As String
            Get
                Return CType(Me("RMExcelFile"), String)
            End Get
            Set(ByVal value As String)
                Me("RMExcelFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ShouldInsertExactTimeMarker() As Boolean
            Get
                Return CType(Me("ShouldInsertExactTimeMarker"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShouldInsertExactTimeMarker") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property StartTimeL() As Integer
            Get
                Return CType(Me("StartTimeL"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("StartTimeL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property StartTimeS() As Integer
            Get
                Return CType(Me("StartTimeS"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("StartTimeS") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SyncFolder1() As String
            Get
                Return CType(Me("SyncFolder1"), String)
            End Get
            Set(ByVal value As String)
                Me("SyncFolder1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SyncFolderList() As String
            Get
                Return CType(Me("SyncFolderList"), String)
            End Get
            Set(ByVal value As String)
                Me("SyncFolderList") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property TMCent_DBPath() As String
            Get
                Return CType(Me("TMCent_DBPath"), String)
            End Get
            Set(ByVal value As String)
                Me("TMCent_DBPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property TitleArtistOrder() As Integer
            Get
                Return CType(Me("TitleArtistOrder"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("TitleArtistOrder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property TryCARTChunk() As Boolean
            Get
                Return CType(Me("TryCARTChunk"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("TryCARTChunk") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property TryID3() As Boolean
            Get
                Return CType(Me("TryID3"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("TryID3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UseArtist() As Boolean
            Get
                Return CType(Me("UseArtist"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UseArtist") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UseDescription() As Boolean
            Get
                Return CType(Me("UseDescription"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UseDescription") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UseDirective() As Boolean
            Get
                Return CType(Me("UseDirective"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UseDirective") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("60")>
        Public Property UtilityMinutes() As Integer
            Get
                Return CType(Me("UtilityMinutes"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("UtilityMinutes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property accessDatabasePath() As String
            Get
                Return CType(Me("accessDatabasePath"), String)
            End Get
            Set(ByVal value As String)
                Me("accessDatabasePath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property audioCartNumber() As Integer
            Get
                Return CType(Me("audioCartNumber"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("audioCartNumber") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property audioCategory() As String
            Get
                Return CType(Me("audioCategory"), String)
            End Get
            Set(ByVal value As String)
                Me("audioCategory") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property audioDBOutro() As Integer
            Get
                Return CType(Me("audioDBOutro"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("audioDBOutro") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property audioDBStart() As Integer
            Get
                Return CType(Me("audioDBStart"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("audioDBStart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property audioDirectory() As String
            Get
                Return CType(Me("audioDirectory"), String)
            End Get
            Set(ByVal value As String)
                Me("audioDirectory") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property audioOverwrite() As Boolean
            Get
                Return CType(Me("audioOverwrite"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("audioOverwrite") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property audioRefreshMarkersOnOverwrite() As Boolean
            Get
                Return CType(Me("audioRefreshMarkersOnOverwrite"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("audioRefreshMarkersOnOverwrite") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property audioRefreshMetaDataOnOverwrite() As Boolean
            Get
                Return CType(Me("audioRefreshMetaDataOnOverwrite"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("audioRefreshMetaDataOnOverwrite") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property audioSubCategory() As String
            Get
                Return CType(Me("audioSubCategory"), String)
            End Get
            Set(ByVal value As String)
                Me("audioSubCategory") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property audioTryToDetect() As Boolean
            Get
                Return CType(Me("audioTryToDetect"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("audioTryToDetect") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("6")>
        Public Property cartNumberLength() As Integer
            Get
                Return CType(Me("cartNumberLength"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("cartNumberLength") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property importDirectory() As String
            Get
                Return CType(Me("importDirectory"), String)
            End Get
            Set(ByVal value As String)
                Me("importDirectory") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property mySQLDatabase() As String
            Get
                Return CType(Me("mySQLDatabase"), String)
            End Get
            Set(ByVal value As String)
                Me("mySQLDatabase") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property mySQLHost() As String
            Get
                Return CType(Me("mySQLHost"), String)
            End Get
            Set(ByVal value As String)
                Me("mySQLHost") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property mySQLPassword() As String
            Get
                Return CType(Me("mySQLPassword"), String)
            End Get
            Set(ByVal value As String)
                Me("mySQLPassword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("3306")>
        Public Property mySQLPort() As Integer
            Get
                Return CType(Me("mySQLPort"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("mySQLPort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property mySQLUsername() As String
            Get
                Return CType(Me("mySQLUsername"), String)
            End Get
            Set(ByVal value As String)
                Me("mySQLUsername") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property useFileNameForCart() As Boolean
            Get
                Return CType(Me("useFileNameForCart"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("useFileNameForCart") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.ImportEnginev4.My.MySettings
            Get
                Return Global.ImportEnginev4.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

Namespace My

    ' The program's user settings, read from and written to user.config.
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Partial Friend NotInheritable Class MySettings
        Inherits ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        ' Saves the settings when the application shuts down, if SaveMySettingsOnExit is set.
        Private Shared addedHandler As Boolean
        Private Shared addedHandlerLockObject As New Object

        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                Return defaultInstance
            End Get
        End Property

        <UserScopedSetting(), DefaultSettingValue("")>
        Public Property FilaName() As String
            Get
                Return CType(Me("FilaName"), String)
            End Get
            Set
                Me("FilaName") = Value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("Arial, 9.75pt")>
        Public Property StatusbarFont() As Font
            Get
                Return CType(Me("StatusbarFont"), Font)
            End Get
            Set
                Me("StatusbarFont") = Value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("ControlText")>
        Public Property StatusbarForecolor() As Color
            Get
                Return CType(Me("StatusbarForecolor"), Color)
            End Get
            Set
                Me("StatusbarForecolor") = Value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("Control")>
        Public Property StatusbarBackcolor() As Color
            Get
                Return CType(Me("StatusbarBackcolor"), Color)
            End Get
            Set
                Me("StatusbarBackcolor") = Value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("Arial, 9.75pt")>
        Public Property GridTitlebarFont() As Font
            Get
                Return CType(Me("GridTitlebarFont"), Font)
            End Get
            Set
                Me("GridTitlebarFont") = Value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("ControlText")>
        Public Property GridTitlebarForecolor() As Color
            Get
                Return CType(Me("GridTitlebarForecolor"), Color)
            End Get
            Set
                Me("GridTitlebarForecolor") = Value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("Control")>
        Public Property GridTitlebarBackcolor() As Color
            Get
                Return CType(Me("GridTitlebarBackcolor"), Color)
            End Get
            Set
                Me("GridTitlebarBackcolor") = Value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("Window")>
        Public Property GridBackcolor() As Color
            Get
                Return CType(Me("GridBackcolor"), Color)
            End Get
            Set
                Me("GridBackcolor") = Value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("Arial, 9.75pt")>
        Public Property GridFont() As Font
            Get
                Return CType(Me("GridFont"), Font)
            End Get
            Set
                Me("GridFont") = Value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("WindowText")>
        Public Property GridForecolor() As Color
            Get
                Return CType(Me("GridForecolor"), Color)
            End Get
            Set
                Me("GridForecolor") = Value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("True")>
        Public Property ShowGridLine() As Boolean
            Get
                Return CType(Me("ShowGridLine"), Boolean)
            End Get
            Set
                Me("ShowGridLine") = Value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("False")>
        Public Property ColumnWidthWide() As Boolean
            Get
                Return CType(Me("ColumnWidthWide"), Boolean)
            End Get
            Set
                Me("ColumnWidthWide") = Value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("True")>
        Public Property ColumnWidthMiddle() As Boolean
            Get
                Return CType(Me("ColumnWidthMiddle"), Boolean)
            End Get
            Set
                Me("ColumnWidthMiddle") = Value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("False")>
        Public Property ColumnWidthNarrow() As Boolean
            Get
                Return CType(Me("ColumnWidthNarrow"), Boolean)
            End Get
            Set
                Me("ColumnWidthNarrow") = Value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("240, 45")>
        Public Property Size() As Size
            Get
                Return CType(Me("Size"), Size)
            End Get
            Set
                Me("Size") = Value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("100, 100")>
        Public Property Location() As Point
            Get
                Return CType(Me("Location"), Point)
            End Get
            Set
                Me("Location") = Value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.CheckCallPartial.My.MySettings
            Get
                Return Global.CheckCallPartial.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

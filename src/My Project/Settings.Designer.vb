' My.Settings: the user settings the program keeps across runs, saved when it exits.
Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        ' My.Application is one object a thread, so each thread that reads the settings adds the auto-save to its own.
        <Global.System.ThreadStatic()> Private Shared addedHandler As Boolean

        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                    addedHandler = True
                End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property LastURL() As String
            Get
                Return CType(Me("LastURL"), String)
            End Get
            Set(ByVal value As String)
                Me("LastURL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("64, 64, 64")> _
        Public Property myBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("myBackColor"), Global.System.Drawing.Color)
            End Get
            Set(ByVal value As Global.System.Drawing.Color)
                Me("myBackColor") = value
            End Set
        End Property

        ' Mono saves a colour that still holds its default as an empty value; set again, it is saved in full.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            Me.myBackColor = Me.myBackColor
        End Sub

    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.WindowsApplication1.My.MySettings
            Get
                Return Global.WindowsApplication1.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace

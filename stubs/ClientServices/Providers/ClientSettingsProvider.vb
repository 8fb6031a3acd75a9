' Stands in for System.Web.ClientServices.Providers.ClientSettingsProvider and SettingsSavedEventArgs
' (client application services). There is no settings service here: values read are the settings'
' defaults, and a save reports SettingsSaved with no failed settings.
Namespace System.Web.ClientServices.Providers
    Public Class ClientSettingsProvider
        Inherits SettingsProvider

        Public Event SettingsSaved As EventHandler(Of SettingsSavedEventArgs)

        Public Overrides Property ApplicationName As String

        ' Settings classes create the provider with no name; it is then found under its type name.
        Public Overrides Sub Initialize(name As String, config As Specialized.NameValueCollection)
            If String.IsNullOrEmpty(name) Then name = GetType(ClientSettingsProvider).FullName
            MyBase.Initialize(name, config)
        End Sub

        Public Overrides Function GetPropertyValues(context As SettingsContext, collection As SettingsPropertyCollection) As SettingsPropertyValueCollection
            Dim values As New SettingsPropertyValueCollection()
            For Each prop As SettingsProperty In collection
                values.Add(New SettingsPropertyValue(prop))
            Next
            Return values
        End Function

        Public Overrides Sub SetPropertyValues(context As SettingsContext, collection As SettingsPropertyValueCollection)
            RaiseEvent SettingsSaved(Me, New SettingsSavedEventArgs(New String() {}))
        End Sub
    End Class

    Public Class SettingsSavedEventArgs
        Inherits EventArgs

        Public Sub New(failedSettingsList As IEnumerable(Of String))
            Me.FailedSettingsList = New ReadOnlyCollection(Of String)(New List(Of String)(failedSettingsList))
        End Sub

        Public ReadOnly Property FailedSettingsList As ReadOnlyCollection(Of String)
    End Class
End Namespace

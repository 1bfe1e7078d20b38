Namespace ApplicationSettings
''' <summary>
''' Both folders come from the string table, not from shell folder lookups.
''' </summary>
Public Class SettingsPaths
    Implements Catalog.ITitledItem

    Public ReadOnly Property UserDataFolder As String
        Get
            Return App.Text.StringTable.zz()
        End Get
    End Property

    Public ReadOnly Property CommonDataFolder As String
        Get
            Return App.Text.StringTable.zy()
        End Get
    End Property

End Class
End Namespace

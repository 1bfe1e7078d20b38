Namespace Catalog
''' <summary>
''' Marks a catalog entry; SettingsPaths implements it, and no member of it is called.
''' </summary>
Public Interface ITitledItem
End Interface
End Namespace

''' <summary>
''' Holds flags shared between the installer class and its two dialogs.
''' </summary>
Module CustomModule

    Public Validated1, validated2, ValidateUninstall As Boolean

End Module

Imports FS.Main.Methods
Imports FW.Converter
Imports FW.FileSystem
Imports FW.Forms.Methods
Imports FW.Localization
Imports FW.Logging
Imports FW.Methods
Imports FW.Settings
Imports FW.Strings

Namespace Forms
    Partial Public Class Main
        Inherits System.Windows.Forms.Form

    End Class
End Namespace

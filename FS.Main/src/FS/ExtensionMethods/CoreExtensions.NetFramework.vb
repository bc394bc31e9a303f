' Declares an empty extension-method module in FS.ExtensionMethods.
Imports FS.Main
Imports FS.Plugins
Imports System.Runtime.CompilerServices

Namespace Global.FS.ExtensionMethods
  Module CoreExtensionsNetFramework


  End Module

End Namespace

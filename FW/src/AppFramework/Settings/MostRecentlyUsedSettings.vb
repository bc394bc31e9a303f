' Groups the most-recently-used settings; its only section, Colors, holds the colour list kept by
' MostRecentlyUsedColorsSettings.
Option Explicit On
Option Strict On
Option Infer On

Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Xml.Serialization
Imports FW.AppFramework.Settings


Namespace AppFramework.Settings


<EditorBrowsable(EditorBrowsableState.Advanced)>
<XmlType("VellaZa.Framework.AppFramework.Settings.MostRecentlyUsedSettings")>
Public Class MostRecentlyUsedSettings


    Public Sub New()
        ' Colors is created here so a newly constructed instance starts with an empty colour list
        ' rather than Nothing.
        Colors = New MostRecentlyUsedColorsSettings()
    End Sub


    <Category("Behavior")>
    <Description("Information on the most recently used colours in the application.")>
    <Browsable(True)>
    Public Property Colors As MostRecentlyUsedColorsSettings

End Class

End Namespace

Imports System.ComponentModel

Namespace SettingsClasses

    ''' <summary>
    ''' Represents the Items tool in File Sieve.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.SettingsClasses.Items")>
    Public Class Items

        ''' <summary>
        ''' Settings for how source items behave. ShowFullPathInSourceList has no initializer, so it
        ''' is False, which matches its DefaultValue. The other two default to True, again matching
        ''' their attributes.
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' Determines whether the Destination location can be set as a Source Item. Defaults value: True
        ''' </summary>
        <Category("Behavior")>
        <Description("Determines whether the Destination location can be set as a Source Item. Default: True")>
        <Browsable(True)>
        <DefaultValue(True)>
        Public Property AllowDestinationAsSourceItem As Boolean = True

        ''' <summary>
        ''' Determines whether full paths are displayed in source list items. Default value: False
        ''' </summary>
        <Category("Items")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(False)>
        Public Property ShowFullPathInSourceList As Boolean

        ''' <summary>
        ''' If True, the Source Item's Add folder dialog will pre-set the Path to the last added path instead of setting it to the root of the system. Default value: True
        ''' </summary>
        <Category("Items")>
        <Description("If True, the Source Item's Add folder dialog will pre-set the Path to the last added path instead of setting it to the root of the system. Default: True")>
        <Browsable(True)>
        <DefaultValue(True)>
        Public Property RememberLastAddedSourceItemPath As Boolean = True

    End Class

End Namespace

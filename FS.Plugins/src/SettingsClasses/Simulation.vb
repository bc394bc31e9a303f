' Groups four on/off display options for the simulation view, shown in a property grid under the
' "Simulation" category; three default to True and ShowingDeleteMode to False.
Namespace SettingsClasses

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.SettingsClasses.Simulation")>
    Public Class Simulation

#Region "Properties"

        ''' <summary>
        ''' The initializer and the DefaultValue must agree, so a property grid reset restores True.
        ''' </summary>
        <System.ComponentModel.Category("Simulation")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(True)>
        Public Property ShowFolderFileCount() As Boolean = True

        ''' <summary>
        ''' No initializer is needed because a Boolean starts False, matching DefaultValue(False);
        ''' XmlSerializer omits a value equal to its DefaultValue, so only changed settings are
        ''' written.
        ''' </summary>
        <System.ComponentModel.Category("Simulation")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(False)>
        Public Property ShowingDeleteMode() As Boolean

        <System.ComponentModel.Category("Simulation")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(True)>
        Public Property ShowingFileDetails() As Boolean = True

        <System.ComponentModel.Category("Simulation")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(True)>
        Public Property ShowingFilePreview() As Boolean = True

#End Region

    End Class

End Namespace

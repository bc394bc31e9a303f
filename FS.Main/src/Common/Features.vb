' Holds the program's feature switches and numeric limits as shared state. Each Friend field
' carries the live value, and a matching shared read-only property exposes it. The properties
' cannot be assigned, so any change must come from code in the same assembly writing the Friend
' fields directly. Until then every switch is False, and the limits are 4 source items, 200 items
' and 1 pre-scan thread.
Namespace Common

    ''' <summary>
    ''' With MemberSerialization.OptIn, Json.NET serializes only members marked JsonProperty, and
    ''' none here is marked. The members are also Shared, which Json.NET skips by default.
    ''' </summary>
    <Newtonsoft.Json.JsonObject(MemberSerialization:=Newtonsoft.Json.MemberSerialization.OptIn), Xml.Serialization.XmlType("FS.Main.Common.Features")>
    Friend NotInheritable Class Features
        ''' <summary>
        ''' This is a Const fixed at compile time, whereas REGISTERED_PLUGIN_MINIMUM_VERSION below
        ''' is a plain shared field that code in the assembly can reassign.
        ''' </summary>
        Friend Const REGISTERED_PLUGIN_GUID As String = "0014DEE3-218B-4ACB-B989-92B97B466CAA"
        ''' <summary>
        ''' The feature switches default to False. Because these fields are Friend and writable,
        ''' they are the only place these settings can change, since none of the properties below
        ''' has a setter.
        ''' </summary>
        Friend Shared _automation As Boolean
        Friend Shared _multipleProfiles As Boolean
        Friend Shared _multipleDestinations As Boolean
        Friend Shared _deleteCopyMode As Boolean
        Friend Shared _sourceItemsImportExporting As Boolean
        Friend Shared _advancedProjectSettings As Boolean
        Friend Shared _profileTriggers As Boolean
        Friend Shared _jobs As Boolean
        Friend Shared _remoteProfiles As Boolean
        Friend Shared _overwriteRules As Boolean
        Friend Shared _whenComplete As Boolean
        Friend Shared _enterprise As Boolean
        ''' <summary>
        ''' Created once when the class is first used. The field is not ReadOnly, so it can be
        ''' replaced at run time.
        ''' </summary>
        Friend Shared REGISTERED_PLUGIN_MINIMUM_VERSION As New Version(4, 54, 0, 0)
        ''' <summary>
        ''' The item counts are ULong and the thread count is Integer. The initial values 4, 200 and
        ''' 1 are what the matching properties return until the fields are written.
        ''' </summary>
        Friend Shared _maximumSourceItems As ULong = 4
        Friend Shared _maximumItems As ULong = 200
        Friend Shared _maximumPreScanThreads As Integer = 1

        ''' <summary>
        ''' The ComponentModel attributes are metadata for tools such as a PropertyGrid. They do not
        ''' initialize anything, so the value 4 comes from the _maximumSourceItems initializer.
        ''' </summary>
        <ComponentModel.Category("")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(CSng(4))>
        Friend Shared ReadOnly Property MaximumSourceItems As ULong
            Get
                Return _maximumSourceItems
            End Get
        End Property

        <ComponentModel.Category("")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(CSng(200))>
        Friend Shared ReadOnly Property MaximumItems As ULong
            Get
                Return _maximumItems
            End Get
        End Property

        <ComponentModel.Category("")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(CInt(1))>
        Friend Shared ReadOnly Property MaximumPreScanThreads As Integer
            Get
                Return _maximumPreScanThreads
            End Get
        End Property

        <ComponentModel.Category("")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(False)>
        Friend Shared ReadOnly Property Automation As Boolean
            Get
                Return _automation
            End Get
        End Property

        <ComponentModel.Category("")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(False)>
        Friend Shared ReadOnly Property MultipleProfiles As Boolean
            Get
                Return _multipleProfiles
            End Get
        End Property

        <ComponentModel.Category("")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(False)>
        Friend Shared ReadOnly Property MultipleDestinations As Boolean
            Get
                Return _multipleDestinations
            End Get
        End Property

        <ComponentModel.Category("")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(False)>
        Friend Shared ReadOnly Property DeleteCopyMode As Boolean
            Get
                Return _deleteCopyMode
            End Get
        End Property

        ''' <summary>
        ''' Unlike its neighbours, this property has no ComponentModel attributes, so tools reading
        ''' them find no category, description or default for it.
        ''' </summary>
        Friend Shared ReadOnly Property SourceItemsImportExporting As Boolean
            Get
                Return _sourceItemsImportExporting
            End Get
        End Property

        <ComponentModel.Category("")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(False)>
        Friend Shared ReadOnly Property AdvancedProjectSettings As Boolean
            Get
                Return _advancedProjectSettings
            End Get
        End Property

        <ComponentModel.Category("")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(False)>
        Friend Shared ReadOnly Property ProfileTriggers As Boolean
            Get
                Return _profileTriggers
            End Get
        End Property

        <ComponentModel.Category("")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(False)>
        Friend Shared ReadOnly Property Jobs As Boolean
            Get
                Return _jobs
            End Get
        End Property

        ''' <summary>
        ''' Declared Public, but the containing class is Friend, so this property is still reachable
        ''' only from within this assembly, like the other members.
        ''' </summary>
        <ComponentModel.Category("")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(False)>
        Public Shared ReadOnly Property RemoteProfiles As Boolean
            Get
                Return _remoteProfiles
            End Get
        End Property

        <ComponentModel.Category("")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(False)>
        Friend Shared ReadOnly Property OverwriteRules As Boolean
            Get
                Return _overwriteRules
            End Get
        End Property

        <ComponentModel.Category("")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(False)>
        Friend Shared ReadOnly Property WhenComplete As Boolean
            Get
                Return _whenComplete
            End Get
        End Property

        ''' <summary>
        ''' Every getter, this one included, just returns its backing field. Reading has no side
        ''' effects and reflects the latest write to the Friend field.
        ''' </summary>
        <ComponentModel.Category("")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(False)>
        Friend Shared ReadOnly Property Enterprise As Boolean
            Get
                Return _enterprise
            End Get
        End Property

    End Class

End Namespace

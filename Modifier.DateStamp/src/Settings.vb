''' <summary>
''' Holds the options the plugin reads to choose a timestamp mode and, for each mode, which of the
''' creation, last-access and last-write times to act on. Preserve flags matter only in
''' PreserveDateTime mode. Change flags and their Value dates matter only in OverrideDateTime mode.
''' DateTimeOfProcessing uses none of them.
''' </summary>
Public Class Settings
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Enum DateTimeModes
        DateTimeOfProcessing
        PreserveDateTime
        OverrideDateTime
    End Enum

#Region " Metadata "
    ''' <summary>
    ''' Defaults to preserving original times. The DefaultValue attribute matches the initializer,
    ''' so property tools treat the initial mode as unchanged.
    ''' </summary>
    <ComponentModel.Category("")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(GetType(DateTimeModes), "PreserveDateTime")>
    Public Property DateTimeMode As DateTimeModes = DateTimeModes.PreserveDateTime

    ''' <summary>
    ''' All three preserve flags start enabled, so the default mode copies every timestamp.
    ''' </summary>
    <ComponentModel.Category("")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(True)>
    Public Property PreserveDateTime_LastCreated As Boolean = True

    <ComponentModel.Category("")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(True)>
    Public Property PreserveDateTime_LastAccessed As Boolean = True

    <ComponentModel.Category("")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(True)>
    Public Property PreserveDateTime_LastWritten As Boolean = True

    ''' <summary>
    ''' Change flags also start enabled, but they take effect only after the mode is switched to
    ''' override.
    ''' </summary>
    <ComponentModel.Category("")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(True)>
    Public Property ChangeDateTime_LastCreated As Boolean = True

    ''' <summary>
    ''' Date.Now is evaluated when a Settings instance is constructed, so the default override date
    ''' is that moment. None of the Value dates carries a DefaultValue attribute, since the value is
    ''' not a constant.
    ''' </summary>
    <ComponentModel.Category("")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    Public Property ChangeDateTime_LastCreatedValue As Date = Date.Now

    <ComponentModel.Category("")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(True)>
    Public Property ChangeDateTime_LastAccessed As Boolean = True

    <ComponentModel.Category("")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    Public Property ChangeDateTime_LastAccessedValue As Date = Date.Now

    <ComponentModel.Category("")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(True)>
    Public Property ChangeDateTime_LastWritten As Boolean = True

    <ComponentModel.Category("")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    Public Property ChangeDateTime_LastWrittenValue As Date = Date.Now

#End Region
End Class

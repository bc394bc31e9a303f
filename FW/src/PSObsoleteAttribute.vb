''' <summary>
''' Marks a member as obsolete from a framework version on: Mode tells what is planned for it and
''' Replacement names the member to use instead. A marker only: unlike ObsoleteAttribute it makes
''' the compiler give no warning.
''' </summary>
<AttributeUsage(AttributeTargets.All, Inherited:=False, AllowMultiple:=False)>
Public NotInheritable Class PSObsoleteAttribute
    Inherits Attribute

    ''' <summary>
    ''' What is planned for an obsolete member.
    ''' </summary>
    Public Enum ObsoleteMode
        PlanForRemoval
    End Enum

    Private ReadOnly _message As String
    Private ReadOnly _version As Version
    Private ReadOnly _mode As ObsoleteMode
    Private ReadOnly _replacement As String

    ''' <param name="message">Why the member is obsolete.</param>
    ''' <param name="major">Major part of the version the member is obsolete from.</param>
    ''' <param name="minor">Minor part of that version.</param>
    ''' <param name="build">Build part of that version.</param>
    ''' <param name="mode">What is planned for the member.</param>
    ''' <param name="replacement">The full name of the member to use instead.</param>
    Public Sub New(ByVal message As String, ByVal major As Integer, ByVal minor As Integer, ByVal build As Integer, ByVal mode As ObsoleteMode, ByVal replacement As String)
        _message = message
        _version = New Version(major, minor, build)
        _mode = mode
        _replacement = replacement
    End Sub

    Public ReadOnly Property Message As String
        Get
            Return _message
        End Get
    End Property

    Public ReadOnly Property Version As Version
        Get
            Return _version
        End Get
    End Property

    Public ReadOnly Property Mode As ObsoleteMode
        Get
            Return _mode
        End Get
    End Property

    Public ReadOnly Property Replacement As String
        Get
            Return _replacement
        End Get
    End Property

End Class

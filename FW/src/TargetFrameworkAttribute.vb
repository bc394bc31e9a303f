''' <summary>
''' Marks the lowest .NET Framework version a member was written for. It is a marker only:
''' nothing reads it at run time.
''' </summary>
<AttributeUsage(AttributeTargets.All, Inherited:=False, AllowMultiple:=False)>
Public NotInheritable Class TargetFrameworkAttribute
    Inherits Attribute

    Private ReadOnly _framework As Framework

    Public Sub New(ByVal framework As Framework)
        _framework = framework
    End Sub

    ''' <summary>
    ''' The version given to the attribute.
    ''' </summary>
    Public ReadOnly Property Framework As Framework
        Get
            Return _framework
        End Get
    End Property

End Class

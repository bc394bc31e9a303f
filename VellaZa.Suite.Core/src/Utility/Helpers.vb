Imports System.Xml.Serialization

Namespace Utility
''' <summary>
''' Provides generic utility functions and wrappers.
''' </summary>
<XmlType("Utility.Helpers")> Public Class Helpers
    Private Shared _random As Random = New Random

    ''' <summary>
    ''' Provides standard randomness for common use.
    ''' </summary>
    Public Shared ReadOnly Property Random As Random
        Get
            Return _random
        End Get
    End Property

    ''' <summary>
    ''' Creates a new <see cref="Random"/> seed.
    ''' </summary>
    Public Shared Function NewRandomGenerator() As Random
        ' Replaces the shared instance, so later reads of Random return this new generator instead
        ' of the earlier one.
        _random = New Random
        Return _random
    End Function
End Class
End Namespace

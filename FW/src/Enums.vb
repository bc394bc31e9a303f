#Region "Global Enums"

''' <summary>
''' .NET Framework versions, named by their number: _20 is version 2.0.
''' </summary>
Public Enum Framework
    _20
End Enum

#End Region

Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace ExtensionMethods
    ''' <summary>
    ''' Advanced hides the module from member lists unless advanced members are shown.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.ExtensionMethods.VersionExtensions")>
    Public Module VersionExtensions

#Region "Version: IsGreaterThan"

        ''' <summary>
        '''     Determines whether the specified <see cref="Version"/> is greater than the given <paramref name="value"/>.
        ''' </summary>
        ''' <param name="version">The <see cref="Version"/> instance.</param>
        ''' <param name="value">The <see cref="Version"/> to compare to.</param>
        ''' <returns><c>true</c> if <paramref name="version"/> is greater than <paramref name="value"/>; otherwise <c>false</c>.</returns>
        <Runtime.CompilerServices.Extension()>
        Public Function IsGreaterThan(ByVal version As Version, ByVal value As Version) As Boolean
            ' Nothing is never greater than anything, the opposite case of IsLesserThan.
            Return If(version Is Nothing, False, version > value)
        End Function
#End Region

#Region "Version: IsLesserThan"

        ''' <summary>
        '''     Determines whether the specified <see cref="Version"/> is less than the given <paramref name="value"/>.
        ''' </summary>
        ''' <param name="version">The <see cref="Version"/> instance.</param>
        ''' <param name="value">The <see cref="Version"/> to compare to.</param>
        ''' <returns><c>true</c> if <paramref name="version"/> is less than <paramref name="value"/>; otherwise <c>false</c>.</returns>
        <Runtime.CompilerServices.Extension()>
        Public Function IsLesserThan(ByVal version As Version, ByVal value As Version) As Boolean
            ' Nothing counts as lower than any value, so IsLesserThan(Nothing, Nothing) is True.
            Return If(version Is Nothing, True, version < value)
        End Function
#End Region

#Region "Version: TrimZeroesToString"

        ''' <summary>
        '''     Converts the specified <see cref="Version"/> to its string form without trailing zero components.
        ''' </summary>
        ''' <param name="value">The <see cref="Version"/> instance.</param>
        ''' <returns>A formatted <see cref="Version"/> representation.</returns>
        <Runtime.CompilerServices.Extension()>
        Public Function TrimZeroesToString(ByVal value As Version) As String
            If value Is Nothing Then
                Throw New ArgumentNullException(NameOf(value), String.Format("{0} is null (Nothing in Visual Basic).", NameOf(value)))
            Else
                Dim formatted As String = value.ToString()
                While formatted.Length >= 2 AndAlso formatted.EndsWith(".0", StringComparison.OrdinalIgnoreCase)
                    formatted = formatted.Substring(0, formatted.Length - 2)
                End While
                Return formatted
            End If
        End Function
#End Region

#Region "Version: IsEmpty"

        ''' <summary>
        '''     Determines whether the specified <see cref="Version"/> is empty.
        ''' </summary>
        ''' <param name="version">The <see cref="Version"/> instance.</param>
        ''' <returns><c>true</c> if <paramref name="version"/> is empty; otherwise <c>false</c>.</returns>
        <Runtime.CompilerServices.Extension()>
        Public Function IsEmpty(ByVal version As Version) As Boolean
            Return If(version Is Nothing, True, version.Major = 0 AndAlso version.Minor = 0 AndAlso version.Build = 0 AndAlso version.Revision = 0)
        End Function
#End Region

#Region "Version: IsNotEmpty"

        ''' <summary>
        '''     Determines whether the specified <see cref="Version"/> is not empty.
        ''' </summary>
        ''' <param name="version">The <see cref="Version"/> instance.</param>
        ''' <returns><c>true</c> if <paramref name="version"/> is not empty; otherwise <c>false</c>.</returns>
        <Runtime.CompilerServices.Extension()>
        Public Function IsNotEmpty(ByVal version As Version) As Boolean
            ' There is no Nothing branch here, unlike IsEmpty, so callers must pass an instance;
            ' 0.0 returns True because its unset parts are -1.
            Return (version.Major <> 0 OrElse version.Minor <> 0 OrElse version.Build <> 0 OrElse version.Revision <> 0)
        End Function
#End Region

    End Module
End Namespace

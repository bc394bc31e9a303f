Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FW.ExtensionMethods

Namespace Utility

''' <summary>
''' Gives access to methods and properoties useful for selecting random values and items.
''' </summary>
<XmlType("VellaZa.Framework.Utility.Randomisation")>
Public NotInheritable Class Randomisation

#Region "Random Number Generation"

    ''' <summary>
    ''' One generator is shared by every method in this class. System.Random is not thread-safe, so
    ''' concurrent callers need their own locking.
    ''' </summary>
    Private Shared _random As New Random

    ''' <summary>
    ''' Generates or retrieves the random number generator.
    ''' </summary>
    Public Shared ReadOnly Property Random As Random
        Get
            ' Returns the current shared instance, which NewRandomGenerator can replace at any
            ' time.
            Return _random
        End Get
    End Property

    ''' <summary>
    ''' Creates a new random number generator.
    ''' </summary>
    ''' <remarks>Generating a new instance of the random number generator between calls of random
    ''' number generation may be more efficient.</remarks>
    Public Shared Function NewRandomGenerator() As Random
        ' Replaces the shared instance, so every later call of every method in this class draws
        ' from the new generator.
        _random = New Random
        Return _random
    End Function

    ''' <summary>
    ''' Generates a random long value within a specified positive range.
    ''' </summary>
    ''' <param name="minimum">The smallest value, this must be less than <paramref name="maximum"/>.</param>
    ''' <param name="maximum">The largest value, this must be greater than <paramref name="minimum"/>.</param>
    ''' <returns>A long value that is randomly selected within the range defined by <paramref name="minimum"/>, the lower inclusive bound, and <paramref name="maximum"/>, the excusive "upper" bound.</returns>
    Public Shared Function NextLong(ByVal minimum As Long, ByVal maximum As Long) As Long
        ' Equal bounds are rejected too, because the upper bound is exclusive and the range would
        ' be empty.
        If maximum <= minimum Then
            Throw New ArgumentOutOfRangeException(NameOf([maximum]), String.Format("{0} must be > {1}!", NameOf([maximum]), NameOf([minimum])))
        End If

        ' Width of the range; rand Mod ulongdiff later yields 0 to ulongdiff - 1.
        Dim ulongdiff As ULong = CULng(maximum - minimum)
        Dim rand As ULong

        ' Rolls are redrawn until they fall at or below a threshold chosen so that threshold + 1
        ' values are accepted, an exact multiple of ulongdiff, which makes every remainder equally
        ' likely. For ulongdiff = 3, ULong.MaxValue Mod 3 is 0, the threshold is ULong.MaxValue -
        ' 1, and only ULong.MaxValue is rerolled. For ulongdiff = 2, nothing is rerolled.
        Do
            ' Get Random bytes.
            Dim buf(7) As Byte
            ' Eight random bytes give one uniformly distributed 64-bit value.
            _random.NextBytes(buf)

            ' [Try to reduce modulo bias]
            '   Modulo bias will arise when using the remainder
            '   (Commonly: rand % max) operator as well as the much
            '   less commonly used genuine modulus (Commonly:
            '   ((rand % max) + diff) % max) operator.
            '   However isolate the first element of the modulus
            '   (Which will cause a modulo bias) and re - roll
            '   within our divisor range.
            rand = BitConverter.ToUInt64(buf, 0)
        Loop While rand > ULong.MaxValue - ((ULong.MaxValue Mod ulongdiff) + 1) Mod ulongdiff

        ' Need % ulongdiff to put it within range.
        Return CLng(rand Mod ulongdiff) + minimum
    End Function

    ''' <summary>
    ''' Generates a random long value less than the specified maximum value.
    ''' </summary>
    ''' <param name="maximum">The largest value, this must be positive.</param>
    ''' <returns>A long value that is randomly selected within the range defined by 0 (zero) as the lower inclusive bound, and <paramref name="maximum"/>, the excusive "upper" bound.</returns>
    Public Shared Function NextLong(ByVal maximum As Long) As Long
        ' Follows the rules of the two-argument form, so maximum must be at least 1.
        Return NextLong(0, maximum)
    End Function

    ''' <summary>
    ''' Generates a random long value.
    ''' </summary>
    Public Shared Function NextLong() As Long
        ' The upper bound is exclusive, so results run from 0 to Long.MaxValue - 2.
        Return NextLong(0, Long.MaxValue - 1)
    End Function
#End Region

#Region "Extension Methods"

    ''' <summary>
    ''' Generates a random string.
    ''' </summary>
    ''' <param name="length">The number of characters in the string.</param>
    ''' <param name="limited">The range of possible characters.</param>
    ''' <returns></returns>
    Public Shared Function RandomString(length As Integer, limited As Boolean) As String

        If length = 0 Then Throw New ArgumentNullException(NameOf([length]), String.Format("{0} needs to be a positive integer.", NameOf([length])))

        Dim builder As New System.Text.StringBuilder

        ' Random.Next excludes max, so character codes run from 33 to 124 by default and from 65
        ' to 89 when limited.
        Dim min As Integer = If(limited = False, 33, 65)
        Dim max As Integer = If(limited = False, 125, 90)
        For index As Integer = 1 To length
            builder.Append(Chr(Random.Next(min, max)))
        Next

        Return builder.ToString
    End Function

    ''' <summary>
    ''' Generates a random string.
    ''' </summary>
    ''' <param name="length">The number of characters in the string.</param>
    ''' <returns></returns>
    Public Shared Function RandomString(length As Integer) As String
        ' Uses the wider, unlimited character range.
        Return RandomString(length, False)
    End Function
#End Region

#Region "Item selection"

    ''' <summary>
    ''' Selects randomly a string between the two parameters.
    ''' </summary>
    ''' <param name="value">The strings to pick from.</param>
    ''' <param name="splitOn">The separator for the text, which defaults to the new-line character (\r\n).</param>
    ''' <param name="encodeLineFeeds">The string to represent any new-line characters to avoid irregular length randomness.</param>
    ''' <returns>A single string value randomly picked from the array delimited by <paramref name="splitOn"/>.</returns>
    Public Shared Function Pick(value As String, Optional splitOn As String = vbCrLf, Optional encodeLineFeeds As String = "|") As String

        If value.IsEmpty(True) Then Throw New ArgumentNullException(NameOf([value]), "Parameter array must contain at least one element.")
        If value.Contains(splitOn) = False Then Throw New ArgumentException(String.Format("The parameter does not contain multiple elements that have been delimited by the specified {0} parameter.", splitOn), NameOf([value]))

        ' Empty entries are dropped, so consecutive separators do not add blank picks.
        Dim selection As String() = value.Split({splitOn}, StringSplitOptions.RemoveEmptyEntries)

        Dim index As Integer = Random.Next(0, selection.Length)
        ' The placeholder is turned back into line breaks only after picking, so an entry can hold
        ' line breaks without being split. With the defaults, "a|b" + vbCrLf + "c" returns either
        ' "a", NewLine, "b" or "c".
        Return selection(index).Replace(encodeLineFeeds, Environment.NewLine)
    End Function

    ''' <summary>
    ''' Selects randomly a value between the two parameters.
    ''' </summary>
    ''' <param name="values">The values to pick from.</param>
    ''' <returns>A single value randomly picked from the array.</returns>
    Public Shared Function Pick(Of T)(ParamArray values As T()) As T

        If values.IsEmpty Then Throw New ArgumentNullException(NameOf([values]), "Parameter array must contain at least one element.")

        ' Next excludes the upper bound, so the index runs from 0 to values.Length - 1.
        Dim index As Integer = Random.Next(0, values.Length)
        Return values(index)
    End Function

    ''' <summary>
    ''' Selects randomly an item from the array. The probability of the chance of selection relies on the frequency prorpery of the array.
    ''' </summary>
    Public Shared Function Pick() As ItemFrequency
        Throw New NotImplementedException("Pick hasn't been written yet, sorry!")
    End Function

    ''' <summary>
    ''' Represents an item with a corresponding possibility (weight) property.
    ''' </summary>
    <XmlType("VellaZa.Framework.Utility.Randomisation.ItemFrequency")>
    Public Class ItemFrequency

        Public Sub New(name As String, frequency As Double, data As Object)
            Me.Name = name
            Me.Frequency = frequency
            Me.Data = data
        End Sub

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to rebuild instances.
        ''' </summary>
        Public Sub New()

        End Sub

        Private _Name As String
        ''' <summary>
        ''' XmlSerializer leaves out a member equal to its DefaultValue, so an empty Name is not
        ''' written.
        ''' </summary>
        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue("")>
        Public Property Name As String
            Get
                Return _Name
            End Get

            Set(ByVal value As String)
                _Name = value

            End Set
        End Property

        Private _Frequency As Double
        ''' <summary>
        ''' Defines how probable it is that this item will be picked.
        ''' </summary>
        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(0.0R)>
        Public Property Frequency As Double
            Get
                Return _Frequency
            End Get
            Set(ByVal value As Double)
                _Frequency = value

            End Set
        End Property

        Private _Data As Object
        <Category("")>
        <Description("")>
        <Browsable(True)>
        Public Property Data As Object
            Get
                Return _Data
            End Get
            Set(ByVal value As Object)
                _Data = value
            End Set
        End Property

        ''' <summary>
        ''' Do not use.
        ''' </summary>
        <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
        <Browsable(False)>
        Public Function ShouldSerializeData() As Boolean
            ' This follows the ShouldSerialize naming pattern, so XmlSerializer and the property
            ' grid omit Data when it is Nothing.
            Return _Data IsNot Nothing
        End Function
    End Class
#End Region

End Class
End Namespace

#If Not FRAMEWORK_EXCLUDE Then
Imports System.Drawing
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FW.ExtensionMethods

<XmlType("VellaZa.Framework.Math")> _
Public NotInheritable Class Math
    Public Shared ReadOnly Property Random As New System.Random()

    ''' <summary>
    ''' Integer mean of the values. An empty list is rejected with ArgumentNullException.
    ''' </summary>
    Public Shared Function MeanAverage(ByVal values As List(Of Long)) As Long
        If values.IsEmpty() Then
            Throw New ArgumentNullException("values", $"{NameOf(values)} parameter cannot be null (Nothing in Visual Basic) or empty.")
        End If
        Dim meanAvg As Long, accumulation As Long

        For Each value As Long In values

            accumulation += value

        Next

        ' Integer division truncates toward zero, so {1, 2} gives 1 and {-1, -2} gives -1.
        meanAvg = accumulation \ values.Count

        Return meanAvg

    End Function

    ''' <summary>
    ''' Array overload with the same truncating result as the list version. A single element is
    ''' returned as is.
    ''' </summary>
    Public Shared Function MeanAverage(ByVal values() As Long) As Long
        If values.IsEmpty() Then
            Throw New ArgumentNullException("values", $"{NameOf(values)} parameter cannot be null (Nothing in Visual Basic) or empty.")
        End If
        Dim meanAvg As Long, accumulation As Long

        If values.Length = 0 Then
            Return 0

        ElseIf values.Length = 1 Then
            Return values(0)

        End If

        For Each value As Long In values

            accumulation += value

        Next

        meanAvg = accumulation \ values.Length

        Return meanAvg
    End Function
    ''' <summary>
    ''' Calculates the distance between two arbitrary points as the hypotenuse of a right triangle.
    ''' </summary>
    ''' <param name="point1"><see cref="Point"/> that contains the arbitrary 2D point <c>A</c> of the triangle.</param>
    ''' <param name="point2"><see cref="Point"/> that contains the arbitrary 2D point <c>B</c> of the triangle.</param>
    ''' <returns>A <see cref="Double">Double</see> value that contains the distance in pixels, rounded to a whole number, using the Pythagorean formula:
    ''' <para><c>D = SQRT [(x2-x1)2 + (y2-y1)2]</c></para>
    ''' </returns>
    Public Shared Function DistanceBetweenPoints(point1 As Point, point2 As Point) As Double

        ' Calculate the distance between the given points
        Dim dx, dy As Integer
        dx = point2.X - point1.X
        dy = point2.Y - point1.Y

        ' The squares are summed in Integer arithmetic before the conversion to Double, so
        ' that sum must fit in Integer. CInt rounds half to even, which means the returned
        ' Double is always whole: (0,0) to (3,4) gives 5, and (0,0) to (1,1) gives 1.
        Return CInt(System.Math.Sqrt(CDbl((dx * dx) + (dy * dy))))
    End Function
    ''' <summary>
    ''' Ensures the value passed lies between two arbitrary values.
    ''' </summary>
    ''' <param name="value">The value to be checked.</param>
    ''' <param name="min">The lower bound of the range.</param>
    ''' <param name="max">The upper bound of the range.</param>
    ''' <returns>The value passed as parameter if it lies within the range; otherwise <paramref name="min"/> when the value is
    ''' less than <paramref name="min"/>, or <paramref name="max"/> when the value is greater than <paramref name="max"/>.</returns>
    Public Shared Function EnsureBetween(ByVal value As Integer, ByVal min As Integer, ByVal max As Integer) As Integer
        ' The lower bound is checked first. With min greater than max, anything below min
        ' returns min and everything else returns max; for example, min 10, max 5 and value 7
        ' gives 10.
        If (value < min) Then
            Return min
        End If
        If (value > max) Then
            Return max
        End If
        Return value
    End Function
    ''' <summary>
    ''' Calculates the position of an arbitrary picture within a container rectangle.
    ''' </summary>
    ''' <param name="containerRectangle">
    ''' A <see cref="Rectangle"/> containing the <see cref="Rectangle.Width">width</see> and <see cref="Rectangle.Height">height</see>
    ''' in pixels of the area that encloses the <paramref name="image"/>.
    ''' </param>
    ''' <param name="image">An <see cref="Image"/> whose size is used to compute its position.</param>
    ''' <param name="position">A <see cref="ContentAlignment"/> value indicating what position to return.</param>
    ''' <returns>A <see cref="Point"/> containing the position in pixels of the <paramref name="image"/> within the borders of the 
    ''' <paramref name="containerRectangle"/>.</returns>
    ''' <exception cref="ArgumentNullException">Thrown when <paramref name="image"/> is <see langword="null"/> 
    ''' (<see langword="Nothing"/> in <see langword="Visual Basic"/>).
    ''' </exception>
    Friend Shared Function CalculatePosition(ByVal containerRectangle As Rectangle, ByVal image As Image, ByVal position As ContentAlignment, Optional paddingHorizontal As Integer = 0, Optional paddingVertical As Integer = 0) As Point
        If image Is Nothing Then
            Throw New ArgumentNullException("image", "Parameter cannot be null (Nothing in Visual Basic).")
        End If

        ' Only the image's width and height are used, so the rectangle is placed at the
        ' origin.
        Return CalculatePosition(containerRectangle, New Rectangle(0, 0, image.Width, image.Height), position,
                         paddingHorizontal, paddingVertical)
    End Function

#Region "Points"
    ''' <summary>
    ''' Calculates the position of an arbitrary rectangular object within a container rectangle.
    ''' </summary>
    ''' <param name="containerRectangle">
    ''' A <see cref="Rectangle"/> containing the <see cref="Rectangle.Width">width</see> and <see cref="Rectangle.Height">height</see>
    ''' in pixels of the area that encloses the <paramref name="rectangle"/>.
    ''' </param>
    ''' <param name="rectangle">A <see cref="Rectangle"/> whose size is used to compute its position.</param>
    ''' <param name="position">A <see cref="ContentAlignment"/> value indicating what position to return.</param>
    ''' <returns>A <see cref="Point"/> containing the position in pixels of the <paramref name="rectangle"/> within the borders of the 
    ''' <paramref name="containerRectangle"/>.</returns>
    ''' <exception cref="ArgumentOutOfRangeException">Thrown when <see cref="System.Drawing.Rectangle.Width" /> or <see cref="System.Drawing.Rectangle.Height" /> of parameter 
    ''' <paramref name="containerRectangle"/> is equal to zero <c>0</c>.
    ''' </exception>
    Friend Shared Function CalculatePosition(ByVal containerRectangle As Rectangle, ByVal rectangle As Rectangle, ByVal position As ContentAlignment, Optional paddingHorizontal As Integer = 0, Optional paddingVertical As Integer = 0) As Point
        ' Only zero is rejected; negative sizes pass through. Both rectangles contribute only
        ' their sizes, so the result is relative to the container's top-left corner, not its
        ' Location.
        If (containerRectangle.Width = 0) Then
            Throw New ArgumentOutOfRangeException(NameOf(Rectangle.Width), String.Format("{0} cannot have a Width of zero.", NameOf(containerRectangle)))
        End If
        If (containerRectangle.Height = 0) Then
            Throw New ArgumentOutOfRangeException(NameOf(Rectangle.Height), String.Format("{0} cannot have a Height of zero.", NameOf(containerRectangle)))
        End If
        Dim returnX As Integer, returnY As Integer
        ' Alignments with no case here, such as TopLeft, keep 0 for both coordinates. Left
        ' alignments keep X at 0, and Top alignments keep Y at 0.
        Select Case position

            ' Centering halves each size separately with integer division. A container width
            ' of 101 and a width of 50 give 50 - 25 = 25.
            Case ContentAlignment.TopCenter : returnX = (containerRectangle.Width \ 2) - (rectangle.Width \ 2)

            Case ContentAlignment.TopRight : returnX = containerRectangle.Width - rectangle.Width

            Case ContentAlignment.MiddleLeft : returnY = (containerRectangle.Height \ 2) - (rectangle.Height \ 2)

            Case ContentAlignment.MiddleCenter : returnX = (containerRectangle.Width \ 2) - (rectangle.Width \ 2)
                returnY = (containerRectangle.Height \ 2) - (rectangle.Height \ 2)

            Case ContentAlignment.MiddleRight : returnX = containerRectangle.Width - rectangle.Width
                returnY = (containerRectangle.Height \ 2) - (rectangle.Height \ 2)

            ' Bottom alignments sit flush with the bottom edge. A container height of 100 and a
            ' height of 20 give 80.
            Case ContentAlignment.BottomLeft : returnY = (containerRectangle.Height - rectangle.Height)

            Case ContentAlignment.BottomCenter : returnX = (containerRectangle.Width \ 2) - (rectangle.Width \ 2)
                returnY = (containerRectangle.Height - rectangle.Height)

            Case ContentAlignment.BottomRight : returnX = containerRectangle.Width - rectangle.Width
                returnY = (containerRectangle.Height - rectangle.Height)

        End Select

        ' Comparing to Nothing compares to 0, so only nonzero padding is added. Padding can
        ' move the result outside the container.
        If (Not (paddingHorizontal = Nothing)) Then

            returnX += paddingHorizontal

        End If

        If (Not (paddingVertical = Nothing)) Then

            returnY += paddingVertical

        End If

        Return New Point(returnX, returnY)

    End Function

#End Region

End Class

#End If

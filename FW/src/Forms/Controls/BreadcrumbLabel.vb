' Draws a path as a row of separate segments inside a label and reports which segment the user
' clicks or hovers over. Setting Path or PathSeparator rebuilds the PathItem list, where each item
' holds its own fragment and the cumulative path up to it. OnPaint then lays the segments out from
' left to right and stores each one's hit rectangle, and the click and mouse-move handlers test
' the pointer against those rectangles. The mouse handlers keep each item's hover flag and the
' last hovered item up to date; that item sets the tooltip, and the hovered segment is left
' undrawn. When the path is empty, the cue banner is drawn instead.
Imports System.ComponentModel
Imports System.IO
Imports FW.ExtensionMethods

Namespace Forms.Controls
<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.BreadcrumbLabel")>
<DefaultProperty("PathSeparator")>
<DefaultEvent("BreadcrumbClicked")>
Public Class BreadcrumbLabel : Inherits Label

    ' Custom event that is raised when a user clicks on the breadcrumb system,
    ' this event provides the information about which part of the
    ' path they clicked on.
    Public Event BreadcrumbClicked(sender As Object, e As BreadcrumbClickedEventArgs)
    Public Event BreadcrumbHover(sender As Object, e As BreadcrumbClickedEventArgs)

    ''' <summary>
    ''' Item last reported through BreadcrumbHover, or Nothing when the pointer is over no segment;
    ''' assign it through LastHoveredEventItem so the tooltip follows.
    ''' </summary>
    Private _lastHoveredEventItem As PathItem

    Private _path As String = ""
    ''' <summary>
    ''' Rect values stay at their empty default until OnPaint fills them in, so click and hover
    ''' tests find no match before the first paint after a rebuild.
    ''' </summary>
    Private _pathItems As List(Of PathItem)
    Private _pathSeparator As Char = System.IO.Path.DirectorySeparatorChar

    Private _Text As String = ""
    Private _cueBanner As String = ""

    Public Sub New()

        InitializeComponent()

        ' Custom painting with double buffering, because every mouse move calls Invalidate and
        ' redraws all segments.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or
                 ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or
                 ControlStyles.SupportsTransparentBackColor, True)

        If Not DesignMode Then
            _pathItems = New List(Of PathItem)(16)
        End If
    End Sub

    Private Property LastHoveredEventItem As PathItem
        Get
            Return _lastHoveredEventItem
        End Get

        Set
            ' The tooltip shows the hovered item's full path and is cleared when no item is
            ' hovered.
            _lastHoveredEventItem = Value
            If LastHoveredEventItem IsNot Nothing Then
                ToolTip.SetToolTip(Me, LastHoveredEventItem.FullPath)
            Else
                ToolTip.SetToolTip(Me, "")
            End If
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        ' With no path there are no segments to lay out, so only the banner, if any, is drawn at
        ' the origin.
        If _path.IsEmpty(True) Then
            If _cueBanner.IsNotEmpty() Then
                TextRenderer.DrawText(e.Graphics, _cueBanner, Font, New Point(0, 0),
                                      ForeColor, TextFormatFlags.WordEllipsis Or TextFormatFlags.SingleLine)
            End If
            Return
        End If

        ' Hit rectangles are trimmed by this margin: 7 for inner segments and 3 for the last one.
        Dim margin = 7

        Dim runningAccumulation As Integer
        For Each item As PathItem In _pathItems

            Dim itemText As String = item.Path

            ' Inner segments get a trailing backslash for display, whatever PathSeparator is set
            ' to; "C:\" already ends in one and is left as is.
            If Not item Is _pathItems(_pathItems.Count - 1) Then
                If Not item.Path.EndsWith("\", StringComparison.OrdinalIgnoreCase) Then
                    itemText += "\"
                End If
            Else
                margin = 3
            End If

            Dim openTagSize As Size = TextRenderer.MeasureText(itemText, Font, e.ClipRectangle.Size,
                                                       TextFormatFlags.NoPrefix Or TextFormatFlags.WordEllipsis Or TextFormatFlags.SingleLine)

            ' No need to draw the text if the user is entering their mouse into it
            ' since it will draw their tooltip on top of it.
            If Not item.IsMouseOver Then

                TextRenderer.DrawText(e.Graphics, itemText, Font, New Rectangle(runningAccumulation, 0, Width, Height), ForeColor,
                                      TextFormatFlags.NoPrefix Or TextFormatFlags.WordEllipsis Or TextFormatFlags.SingleLine)
            End If

            ' Worked example: if "C:\" measures 30 wide, its Rect spans x 0 to 23 and the next
            ' segment starts at 23. Its own Rect then begins exactly where this one ends.
            item.Rect = New Rectangle(runningAccumulation, 0, openTagSize.Width - margin, openTagSize.Height)
            runningAccumulation += openTagSize.Width - 7
        Next item
    End Sub

    Private Sub BreadcrumbLabel_Click(sender As Object, e As EventArgs) Handles Me.Click
        ' Click supplies no coordinates, so the pointer's screen position is read and converted to
        ' client coordinates.
        Dim loc = PointToClient(MousePosition)

        For Each item As PathItem In _pathItems
            If item.Rect.Contains(loc) Then
                ' The args receive the full path as Path and the segment text as PathFragment. The
                ' first item that contains the point wins.
                RaiseEvent BreadcrumbClicked(Me, New BreadcrumbClickedEventArgs(item.FullPath, item.Path))
                Exit For
            End If
        Next item
    End Sub

    Private Sub BreadcrumbLabel_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        Dim mouseOverAtleastOne As Boolean

        For i = _pathItems.Count - 1 To 0 Step -1

            Dim item As PathItem = _pathItems(i)

            ' Rectangle.Contains excludes the right edge, so two adjacent rectangles that touch
            ' never both claim the same point.
            item.IsMouseOver = item.Rect.Contains(e.Location)

            If item.IsMouseOver Then mouseOverAtleastOne = True

            ' This section ensures that we can detect entry into a 'last hovered' item.
            ' It also ensures that we coalesce messages (you will find that the mouse entry
            ' event silently fails as well when the state cannot be changed on the control).

            If LastHoveredEventItem IsNot Nothing Then
                ' We've hit one and it's not the same one we sent before 
                ' (you can check the path of the current item with the referenced item 
                ' to see why it has to be an equality check and yet not the same object.)
                If item.IsMouseOver AndAlso Not LastHoveredEventItem.Equals(item) Then
                    ' PathItem does not override Equals, so this compares references. The event
                    ' fires only when the pointer moves onto a different item object.
                    LastHoveredEventItem = item
                    ' Here the fragment is passed first and the full path second, so in hover
                    ' events the args' Path holds the fragment.
                    RaiseEvent BreadcrumbHover(Me, New BreadcrumbClickedEventArgs(LastHoveredEventItem.Path, LastHoveredEventItem.FullPath))
                End If
            ElseIf item.IsMouseOver Then
                ' For initialization of the item. Report the first item hovered too!
                LastHoveredEventItem = item
                RaiseEvent BreadcrumbHover(Me, New BreadcrumbClickedEventArgs(LastHoveredEventItem.Path, LastHoveredEventItem.FullPath))
            End If

        Next i

        ' So we can tell when the mouse goes outside of one. Handy.
        If Not mouseOverAtleastOne Then
            ' The pointer is in a gap or past the last segment, so the tooltip is cleared and the
            ' next segment entered fires a hover event again.
            LastHoveredEventItem = Nothing
        End If

        ' The repaint hides the newly hovered segment's text and redraws the one just left.
        Invalidate()
    End Sub

    Private Sub BreadcrumbLabel_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        For Each item As PathItem In _pathItems
            item.IsMouseOver = False
        Next item

        ' Leaving the control resets every hover flag, so no segment stays hidden after the
        ' repaint.
        LastHoveredEventItem = Nothing
        Invalidate()
    End Sub

    <Category("Behavior")>
    <DefaultValue("")>
    <Description("")>
    <Browsable(True)>
    Public Property Path As String
        Get
            Return _path
        End Get
        Set
            _path = Value
            ' The items are rebuilt at once, but their hit rectangles are filled in only by the
            ' repaint that Invalidate requests.
            CreatePathItems()
            Invalidate()
        End Set
    End Property

    <Category("Behavior")>
    <DefaultValue("\"c)>
    <Description("")>
    <Browsable(True)>
    Public Property PathSeparator As Char
        Get
            Return _pathSeparator
        End Get
        Set
            _pathSeparator = Value
            CreatePathItems()
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Overloads ReadOnly Property Text As String
        Get
            Return _Text
        End Get
    End Property

    <Category("Appearance")>
    <DefaultValue("")>
    <Description("")>
    <Browsable(True)>
    Public Property CueBanner As String
        Get
            Return _cueBanner
        End Get
        Set
            _cueBanner = Value
            ' The banner is drawn only while the path is empty, so no repaint is needed otherwise.
            If _path.IsEmpty(True) Then Invalidate()
        End Set
    End Property

    Private Sub CreatePathItems()
        _pathItems.Clear()
        If Not _path.IsEmpty(True) Then
            ' Empty entries are dropped; with separator "\", "C:\\Data\Docs" gives "C:", "Data"
            ' and "Docs". Leading separators therefore vanish from the full paths too.
            Dim split = _path.Split(New Char() {_pathSeparator}, StringSplitOptions.RemoveEmptyEntries)

            If Not split.IsEmpty() Then
                Dim fullPath As String = ""

                For Each item As String In split
                    ' The full path is always joined with backslashes: "C:\", then "C:\Data\",
                    ' then "C:\Data\Docs\".
                    fullPath += String.Format("{0}\", item)

                    ' A drive segment such as "C:" is shown as "C:\", but its full path is
                    ' unchanged.
                    If item.EndsWith(":", StringComparison.OrdinalIgnoreCase) Then
                        item = item + "\"
                    End If

                    _pathItems.Add(New PathItem(item, fullPath))
                Next item
            End If
        End If
    End Sub

    <EditorBrowsable(EditorBrowsableState.Advanced), System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.BreadcrumbLabel.PathItem")>
    Public Class PathItem
        ''' <summary>
        ''' One segment: its display text, its cumulative path, and the hit rectangle and hover flag
        ''' that are written by OnPaint and the mouse handlers.
        ''' </summary>
        Public Sub New(path As String, fullPath As String)
            Me.Path = path
            Me.FullPath = fullPath
        End Sub

        Public Overrides Function ToString() As String
            If Path.IsNotEmpty() Then
                Return Path
            End If

            Return ""
        End Function

        Public Property Path As String
        Public Property FullPath As String
        Public Property Rect As Rectangle
        Public Property IsMouseOver As Boolean
    End Class

    <EditorBrowsable(EditorBrowsableState.Advanced), System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.BreadcrumbLabel.BreadcrumbClickedEventArgs")>
    Public Class BreadcrumbClickedEventArgs : Inherits EventArgs
        ''' <summary>
        ''' Used by both BreadcrumbClicked and BreadcrumbHover, which pass their two values in
        ''' opposite order.
        ''' </summary>
        Public Sub New(path As String, pathFragment As String)
            _path = path
            _pathFragment = pathFragment
        End Sub

        ''' <summary>
        ''' Falls back to the type name when the path is empty.
        ''' </summary>
        Public Overloads Overrides Function ToString() As String
            If _path.IsNotEmpty() Then
                Return _path
            End If

            Return MyBase.ToString()
        End Function

        Private _path As String = ""
        Private _pathFragment As String = ""

        Public ReadOnly Property Path As String
            Get
                Return _path
            End Get
        End Property

        Public ReadOnly Property PathFragment As String
            Get
                Return _pathFragment
            End Get
        End Property
    End Class

End Class
End Namespace

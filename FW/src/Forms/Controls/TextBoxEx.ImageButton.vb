' Implements the clickable image that a TextBoxEx hosts at its right edge. Each ImageButton wraps
' a hand-cursor PictureBox and keeps two images: the full image and a faded copy built from
' ImageOpacity. It swaps between them as the mouse enters and leaves. The owning TextBoxEx links
' itself through _parent, positions the PictureBox from imageWidth, imageHeight and Padding, and
' receives clicks through RaiseButtonClicked. Enabling and ToolTip registration read _parent, so
' they take real effect only after the owner is linked, while Image and ImageOpacity work on the
' PictureBox alone.
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Forms.Controls

Partial Public Class TextBoxEx

    ''' <summary>
    '''   Embedded PictureBox to simulate a TextBox-based button.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.TextBoxEx.ImageButton")>
    Public Class ImageButton
        ''' <summary>
        ''' Starts True because UpdateImageButtons lays out only enabled buttons.
        ''' </summary>
        Private _enabled As Boolean = True

        ''' <summary>
        ''' Every other constructor chains here first, so the PictureBox already exists when Image
        ''' is assigned and receives the idle image at once.
        ''' </summary>
        Public Sub New()
            PictureBox = New PictureBox() With {.Cursor = Cursors.Hand}
        End Sub

        Public Sub New(key As String, image As Image, toolTip As String)
            Me.New()
            Me.Key = key
            Me.Image = image
            ' _parent is still Nothing here, so the tooltip is only stored; AddButton assigns
            ' ToolTip again after linking the owner.
            Me.ToolTip = toolTip
        End Sub

        Public Sub New(key As String, image As Image)
            Me.New()
            Me.Key = key
            Me.Image = image
        End Sub

        Public Sub New(key As String)
            Me.New()
            Me.Key = key
        End Sub


        <Description(""), Category("Behavior"), DefaultValue(True), Browsable(True)>
        Public Property Enabled() As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
                ' Enabled buttons match the owning text box background, so _parent must already be
                ' linked when enabling; disabled ones use the system control colour and do not
                ' read _parent.
                _pictureBox.BackColor = If(_enabled, _parent.BackColor, SystemColors.Control)
            End Set
        End Property


        ''' <summary>
        ''' _image is the full-strength picture shown on hover, and _imageWithOpacity is what the
        ''' PictureBox shows at rest.
        ''' </summary>
        Protected Friend _image As Image
        Protected Friend _imageWithOpacity As Image
        ''' <summary>
        ''' Cached image size used by UpdateImageButtons for layout; both are 0 when there is no
        ''' image.
        ''' </summary>
        Friend imageWidth As Integer
        Friend imageHeight As Integer
        Private _imageOpacity As Single = 0.5F
        ''' <summary>
        '''   Sets the embedded control image.
        ''' </summary>
        <Description(""), Category("Appearance"), DefaultValue(GetType(Image), Nothing), Browsable(True)>
        Public Property Image() As Image
            Get
                Return _image
            End Get
            Set(ByVal value As Image)
                _image = value
                imageWidth = If(_image IsNot Nothing, _image.Width, 0)
                imageHeight = If(_image IsNot Nothing, _image.Height, 0)

                ' Only opacities below 1.0 produce a faded copy through SetAlpha; for example, 0.5
                ' gives a half-transparent idle image, while 1.0 leaves _imageWithOpacity as the
                ' same image as _image, so hovering changes nothing visible.
                _imageWithOpacity = If(_image IsNot Nothing AndAlso _imageOpacity < 1.0F, FW.Utility.Image.SetAlpha(_image, _imageOpacity), _image)
                If _pictureBox IsNot Nothing Then
                    _pictureBox.Image = _imageWithOpacity
                End If
            End Set
        End Property


        ''' <summary>
        '''   Sets the embedded control image opacity when idle. To disable use 1.0F.
        ''' </summary>
        <Description(""), Category("Appearance"), DefaultValue(0.5F), Browsable(True)>
        Public Property ImageOpacity() As Single
            Get
                Return _imageOpacity
            End Get
            Set(ByVal value As Single)
                _imageOpacity = value
                ' Rebuilds the idle image exactly as the Image setter does, so the result is the
                ' same whichever property is set first.
                _imageWithOpacity = If(_image IsNot Nothing AndAlso _imageOpacity < 1.0F, FW.Utility.Image.SetAlpha(_image, _imageOpacity), _image)
                If _pictureBox IsNot Nothing Then
                    _pictureBox.Image = _imageWithOpacity
                End If
            End Set
        End Property

        ''' <summary>
        ''' X shifts the button sideways and Y is its top offset inside the text box; only
        ''' UpdateImageButtons reads it, so changing it later does not move an already placed
        ''' button.
        ''' </summary>
        Private _Padding As New Point(0, 3)
        <Description(""), Category("Appearance"), DefaultValue(GetType(Point), "0,3"), Browsable(True)>
        Public Property Padding() As Point
            Get
                Return _Padding
            End Get
            Set(ByVal value As Point)
                _Padding = value
            End Set
        End Property


        ''' <summary>
        '''   Sets the embedded control tooltip.
        ''' </summary>
        <Description(""), Category("Appearance"), DefaultValue(""), Browsable(True)>
        Public Property ToolTip() As String
            Get
                Return _toolTip
            End Get
            Set(ByVal value As String)
                _toolTip = value
                If _parent IsNot Nothing Then
                    ' Registers the text on the owner's single ToolTip component, keyed by this
                    ' PictureBox.
                    _parent.ToolTip.SetToolTip(_pictureBox, Me.ToolTip)
                End If
            End Set
        End Property

        ''' <summary>
        '''   Sets the embedded control event key.
        ''' </summary>
        <Description(""), Category("Behavior"), DefaultValue(""), Browsable(True)>
        Public Property Key() As String
            Get
                Return _Key
            End Get
            Set(ByVal value As String)
                _Key = value
            End Set
        End Property
        Private _toolTip As String = ""
        Private _Key As String = ""
        ''' <summary>
        ''' Set by TextBoxEx.AddButton; supplies the background colour, the tooltip component and
        ''' the target for click forwarding.
        ''' </summary>
        Protected Friend _parent As TextBoxEx
        Public ReadOnly Property Parent() As TextBoxEx
            Get
                Return _parent
            End Get
        End Property

        ''' <summary>
        ''' WithEvents keeps the mouse handlers below attached to whichever PictureBox is assigned,
        ''' including one set later through the PictureBox property.
        ''' </summary>
        Protected Friend WithEvents _pictureBox As PictureBox

        ''' <summary>
        '''   Gets the embedded PictureBox control.
        ''' </summary>
        <XmlIgnore, JsonIgnore()>
        Public Property PictureBox() As PictureBox
            Get
                Return _pictureBox
            End Get
            Protected Friend Set(ByVal value As PictureBox)
                _pictureBox = value
            End Set
        End Property

        Private Sub _pictureBox_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) _
            Handles _pictureBox.MouseEnter

            ' Hovering shows the full-strength image.
            If _image IsNot Nothing Then _pictureBox.Image = _image
        End Sub

        Private Sub _pictureBox_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) _
            Handles _pictureBox.MouseLeave

            ' Leaving restores the faded idle image.
            If _imageWithOpacity IsNot Nothing Then _pictureBox.Image = _imageWithOpacity
        End Sub

        Private Sub _pictureBox_Click(ByVal sender As Object, ByVal e As EventArgs) _
            Handles _pictureBox.Click

            ' Passes this button to the owner, which raises ButtonClicked so handlers can tell
            ' buttons apart, for example by Key.
            _parent.RaiseButtonClicked(New ButtonClickedEventArgs(Me))
        End Sub
    End Class

End Class
End Namespace

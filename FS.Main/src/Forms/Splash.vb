' Splash window that shows without taking focus, asks for a drop shadow through its window
' creation parameters, centers itself on load and closes when its header graphic is clicked.
Imports FW.ExtensionMethods

Namespace Forms

    <System.Xml.Serialization.XmlType("FS.Main.Forms.Splash")> _
    Friend Class Splash

        Public Sub New()

            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

        End Sub

        ''' <summary>
        ''' Returning True lets the splash appear without activating, so keyboard focus stays where
        ''' it was.
        ''' </summary>
        Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
            Get
                ' The base form's creation parameters are built first and then handed to an
                ' extension that adjusts them for a drop shadow.
                Return Me.GetCreateParamsForDropShadow(MyBase.CreateParams)
            End Get
        End Property

        Private Sub Splash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
            Me.SetPosition(FW.Forms.Common.Structures.ContentAlignment.MiddleCenter, 6)
        End Sub

        Private Sub Splash_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        End Sub

        Private Sub graHeader_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles graHeader.Click
            Me.Close()
        End Sub
    End Class

End Namespace

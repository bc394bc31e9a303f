' Hosts a standard NumericUpDown on a ToolStrip. Each property forwards straight to the hosted
' control from the base Control, so range, step, value and display settings live only in that
' control. The inner ValueChanged event is hooked when the host subscribes and unhooked when it
' unsubscribes. It is re-raised with this item as the sender.
Imports System.ComponentModel
Imports System.Windows.Forms.Design

Namespace Forms.Controls.ToolStripItems

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.ToolStrip)>
<DefaultProperty("BackColor")>
<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ToolStripItems.ToolStripNumericUpDown")>
Public Class ToolStripNumericUpDown
    Inherits System.Windows.Forms.ToolStripControlHost

#Region " Windows Form Designer generated code "

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Dispose runs even if disposing the container throws.
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

#End Region


    Public Sub New()
        ' The base host keeps this instance as Control, and every CType to NumericUpDown below
        ' depends on it.
        MyBase.New(New NumericUpDown)
    End Sub

    <Browsable(False)> _
    Public ReadOnly Property NumericUpDownControl() As NumericUpDown
        Get
            ' Exposes the hosted control for NumericUpDown members not wrapped here, such as
            ' ThousandsSeparator.
            Return CType(Control, NumericUpDown)
        End Get
    End Property

    ''' <summary>
    ''' NumericUpDown keeps Minimum no higher than Maximum. Setting Minimum above Maximum raises
    ''' Maximum to match, and Value is pulled into the new range.
    ''' </summary>
    <Category("Behavior")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue(0)> _
    Public Property Minimum() As Decimal
        Get
            Return CType(Control, NumericUpDown).Minimum
        End Get
        Set(ByVal value As Decimal)
            CType(Control, NumericUpDown).Minimum = value
        End Set
    End Property

    <Category("Behavior")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue(100)> _
    Public Property Maximum() As Decimal
        Get
            Return CType(Control, NumericUpDown).Maximum
        End Get
        Set(ByVal value As Decimal)
            CType(Control, NumericUpDown).Maximum = value
        End Set
    End Property

    ''' <summary>
    ''' NumericUpDown throws ArgumentOutOfRangeException for a value outside Minimum to Maximum;
    ''' with the defaults 0 and 100, setting 150 throws. Set the range before the value.
    ''' </summary>
    <Category("Behavior")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue(0)> _
    Public Property Value() As Decimal
        Get
            Return CType(Control, NumericUpDown).Value
        End Get
        Set(ByVal value As Decimal)
            CType(Control, NumericUpDown).Value = value
        End Set
    End Property

    ''' <summary>
    ''' Each arrow click or step key changes Value by this amount; with 0.5, a value of 1 steps up
    ''' to 1.5.
    ''' </summary>
    <Category("Behavior")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue(1)> _
    Public Property Increment() As Decimal
        Get
            Return CType(Control, NumericUpDown).Increment
        End Get
        Set(ByVal value As Decimal)
            CType(Control, NumericUpDown).Increment = value
        End Set
    End Property

    ''' <summary>
    ''' When True, the Up and Down keys step the value by Increment.
    ''' </summary>
    <Category("Behavior")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue(True)> _
    Public Property InterceptArrowKeys() As Boolean
        Get
            Return CType(Control, NumericUpDown).InterceptArrowKeys
        End Get
        Set(ByVal value As Boolean)
            CType(Control, NumericUpDown).InterceptArrowKeys = value
        End Set
    End Property

    ''' <summary>
    ''' When True, the value is displayed in base 16; 255 shows as FF.
    ''' </summary>
    <Category("Behavior")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    Public Property Hexadecimal() As Boolean
        Get
            Return CType(Control, NumericUpDown).Hexadecimal
        End Get
        Set(ByVal value As Boolean)
            CType(Control, NumericUpDown).Hexadecimal = value
        End Set
    End Property

    ''' <summary>
    ''' Sets how many digits are shown after the point; with 2, a value of 1.5 shows as 1.50.
    ''' </summary>
    <Category("Behavior")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue(0)> _
    Public Property DecimalPlaces() As Integer
        Get
            Return CType(Control, NumericUpDown).DecimalPlaces
        End Get
        Set(ByVal value As Integer)
            CType(Control, NumericUpDown).DecimalPlaces = value
        End Set
    End Property

    Public Event ValueChanged As EventHandler

    Protected Overrides Sub OnSubscribeControlEvents(ByVal control As System.Windows.Forms.Control)
        MyBase.OnSubscribeControlEvents(control)
        AddHandler CType(control, NumericUpDown).ValueChanged, AddressOf OnValueChanged
    End Sub

    Protected Overrides Sub OnUnsubscribeControlEvents(ByVal c As System.Windows.Forms.Control)
        MyBase.OnUnsubscribeControlEvents(c)
        RemoveHandler CType(c, NumericUpDown).ValueChanged, AddressOf OnValueChanged
    End Sub

    Private Sub OnValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Me replaces the inner control as sender, so handlers see the ToolStrip item.
        RaiseEvent ValueChanged(Me, e)
    End Sub

End Class

End Namespace

' Hosts a ComboBoxEx on a ToolStrip. Each property and method reaches the hosted control through
' the base Control property, so selection, items and styling are held only in that control. The
' inner SelectedItemChanged event is hooked when the host subscribes to the control and unhooked
' when it unsubscribes. It is re-raised as this item's own event only when a new item is present.
' Helper methods select the first or last item, batch updates and remove the current selection.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Windows.Forms.Design

Namespace Forms.Controls.ToolStripItems

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.ToolStrip)>
<DefaultEvent("SelectedItemChanged")>
<DefaultProperty("Items")>
<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ToolStripItems.ToolStripComboBoxEx")>
Public Class ToolStripComboBoxEx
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
        ' The base host keeps this instance as Control, and every CType to ComboBoxEx below relies
        ' on it being that type.
        MyBase.New(New ComboBoxEx)
    End Sub

    <Browsable(False)>
    Public ReadOnly Property ComboBoxExControl() As ComboBoxEx
        Get
            ' Gives callers direct access to ComboBoxEx members that this item does not wrap.
            Return CType(Control, ComboBoxEx)
        End Get
    End Property

    ''' <summary>
    ''' The designer writes this property to generated code only when it differs from the
    ''' DefaultValue given here, and the same holds for the other DefaultValue attributes below.
    ''' </summary>
    <Category("Appearance")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue(GetType(ComboBoxEx.MetroBorder), "DisplayAlways")> _
    Public Property BorderMetro() As ComboBoxEx.MetroBorder
        Get
            Return CType(Control, ComboBoxEx).BorderMetro
        End Get
        Set(ByVal value As ComboBoxEx.MetroBorder)
            CType(Control, ComboBoxEx).BorderMetro = value
        End Set
    End Property

    <Category("Appearance")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue(GetType(ComboBoxEx.ComboBoxStyleFlag), "Normal")> _
    Public Property ComboBoxStyle() As ComboBoxEx.ComboBoxStyleFlag
        Get
            Return CType(Control, ComboBoxEx).ComboBoxStyle
        End Get
        Set(ByVal value As ComboBoxEx.ComboBoxStyleFlag)
            CType(Control, ComboBoxEx).ComboBoxStyle = value
        End Set
    End Property

    <Category("Appearance")> _
    <DefaultValue(GetType(ComboBoxEx.HighlightStyleFlag), "Normal")> _
    <Description("")> _
    <Browsable(True)> _
    Public Property HighlightStyle() As ComboBoxEx.HighlightStyleFlag
        Get
            Return CType(Control, ComboBoxEx).HighlightStyle
        End Get
        Set(ByVal value As ComboBoxEx.HighlightStyleFlag)
            CType(Control, ComboBoxEx).HighlightStyle = value
        End Set
    End Property

    <Category("Appearance")> _
    <DefaultValue("")> _
    <Description("")> _
    <Browsable(True)> _
    Public Property CueBanner() As String
        Get
            Return CType(Control, ComboBoxEx).CueBanner
        End Get
        Set(ByVal value As String)
            CType(Control, ComboBoxEx).CueBanner = value
        End Set
    End Property


    ''' <summary>
    ''' Read-only: callers add and remove entries on the returned collection instead of replacing
    ''' it.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Items() As ComboBoxEx.ComboBoxExItemCollection
        Get
            Return CType(Control, ComboBoxEx).Items
        End Get
    End Property

    <Category("Behavior")> _
    <Description("")> _
    <Browsable(False)> _
    Public Property SelectedItem() As Object
        Get
            Return CType(Control, ComboBoxEx).SelectedItem
        End Get
        Set(ByVal value As Object)
            CType(Control, ComboBoxEx).SelectedItem = value
        End Set
    End Property

    <Category("Behavior")> _
    <Description("")> _
    <Browsable(False)> _
    Public ReadOnly Property SelectedItemData() As Object
        Get
            Return CType(Control, ComboBoxEx).SelectedItemData
        End Get
    End Property

    <Category("Behavior")> _
    <DefaultValue(-1)> _
    <Description("")> _
    <Browsable(False)> _
    Public Property SelectedIndex() As Integer
        Get
            Return CType(Control, ComboBoxEx).SelectedIndex
        End Get
        Set(ByVal value As Integer)
            CType(Control, ComboBoxEx).SelectedIndex = value
        End Set
    End Property

    <Category("Behavior")> _
    <DefaultValue(False)> _
    <Description("")> _
    <Browsable(False)> _
    Public ReadOnly Property IsItemSelected() As Boolean
        Get
            ' Derived from SelectedItem, so it is False whenever nothing is selected, whatever the
            ' index reports.
            Return (CType(Control, ComboBoxEx).SelectedItem IsNot Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Uses ComboBoxEx's own delegate, so handlers get the same event-args object the inner control
    ''' raised.
    ''' </summary>
    Public Event SelectedItemChanged As ComboBoxEx.SelectedItemChangedEventHandler

    Protected Overrides Sub OnSubscribeControlEvents(ByVal control As System.Windows.Forms.Control)
        MyBase.OnSubscribeControlEvents(control)
        ' Called by ToolStripControlHost when the control is hosted. The base call comes first to
        ' keep its standard event forwarding.
        AddHandler CType(control, ComboBoxEx).SelectedItemChanged, AddressOf OnSelectedItemChanged
    End Sub

    Protected Overrides Sub OnUnsubscribeControlEvents(ByVal c As System.Windows.Forms.Control)
        MyBase.OnUnsubscribeControlEvents(c)
        ' Removes the same delegate added on subscribe, so a re-hosted control does not raise the
        ' event twice.
        RemoveHandler CType(c, ComboBoxEx).SelectedItemChanged, AddressOf OnSelectedItemChanged
    End Sub

    Private Sub OnSelectedItemChanged(ByVal sender As Object, ByVal e As ComboBoxEx.SelectedItemChangedEventArgs)
        ' A change to no selection (NewItem Nothing) is dropped, so listeners only hear about
        ' selections of an actual item.
        If e.NewItem IsNot Nothing Then
            RaiseEvent SelectedItemChanged(Me, e)
        End If
    End Sub

    Public Sub SelectFirstItem()
        If (Items.Count > 0) Then
            ' With three items this selects index 0. With none, the else branch sets -1 and clears
            ' the selection.
            SelectedIndex = 0
        Else
            SelectedIndex = (-1)
            ' No items in the combo box
        End If
    End Sub

    Public Sub SelectLastItem()
        If (Items.Count > 0) Then
            ' With three items, Count - 1 gives 2, the last valid index.
            SelectedIndex = (Items.Count - 1)
        Else
            SelectedIndex = (-1)
            ' No items in the combo box
        End If
    End Sub

    Public Sub BeginUpdate()
        ' Pair every BeginUpdate with EndUpdate so the inner control resumes drawing.
        CType(Control, ComboBoxEx).BeginUpdate()
    End Sub

    Public Sub EndUpdate()
        CType(Control, ComboBoxEx).EndUpdate()
    End Sub

    Public Sub RemoveSelectedItem()
        ' An index of 0 or more means an item is selected. The cast below needs that item to be a
        ' ComboBoxExBaseItem.
        If (SelectedIndex >= 0) Then
            Items.Remove(CType(SelectedItem, ComboBoxEx.ComboBoxExBaseItem))
        End If
    End Sub

End Class

End Namespace

' Gives VerticalTabControl its design-time behaviour. Only VerticalTabPage children are accepted,
' and a designer verb adds a new page. While adornments paint, the alignment grid is hidden. Mouse
' clicks over the tab strip are passed through to the control. The displayGrid flag is cleared
' only for the duration of the base paint call, so DrawGrid reads false just then.
Imports System.Windows.Forms.Design
Imports System.ComponentModel.Design
Imports System.ComponentModel

Namespace Forms.Controls
<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Metro.VerticalTabControlDesigner")>
Public Class VerticalTabControlDesigner
    Inherits ParentControlDesigner
    Private displayGrid As Boolean

    Sub New()
        MyBase.New()
        displayGrid = True
    End Sub

    Protected Overrides Property DrawGrid As Boolean
        Get
            Return MyBase.DrawGrid AndAlso displayGrid
        End Get
        Set(value As Boolean)
            MyBase.DrawGrid = value
        End Set
    End Property

    Public Overrides ReadOnly Property Verbs As DesignerVerbCollection
        Get
            Dim verbCollection = New DesignerVerbCollection()
            ' A new collection and verb are built on every read, each wired to AddNewPage.
            Dim verb = New DesignerVerb("Add Tab Page", New EventHandler(AddressOf AddNewPage))
            verbCollection.Add(verb)
            Return verbCollection
        End Get
    End Property

    Public Overrides Function CanParent(control As Control) As Boolean
        Return TypeOf control Is VerticalTabPage
    End Function

    Public Overrides Function CanParent(controlDesigner As ControlDesigner) As Boolean
        Return TypeOf controlDesigner Is VerticalTabPageDesigner
    End Function

    Private Sub AddNewPage(sender As Object, e As EventArgs)
        Dim tabControl = TryCast(Control, VerticalTabControl)
        Dim iDesignerHost As IDesignerHost = GetService(GetType(IDesignerHost))
        Dim iChangeService As IComponentChangeService = GetService(GetType(IComponentChangeService))
        ' Page creation and the change notifications share one transaction, so the designer can
        ' undo the added page as a single step.
        Dim transaction As DesignerTransaction = iDesignerHost.CreateTransaction("Add Tab Page")
        Dim tabPage As VerticalTabPage = iDesignerHost.CreateComponent(GetType(VerticalTabPage))
        ' OnComponentChanging and OnComponentChanged bracket the edit so undo and code
        ' serialization record the tab control's new state.
        iChangeService.OnComponentChanging(tabControl, Nothing)
        tabControl.TabPages.Add(tabPage)
        tabControl.Controls.Add(tabPage)
        iChangeService.OnComponentChanged(tabControl, Nothing, Nothing, Nothing)
        transaction.Commit()
    End Sub

    Protected Overrides Sub OnPaintAdornments(pe As PaintEventArgs)
        displayGrid = False
        MyBase.OnPaintAdornments(pe)
        displayGrid = True
    End Sub

    Protected Overrides Function GetHitTest(point As Point) As Boolean
        Dim tabControl = TryCast(Control, VerticalTabControl)
        ' A true result makes the designer forward the mouse event to the control. The screen
        ' point is converted to the strip's client coordinates, so only clicks on the tabs strip
        ' qualify.
        Return tabControl.tabs.ClientRectangle.Contains(tabControl.tabs.PointToClient(point))
    End Function
End Class
End Namespace

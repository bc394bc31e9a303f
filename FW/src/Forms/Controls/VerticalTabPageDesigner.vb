' Provides design-time support for a vertical tab page that holds child controls, offers one
' "Remove Tab Page" verb and shows no selection glyphs. Removal runs in a single designer
' transaction, with change notifications sent around each change to the parent or page.
Option Explicit On
Option Strict On
Option Compare Binary

Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports System.Windows.Forms.Design.Behavior
Imports System.Xml.Serialization

Namespace Forms.Controls
<XmlType("VellaZa.Framework.Forms.Controls.VerticalTabPageDesigner")>
Public Class VerticalTabPageDesigner
    Inherits ParentControlDesigner

    Public Overrides ReadOnly Property Verbs() As System.ComponentModel.Design.DesignerVerbCollection
        Get
            Return New DesignerVerbCollection(New DesignerVerb() { _
                New DesignerVerb("Remove Tab Page", AddressOf RemovePage)})
        End Get
    End Property

    Public Overrides Function GetGlyphs(ByVal selectionType As System.Windows.Forms.Design.Behavior.GlyphSelectionType) As System.Windows.Forms.Design.Behavior.GlyphCollection

        Dim s As GlyphCollection = MyBase.GetGlyphs(selectionType)
        ' Clearing the base glyphs leaves no selection handles around the page.
        s.Clear()

        Return s

    End Function

    Private Sub RemovePage(ByVal sender As Object, ByVal e As EventArgs)

        Dim tabPage As VerticalTabPage = TryCast(Control, VerticalTabPage)

        Dim iDesignerHost As IDesignerHost = DirectCast(GetService(GetType(IDesignerHost)), IDesignerHost)

        Dim cs = DirectCast(GetService(GetType(IComponentChangeService)), IComponentChangeService)

        ' The transaction groups the removal into one undoable step, committed at the end.
        Dim tx As DesignerTransaction = iDesignerHost.CreateTransaction("Remove Tab Page")

        If TypeOf tabPage.Parent Is VerticalTabControl Then

            Dim c As VerticalTabControl = TryCast(tabPage.Parent, VerticalTabControl)
            If c IsNot Nothing Then

                cs.OnComponentChanging(c, Nothing)

                ' The page leaves both the TabPages list and the Controls collection before the
                ' host destroys it.
                c.TabPages.Remove(tabPage)

                c.Controls.Remove(tabPage)

                cs.OnComponentChanged(c, Nothing, Nothing, Nothing)

                iDesignerHost.DestroyComponent(tabPage)
            End If
        Else
            ' Without a tab control parent, the page is simply disposed.
            cs.OnComponentChanging((tabPage), Nothing)

            tabPage.Dispose()

            cs.OnComponentChanged(tabPage, Nothing, Nothing, Nothing)
        End If

        tx.Commit()

    End Sub

End Class

End Namespace

' Theme descriptor for the Windows Forms RichTextBox, using window colors by default and giving a
' preview that fills the whole editor area.
Imports System.Xml.Serialization
Imports System.Windows.Forms
Imports FW.AppFramework.Theming.BaseControls
Imports System.Drawing

Namespace AppFramework.Theming.BaseControls.WinForms
    <Serializable>
    <XmlType("VellaZa.Framework.AppFramework.Theming.BaseControls.WinForms.RichTextBox")>
    Public Class RichTextBox
        Inherits BaseControl


        Public Sub New()
            MyBase.New(GetType(System.Windows.Forms.RichTextBox), My.Resources._16_VSToolBox2017_RichTextBox)
            Me._origin = OriginFlag.WinForms

            Me.SupportsTransparency = False
            ' Window and WindowText differ from the base defaults, so both colors are persisted.
            Me.BackColor = SystemColors.Window
            Me.ForeColor = SystemColors.WindowText
        End Sub

        Public Overrides Sub Apply(control As Object)
            MyBase.Apply(control)
        End Sub

        Public Overrides Function CreateEditorInstance(editorSize As Size) As Control
            ' The base call creates or reuses the cached preview at half width, and the preview is
            ' then resized to the full editorSize on every call. For example, 600x400 stays
            ' 600x400 rather than becoming 300 wide.
            MyBase.CreateEditorInstance(editorSize)
            Me._editorControlInstance.Size = editorSize
            Return Me.EditorControlInstance
        End Function
    End Class
End Namespace

' Provides a form that lets a user view and change, while the program runs, the text shown by the
' controls of one or more forms. The form fills a tree of ControlNode entries by walking each
' TranslatableForm's controls and menu items. Each node owns a LanguageProperties that records the
' text the control showed when the node was made and writes any translated text straight back onto
' the live control. Selecting a node loads its texts into the edit boxes, and edits flow back
' through LanguageProperties.TranslatedText. The userFired flag keeps text loaded by code from
' being treated as a user edit.
Imports System.ComponentModel
Imports FW.Forms.Components
Imports FW.ExtensionMethods
Imports FW.Forms.Controls.Metro
Imports WF = System.Windows.Forms

Namespace AppFramework.Forms.Editors
Public Class LanguageEditor

#Region "Declarations"

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Private Enum Sections
        Controls
        Strings
    End Enum

    Private Class ControlsCollection
        Friend Property Children As List(Of WF.Control)
        Friend Property Strings As Dictionary(Of String, String)
    End Class

    ''' <summary>
    ''' Tells the editor which forms to list and whether controls with no text are left out of the
    ''' tree.
    ''' </summary>
    Public Class LanguageOptions
        Public Sub New(forms() As TranslatableForm, ignoreControlsWithEmptyText As Boolean)
            Me.New(forms)
            _ignoreControlsWithEmptyText = ignoreControlsWithEmptyText
        End Sub
        Public Sub New(forms() As TranslatableForm)
            For Each tf As TranslatableForm In forms
                _translatableForms.Add(tf)
            Next
        End Sub
        Public Sub New()

        End Sub
        Public ReadOnly Property TranslatableForms As New List(Of TranslatableForm)
        ''' <summary>
        ''' Defaults to True; only the two-argument constructor can turn it off.
        ''' </summary>
        Public ReadOnly Property IgnoreControlsWithEmptyText As Boolean = True
    End Class

    ''' <summary>
    ''' Holds one node's original and translated text and pushes the translated text onto the
    ''' control the node wraps.
    ''' </summary>
    Public Class LanguageProperties
        Public Sub New(parent As ControlNode)
            _parent = parent
            SetOriginalText()
        End Sub

        Friend Overridable ReadOnly Property Parent As LanguageEditor.ControlNode
            Get
                Return _parent
            End Get
        End Property

        <Category("")>
        <DefaultValue(True)>
        <Description("")>
        <Browsable(True)>
        Public Property CanTranslate As Boolean
            Get
                Return _canTranslate
            End Get
            Set(value As Boolean)
                _canTranslate = value
            End Set
        End Property

        Public Overridable ReadOnly Property OriginalText As String
            Get
                Return _originalText
            End Get
        End Property

        <Category("")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        Public Overridable Property TranslatedText As String
            Get
                Return _translatedText
            End Get
            Set(value As String)
                _translatedText = value
                SetTranslatedText()
            End Set
        End Property

        ''' <summary>
        ''' Records the current control text as the original and marks the node as not yet
        ''' translated.
        ''' </summary>
        Friend Sub SetDefault(originalText As String)
            _originalText = originalText
            _translatedText = ""
        End Sub

        ''' <summary>
        ''' Going through the TranslatedText setter writes the original text back onto the control;
        ''' clearing the field afterwards makes the node read as untranslated again.
        ''' </summary>
        Friend Sub Reset()
            TranslatedText = _originalText
            _translatedText = ""
        End Sub

        ''' <summary>
        ''' Reads the control's current text once, when the node is created. Forms are marked as not
        ''' translatable. Tool strip items are not WinForms controls, so they need their own
        ''' branches. GradientPanel is tested before the general Control case so that its Title is
        ''' used in place of Text. A type that matches none of the branches keeps empty texts but
        ''' stays translatable.
        ''' </summary>
        Protected Friend Overridable Sub SetOriginalText()
            If _parent IsNot Nothing Then
                If _parent.Control IsNot Nothing Then
                    If TypeOf _parent.Control Is Form Then
                        _originalText = ""
                        _canTranslate = False
                    Else
                        _canTranslate = True
                        If TypeOf _parent.Control Is MenuStrip Then
                            SetDefault(DirectCast(_parent.Control, MenuStrip).Text)
                        ElseIf TypeOf _parent.Control Is ToolStripMenuItem Then
                            SetDefault(DirectCast(_parent.Control, ToolStripMenuItem).Text)
                        ElseIf TypeOf _parent.Control Is ToolStripStatusLabel Then
                            SetDefault(DirectCast(_parent.Control, ToolStripStatusLabel).Text)
                        ElseIf TypeOf _parent.Control Is FW.Forms.Controls.GradientPanel Then
                            SetDefault(DirectCast(_parent.Control, FW.Forms.Controls.GradientPanel).Title)
                        ElseIf TypeOf _parent.Control Is WF.Control Then
                            SetDefault(DirectCast(_parent.Control, WF.Control).Text)
                        End If
                    End If
                Else
                    _originalText = ""
                    _translatedText = ""
                End If
            Else
                _originalText = ""
                _translatedText = ""
            End If
        End Sub

        ''' <summary>
        ''' Uses the same type tests as SetOriginalText, so a GradientPanel gets the translated
        ''' value in its Title and other controls get it in Text. With no parent or no control, both
        ''' texts are cleared.
        ''' </summary>
        Protected Friend Overridable Sub SetTranslatedText()
            If _parent IsNot Nothing Then
                If _parent.Control IsNot Nothing Then
                    If TypeOf _parent.Control Is Form Then
                        _originalText = ""
                        _canTranslate = False
                    ElseIf TypeOf _parent.Control Is MenuStrip Then
                        DirectCast(_parent.Control, MenuStrip).Text = _translatedText
                    ElseIf TypeOf _parent.Control Is ToolStrip Then
                        DirectCast(_parent.Control, ToolStrip).Text = _translatedText
                    ElseIf TypeOf _parent.Control Is ToolStripMenuItem Then
                        DirectCast(_parent.Control, ToolStripMenuItem).Text = _translatedText
                    ElseIf TypeOf _parent.Control Is FW.Forms.Controls.GradientPanel Then
                        DirectCast(_parent.Control, FW.Forms.Controls.GradientPanel).Title = _translatedText
                    ElseIf TypeOf _parent.Control Is WF.Control Then
                        DirectCast(_parent.Control, WF.Control).Text = _translatedText
                    End If
                Else
                    _originalText = ""
                    _translatedText = ""
                End If
            Else
                _originalText = ""
                _translatedText = ""
            End If
        End Sub

        Private _parent As ControlNode
        Private _canTranslate As Boolean = True
        Protected Friend _originalText As String = ""
        Private _translatedText As String = ""

    End Class

    ''' <summary>
    ''' Pairs a form with the names of child controls to skip and, optionally, a ToolTip;
    ''' IgnoreControls stays Nothing unless the array constructor is used.
    ''' </summary>
    Public Class TranslatableForm
        Public Sub New(form As Form, ignoreControls() As String)
            _form = form
            _ignoreControls = New List(Of String)
            ' The names are compared with Control.Name in GetChildControls, not with the control
            ' objects.
            For Each s As String In ignoreControls
                _ignoreControls.Add(s)
            Next
        End Sub

        Public Sub New(form As Form)
            _form = form
        End Sub

        ''' <summary>
        ''' The form together with the ToolTip that holds its controls' tips.
        ''' </summary>
        Public Sub New(form As Form, toolTip As ToolTip)
            _form = form
            _toolTip = toolTip
        End Sub
        Public ReadOnly Property Form As Form
        Public ReadOnly Property IgnoreControls As List(Of String)
        Public ReadOnly Property ToolTip As ToolTip

        ''' <summary>
        ''' Shows the form's name wherever the object is displayed as text, and falls back to the
        ''' type name when the form or its name is missing.
        ''' </summary>
        Public Overrides Function ToString() As String
            If _form IsNot Nothing AndAlso _form.Name.IsNotEmpty Then
                Return _form.Name
            Else
                Return MyBase.ToString
            End If
        End Function
    End Class

    ''' <summary>
    ''' Tree node that wraps one control, form or tool strip item together with its
    ''' LanguageProperties.
    ''' </summary>
    Public Class ControlNode
        Inherits TreeNode

        Public Sub New(ctrl As Object)
            ' The control has to be stored before LanguageProperties is built, because
            ' SetOriginalText reads it back through Parent.Control.
            _control = ctrl
            _languageProperties = New LanguageProperties(Me)
            Text = GetControlName()
            SetImageName()
        End Sub

        <Category("")>
        <DefaultValue(GetType(Object), Nothing)>
        <Description("")>
        <Browsable(True)>
        Public Property Control As Object
            Get
                Return _control
            End Get
            Set(value As Object)
                _control = value
            End Set
        End Property

        <Category("")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        Public Property LanguageProperties As LanguageProperties
            Get
                Return _languageProperties
            End Get
            Set(value As LanguageProperties)
                _languageProperties = value
            End Set
        End Property

        ''' <summary>
        ''' Gives the label shown in the tree: the Name of a Control or ToolStripItem, or
        ''' "&lt;Unknown:TypeName&gt;" for anything else.
        ''' </summary>
        Private Function GetControlName() As String
            If TypeOf _control Is WF.Control Then
                Return DirectCast(_control, WF.Control).Name
            ElseIf TypeOf _control Is Form Then
                Return DirectCast(_control, Form).Name
            ElseIf TypeOf _control Is ToolStripItem Then
                Return DirectCast(_control, ToolStripItem).Name
            ElseIf TypeOf _control Is SplitterPanel Then
                Return "Panel"
            End If
            Return "<Unknown:" & TypeName(_control) & ">"
        End Function

        ''' <summary>
        ''' The first type test that matches picks the icon key. A WinForms Button, for example,
        ''' ends as "uiButton", while an unmatched type ends as "uiBlank" and has its type name
        ''' written to the console. The same key goes to all three image keys, so the icon does not
        ''' change when the node is selected.
        ''' </summary>
        Private Sub SetImageName()
            Dim key = "Blank"
            If TypeOf _control Is Form Then
                key = "Form"
            ElseIf TypeOf _control Is FW.Forms.Controls.Button Then
                key = "Button"
            ElseIf TypeOf _control Is FW.Forms.Controls.TextBoxEx Then
                key = "TextBox"
            ElseIf TypeOf _control Is FW.Forms.Controls.SimpleLabel Then
                key = "Label"
            ElseIf TypeOf _control Is FW.Forms.Controls.RichTextBox Then
                key = "RichTextBox"
            ElseIf TypeOf _control Is FW.Forms.Controls.Separator Then
                key = "VellaZaSeparator"
            ElseIf TypeOf _control Is FW.Forms.Controls.BorderPanel Then
                key = "VellaZaBorder"
            ElseIf TypeOf _control Is FW.Forms.Controls.GradientPanel Then
                key = "VellaZaGradientPanel"
            ElseIf TypeOf _control Is FW.Forms.Controls.SimpleGradientPanel Then
                key = "VellaZaGradientPanel"
            ElseIf TypeOf _control Is MetroSeparator Then
                key = "VellaZaSeparator"
            ElseIf TypeOf _control Is MetroCheckBox Then
                key = "VellaZaMetroCheckBox"
            ElseIf TypeOf _control Is MetroPanel Then
                key = "VellaZaGradientPanel"
            ElseIf TypeOf _control Is WF.Label Then
                key = "Label"
            ElseIf TypeOf _control Is WF.LinkLabel Then
                key = "LinkLabel"
            ElseIf TypeOf _control Is WF.Button Then
                key = "Button"
            ElseIf TypeOf _control Is WF.CheckBox Then
                key = "CheckBox_Checked"
            ElseIf TypeOf _control Is WF.RadioButton Then
                key = "RadioButton"
            ElseIf TypeOf _control Is WF.TextBox Then
                key = "TextBox"
            ElseIf TypeOf _control Is WF.RichTextBox Then
                key = "RichTextBox"
            ElseIf TypeOf _control Is WF.GroupBox Then
                key = "GroupBox"
            ElseIf TypeOf _control Is WF.Panel Then
                key = "Panel"
            ElseIf TypeOf _control Is WF.TabControl Then
                key = "TabControl"
            ElseIf TypeOf _control Is ToolStrip Then
                key = "ToolStrip"
            ElseIf TypeOf _control Is MenuStrip Then
                key = "MenuStrip"
            ElseIf TypeOf _control Is StatusStrip Then
                key = "StatusStrip"
            Else
                Console.WriteLine(TypeName(_control))
            End If
            key = $"ui{key}"
            ImageKey = key
            StateImageKey = key
            SelectedImageKey = key
        End Sub

        Private _control As Object
        Private _languageProperties As LanguageProperties

    End Class

#End Region

#Region "Properties"

    Public ReadOnly Property Options As LanguageOptions
        Get
            Return _options
        End Get
    End Property

    ''' <summary>
    ''' Controls (or tool strip items) listed even when IgnoreControlsWithEmptyText would leave
    ''' them out.
    ''' </summary>
    Public Property IgnoreControls As List(Of Object)

    ''' <summary>
    ''' Loads the node's texts into the two boxes with userFired off, so their TextChanged handlers
    ''' do not write the loaded values back to the control. The property panel is disabled when
    ''' nothing is selected.
    ''' </summary>
    Friend Property SelectedControl As ControlNode
        Get
            Return _selectedControl
        End Get
        Set(value As ControlNode)
            _selectedControl = value
            userFired = False
            txtProperties_Original.Text = If(_selectedControl IsNot Nothing, _selectedControl.LanguageProperties.OriginalText, "")
            txtProperties_Translated.Text = If(_selectedControl IsNot Nothing, _selectedControl.LanguageProperties.TranslatedText, "")
            panelProperties.Enabled = value IsNot Nothing
            userFired = True
        End Set
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Keeps the App reference so that closing can clear App.LanguageEditorForm.
    ''' </summary>
    Public Sub New(parent As App, options As LanguageOptions, ignoreControls As List(Of Object))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _app = parent
        _options = options
        Me.IgnoreControls = ignoreControls
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Fills the section picker. Setting SelectedIndex to 0 makes Controls the starting section.
    ''' </summary>
    Private Sub PopulateControls()
        With cboSections
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(Sections.Controls, "Controls")
            .Items.Add(Sections.Strings, "Strings")
            .SelectedIndex = 0
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Builds the form nodes only the first time the Controls section is shown and re-adds the
    ''' cached nodes after that. Rebuilding them would create new LanguageProperties, which would
    ''' lose stored translations and take already translated control text as the original. The
    ''' Strings section leaves the tree empty.
    ''' </summary>
    Private Sub PopulateSections(section As Sections)
        With tvwSections
            .BeginUpdate()
            .Nodes.Clear()
            If section = Sections.Controls Then
                If formNodes.Count = 0 Then
                    For Each f As TranslatableForm In Options.TranslatableForms
                        If f.Form IsNot Nothing Then
                            Dim cn As New ControlNode(f.Form)
                            ' Handed to the recursive walk through a field rather than a
                            ' parameter, and cleared afterwards so one form's skip list does not
                            ' carry over to the next.
                            currentIgnoreControls = f.IgnoreControls
                            GetChildControls(cn, f.Form)
                            currentIgnoreControls = Nothing
                            formNodes.Add(cn)
                        End If
                    Next
                End If
                .Nodes.AddRange(formNodes.ToArray())
            End If
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Each child takes the first branch that applies; an empty branch means the child and
    ''' everything under it is skipped. Combo boxes are always skipped. Next come controls named in
    ''' the form's skip list, then Buttons and Labels with no text when IgnoreControlsWithEmptyText
    ''' is set, unless the control itself is in IgnoreControls.
    ''' </summary>
    Private Sub GetChildControls(parentNode As WF.TreeNode, control As WF.Control)
        For Each c As Object In control.Controls
            ' Contains matches the control object itself, not its name.
            Dim listAlways As Boolean = IgnoreControls IsNot Nothing AndAlso IgnoreControls.Contains(c)
            If TypeOf c Is WF.ComboBox Then
            ElseIf TypeOf c Is WF.Control AndAlso currentIgnoreControls IsNot Nothing AndAlso
                    currentIgnoreControls.Contains(DirectCast(c, WF.Control).Name) Then
            ElseIf _options.IgnoreControlsWithEmptyText AndAlso Not listAlways AndAlso
                    ((TypeOf c Is WF.Button AndAlso DirectCast(c, WF.Button).Text.IsEmpty) OrElse
                    (TypeOf c Is WF.Label AndAlso DirectCast(c, WF.Label).Text.IsEmpty)) Then
            ElseIf TypeOf c Is MenuStrip AndAlso DirectCast(c, MenuStrip).Items.Count > 0 Then
                Dim cn As New ControlNode(c)
                parentNode.Nodes.Add(cn)
                For Each cc As Object In DirectCast(c, MenuStrip).Items
                    Dim itemNode As New ControlNode(DirectCast(cc, ToolStripItem))
                    cn.Nodes.Add(itemNode)
                    AddDropDownItems(itemNode, cc)
                Next
                GetChildControls(cn, DirectCast(c, MenuStrip))
            ElseIf TypeOf c Is WF.Control AndAlso DirectCast(c, WF.Control).HasChildren Then
                Dim cn As New ControlNode(c)
                parentNode.Nodes.Add(cn)
                GetChildControls(cn, DirectCast(c, WF.Control))
            Else
                If _options.IgnoreControlsWithEmptyText AndAlso DirectCast(c, WF.Control).Text.IsNotEmpty Then
                    parentNode.Nodes.Add(New ControlNode(c))
                ElseIf Not _options.IgnoreControlsWithEmptyText OrElse listAlways Then
                    parentNode.Nodes.Add(New ControlNode(c))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Walks drop-down menus to any depth; items that cannot drop down end the recursion.
    ''' </summary>
    Private Sub AddDropDownItems(parentNode As WF.TreeNode, item As Object)
        If TypeOf item Is WF.ToolStripDropDownItem Then
            For Each child As Object In DirectCast(item, WF.ToolStripDropDownItem).DropDownItems
                Dim childNode As New ControlNode(DirectCast(child, WF.ToolStripItem))
                parentNode.Nodes.Add(childNode)
                AddDropDownItems(childNode, child)
            Next
        End If
    End Sub

#End Region

#Region "Event handlers"

    Private Sub mnuFile_Exit_Click(sender As Object, e As EventArgs) Handles mnuFile_Exit.Click
        Close()
    End Sub

#End Region

#Region "Event handlers - Sections"

    Private Sub cboSections_SelectedItemChanged(sender As Object, e As FW.Forms.Controls.ComboBoxEx.SelectedItemChangedEventArgs) Handles cboSections.SelectedItemChanged
        ' Index 0 selects Controls and any other index selects Strings.
        PopulateSections(If(cboSections.SelectedIndex = 0, Sections.Controls, Sections.Strings))
    End Sub

    Private Sub tvwSections_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tvwSections.AfterSelect
        If tvwSections.SelectedNode Is Nothing Then
            SelectedControl = Nothing
        Else
            ' A selected node that is not a ControlNode leaves the previous selection in place.
            If TypeOf tvwSections.SelectedNode Is ControlNode Then
                SelectedControl = DirectCast(tvwSections.SelectedNode, ControlNode)
            End If
        End If
    End Sub

#End Region

#Region "Event handlers - Properties"

    Private Sub txtProperties_Original_TextChanged(sender As Object, e As EventArgs) Handles txtProperties_Original.TextChanged
        ' The copy link is enabled only when there is original text to copy.
        lnkProperties_String_CopyToTranslated.Enabled = txtProperties_Original.TextLength > 0
        If userFired Then
            SelectedControl.LanguageProperties.TranslatedText = txtProperties_Original.Text
        End If
    End Sub

    Private Sub lnkProperties_String_CopyToTranslated_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkProperties_String_CopyToTranslated.LinkClicked
        ' The assignment raises TextChanged on the translated box, and with userFired on, that
        ' handler applies the text to the control.
        txtProperties_Translated.Text = txtProperties_Original.Text
    End Sub

    ''' <summary>
    ''' Applies each user edit to the live control at once, through the TranslatedText setter.
    ''' </summary>
    Private Sub txtProperties_Translated_TextChanged(sender As Object, e As EventArgs) Handles txtProperties_Translated.TextChanged
        If userFired Then
            SelectedControl.LanguageProperties.TranslatedText = txtProperties_Translated.Text
        End If
    End Sub

    ''' <summary>
    ''' Clears the box with userFired off so the empty text is not applied to the control, then lets
    ''' Reset put the original text back on the control.
    ''' </summary>
    Private Sub lnkProperties_String_Default_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkProperties_String_Default.LinkClicked
        userFired = False
        txtProperties_Translated.Clear()
        SelectedControl.LanguageProperties.Reset()
        userFired = True
    End Sub

#End Region

#Region "Event handlers - Other events"

    Private Sub LanguageEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        PopulateControls()
    End Sub

    Private Sub LanguageEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Lets Forms.ShowLanguageEditor open a new editor next time.
        If _app IsNot Nothing AndAlso _app.LanguageEditorForm Is Me Then _app.LanguageEditorForm = Nothing
    End Sub

#End Region

#Region "Declarations"

    Private _app As App
    Private langControls As New ControlsCollection
    ''' <summary>
    ''' True only while changes to the text boxes come from the user; code that fills the boxes
    ''' turns it off for the time it needs.
    ''' </summary>
    Private userFired As Boolean
    Private _options As LanguageOptions
    Private _selectedControl As ControlNode
    ''' <summary>
    ''' Cache of top-level form nodes and the translations they hold, kept across section switches.
    ''' </summary>
    Private formNodes As New List(Of ControlNode)
    ''' <summary>
    ''' Skip-list names for the form being walked; set only while PopulateSections walks that form.
    ''' </summary>
    Private currentIgnoreControls As List(Of String)

#End Region

End Class
End Namespace

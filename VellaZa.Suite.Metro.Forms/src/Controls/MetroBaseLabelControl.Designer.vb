Namespace Controls
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class MetroBaseLabelControl
        Inherits Label

        'UserControl-Modell überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
        <DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Wird vom Windows Form-Designer benötigt.
        Private components As System.ComponentModel.IContainer

        'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
        'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
        'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
        <DebuggerStepThrough()>
        Private Sub InitializeComponent()
            SuspendLayout()
            ' 
            ' MetroBaseLabelControl
            ' 
            Name = "MetroBaseLabelControl"
            Size = New Size(154, 26)
            ResumeLayout(False)
        End Sub
    End Class
End Namespace

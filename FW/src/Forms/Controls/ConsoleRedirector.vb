#Region "Imports"

Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml.Serialization

#End Region

Namespace Forms.Controls
	''' <summary>
	''' TextWriter that appends everything written to a RichTextBox, putting the line prefix in
	''' front of each Write and WriteLine call.
	''' </summary>
	<DefaultProperty(NameOf(ConsoleRedirector.LinePrefix))>
	<XmlType("VellaZa.Framework.Forms.Controls.ConsoleRedirector")>
	Public Class ConsoleRedirector
		Inherits TextWriter

#Region "Variables"

		''' <summary>
		''' The RichTextBox that is going to receive the data.
		''' </summary>
		Private _richTextBox As RichTextBox

		''' <summary>
		''' The prefix that will be appended to the begining of each line of text written to the RichTextBox.
		''' </summary>
		Private _linePrefix As LinePrefixe = LinePrefixe.Time

		''' <summary>
		''' The color used to display the prefix. By default, the color is Color.Silver.
		''' </summary>
		Private _linePrefixColor As Color = Color.Silver

#End Region

#Region "Constructor"


		''' <summary>
		''' Initializes a new instance of the ConsoleRedirector class.
		''' </summary>
		''' <param name="richTextBox">The RichTextBox that will received the data.</param>
		Public Sub New(ByVal richTextBox As RichTextBox)
			' Every write goes to this box, so it must be set before the first write call.
			Me._richTextBox = richTextBox


		End Sub

		''' <summary>
		''' Initializes a new instance of the ConsoleRedirector class.
		''' </summary>
		Public Sub New()
			' Leaves the box as Nothing, so RichTextBox must be assigned before anything is
			' written.
			MyBase.New()
		End Sub

#End Region

#Region "Properties"

		''' <summary>
		''' Gets or sets the RichTextBox that will receive the data.
		''' </summary>
		<Category(""),
		 Description(""),
		 Browsable(True),
		 DefaultValue(GetType(RichTextBox), Nothing)>
		Public Property RichTextBox() As RichTextBox
			Get
				Return Me._richTextBox
			End Get
			Set(ByVal value As RichTextBox)
				Me._richTextBox = value
			End Set
		End Property

		''' <summary>
		''' Gets or sets the prefix that will be appended to the begining of each line of text written to the RichTextBox.
		''' </summary>
		<Category(""),
		 Description(""),
		 Browsable(True),
		 DefaultValue(GetType(ConsoleRedirector.LinePrefixe), "Time")>
		Public Property LinePrefix() As ConsoleRedirector.LinePrefixe
			Get
				Return _linePrefix
			End Get
			Set(ByVal value As ConsoleRedirector.LinePrefixe)
				_linePrefix = value
			End Set
		End Property

		''' <summary>
		''' Gets or sets the color used to paint the line prefix. By default, the color is Color.Silver.
		''' </summary>
		<Category(""),
		 Description(""),
		 Browsable(True),
		 DefaultValue(GetType(Color), "Silver")>
		Public Property LinePrefixColor() As Color
			Get
				Return Me._linePrefixColor
			End Get
			Set(ByVal value As Color)
				Me._linePrefixColor = value
			End Set
		End Property

#End Region

#Region "Methods"

		''' <summary>
		''' Writes a string to the RichTextBox.
		''' </summary>
		''' <param name="value">The string to write.</param>
		Public Overrides Sub Write(ByVal value As String)
			' Each call gets its own prefix, even when it continues a line already started. For
			' example, Write("a") then Write("b") shows "10:15:02 a10:15:02 b".
			Me.AddLinePrefix()
			Me._richTextBox.Add(value, Nothing, Nothing, FontStyle.Regular)
		End Sub

		''' <summary>
		''' Writes an integer to the RichTextBox.
		''' </summary>
		''' <param name="value">The integer to write.</param>
		Public Overrides Sub Write(ByVal value As Integer)
			Me.AddLinePrefix()
			Me._richTextBox.Add(value.ToString(), Nothing, Nothing, FontStyle.Regular)
		End Sub

		''' <summary>
		''' Writes a character to the RichTextBox.
		''' </summary>
		''' <param name="value">The character to write.</param>
		Public Overrides Sub Write(ByVal value As Char)
			Me.AddLinePrefix()
			Me._richTextBox.Add(CStr(value), Nothing, Nothing, FontStyle.Regular)
		End Sub

		''' <summary>
		''' Writes a segment of a character array to the RichTextBox as one call.
		''' </summary>
		''' <param name="buffer">The character array holding the data.</param>
		''' <param name="index">The position of the first character to write.</param>
		''' <param name="count">The number of characters to write.</param>
		Public Overrides Sub Write(ByVal buffer As Char(), ByVal index As Integer, ByVal count As Integer)
			Me.Write(New String(buffer, index, count))
		End Sub

		''' <summary>WriteLine version of ~Write() applies</summary>
		Public Overrides Sub WriteLine()
			' A WriteLine with no text still writes a prefix before the line break.
			Me.AddLinePrefix()
			Me._richTextBox.AddLine()
		End Sub

		''' <summary>WriteLine version of ~Write() applies</summary>
		Public Overrides Sub WriteLine(ByVal value As String)
			Me.AddLinePrefix()
			Me._richTextBox.AddLine(value)
		End Sub

		''' <summary>WriteLine version of ~Write() applies</summary>
		Public Overrides Sub WriteLine(ByVal value As Integer)
			Me.AddLinePrefix()
			Me._richTextBox.AddLine(value.ToString())
		End Sub

		''' <summary>WriteLine version of ~Write() applies</summary>
		Public Overrides Sub WriteLine(ByVal value As Char)
			Me.AddLinePrefix()
			Me._richTextBox.AddLine(CStr(value))
		End Sub

		''' <summary>
		''' Adds the line prefix before the first char of a line.
		''' </summary>
		Private Sub AddLinePrefix()
			Select Case Me._linePrefix
				Case LinePrefixe.Time
					' "hh" is the 12-hour clock with no AM/PM marker, so 14:05:09 shows as
					' 02:05:09.
					Me._richTextBox.Add(DateTime.Now.ToString("hh:mm:ss"), Me._linePrefixColor, Nothing, FontStyle.Regular)
					' The separating space uses the box's own fore colour, so only the time takes
					' LinePrefixColor.
					Me._richTextBox.Add(" ", Me._richTextBox.ForeColor, Nothing, FontStyle.Regular)
				' None, and any value outside the enum, write no prefix at all.
				Case LinePrefixe.None
				Case Else
			End Select

		End Sub

		''' <summary>
		''' When overridden in a derived class, returns the character encoding in which the output is 
		''' written.
		''' </summary>
		Public Overrides ReadOnly Property Encoding() As System.Text.Encoding
			Get
				' Only reported to callers. Text reaches the box as strings, so no byte conversion
				' uses this value.
				Return System.Text.Encoding.UTF8
			End Get
		End Property

#End Region

		''' <summary>
		''' Specifies the line prefix displayed in a RichTextBox when using ConsoleRedirector.
		''' </summary>
		<EditorBrowsable(EditorBrowsableState.Advanced),
		 XmlType("VellaZa.Framework.Forms.Controls.ConsoleRedirector.LinePrefixe")>
		Public Enum LinePrefixe
			''' <summary>
			''' No line prefix.
			''' </summary>
			None = 0

			''' <summary>
			''' Current time.
			''' </summary>
			Time = 1
		End Enum

	End Class

End Namespace

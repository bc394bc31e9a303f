' Loads four icon font files from the application fonts directory into one shared private font
' collection. It exposes each style as a 24-unit Font through read-only shared properties, and
' FontsAreReady reports whether loading has run.
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Serialization

Namespace AppFramework
	Public Class Fonts
		''' <summary>
		''' Kept in a shared field so the collection lasts as long as the families built from it.
		''' </summary>
		Private Shared FontCollection As Drawing.Text.PrivateFontCollection
		Private Shared faLightFontFamily As FontFamily
		Private Shared faRegularFontFamily As FontFamily
		Private Shared faSolidFontFamily As FontFamily
		Private Shared faDuotoneFontFamily As FontFamily
		Private Shared _faLightFont As Font
		Private Shared _faRegularFont As Font
		Private Shared _faSolidFont As Font
		Private Shared _faDuotoneFont As Font

		Public Shared ReadOnly Property FaLightFont As Font
			Get
				Return _faLightFont
			End Get
		End Property
		Public Shared ReadOnly Property FaRegularFont As Font
			Get
				Return _faRegularFont
			End Get
		End Property
		Public Shared ReadOnly Property FaSolidFont As Font
			Get
				Return _faSolidFont
			End Get
		End Property
		Public Shared ReadOnly Property FaDuotoneFont As Font
			Get
				Return _faDuotoneFont
			End Get
		End Property

		''' <summary>
		''' These are file names appended to the fonts directory. Setup_Fonts loads four of them and
		''' does not load the Brands name.
		''' </summary>
		Public Shared ReadOnly FontAwesomeProLightName As String = "Font Awesome 5 Pro-Light-300.otf"
		Public Shared ReadOnly FontAwesomeRegularName As String = "Font Awesome 5 Pro-Regular-400.otf"
		Public Shared ReadOnly FontAwesomeProSolidName As String = "Font Awesome 5 Pro-Solid-900.otf"
		Public Shared ReadOnly FontAwesomeProDuotoneName As String = "Font Awesome 5 Duotone-Solid-900.otf"
		Public Shared ReadOnly FontAwesomeProBrandsName As String = "Font Awesome 5 Brands-Regular-400.otf"

		Private Shared _fontsAreReady As Boolean
		Public Shared ReadOnly Property FontsAreReady As Boolean
			Get
				Return _fontsAreReady
			End Get
		End Property

		''' <summary>
		''' Runs only once: the flag is set even when files are missing. E.g. with only the Solid
		''' file present, FaSolidFont is set, the other three Fonts stay Nothing, and later calls
		''' return at once without trying again.
		''' </summary>
		Private Shared Sub Setup_Fonts()
			If _fontsAreReady Then Return
			If FontCollection Is Nothing Then FontCollection = New Drawing.Text.PrivateFontCollection
			' The trailing backslash lets each file name be joined directly, giving the directory,
			' a backslash, then the file name.
			Dim fontDirectory As String = String.Format("{0}\", App.ActiveInstance.Locations.Path.ApplicationFonts)
			Dim filePath As String = String.Format("{0}{1}", fontDirectory, FontAwesomeProLightName)
			' ExistsOnDisk returns a tuple; only its first item, the existence flag, decides
			' whether the file is loaded.
			If filePath.ExistsOnDisk.Item1 Then
				FontCollection.AddFontFile(filePath)
				' This must be the family name stored inside the font file, not the file name; if
				' the collection holds no such family, the FontFamily constructor throws
				' ArgumentException.
				faLightFontFamily = New FontFamily("Font Awesome 5 Pro Light", FontCollection)
				_faLightFont = New Font(faLightFontFamily, 24)
			End If

			filePath = String.Format("{0}{1}", fontDirectory, FontAwesomeRegularName)
			If filePath.ExistsOnDisk.Item1 Then
				FontCollection.AddFontFile(filePath)
				faRegularFontFamily = New FontFamily("Font Awesome 5 Pro Regular", FontCollection)
				_faRegularFont = New Font(faRegularFontFamily, 24)
			End If

			filePath = String.Format("{0}{1}", fontDirectory, FontAwesomeProSolidName)
			If filePath.ExistsOnDisk.Item1 Then
				FontCollection.AddFontFile(filePath)
				faSolidFontFamily = New FontFamily("Font Awesome 5 Pro Solid", FontCollection)
				_faSolidFont = New Font(faSolidFontFamily, 24)
			End If

			filePath = String.Format("{0}{1}", fontDirectory, FontAwesomeProDuotoneName)
			If filePath.ExistsOnDisk.Item1 Then
				FontCollection.AddFontFile(filePath)
				faDuotoneFontFamily = New FontFamily("Font Awesome 5 Duotone Solid", FontCollection)
				_faDuotoneFont = New Font(faDuotoneFontFamily, 24)
			End If

			_fontsAreReady = True
		End Sub

		''' <summary>
		''' None is the zero value, so a field of this type starts as None; the other members name
		''' the four styles loaded above.
		''' </summary>
		<EditorBrowsable(EditorBrowsableState.Advanced)>
		<XmlType("FontAwesome")>
		Public Enum FontAwesome
			None
			Light
			Regular
			Solid
			Duotone
		End Enum

	End Class

End Namespace

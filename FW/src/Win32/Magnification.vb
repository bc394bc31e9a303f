' Keeps process-wide state for a wrapper around the Windows Magnification API and declares its
' native entry points in the nested UnsafeNativeMethods class. The form, the initialized flag and
' the layered flag are Shared fields, so every caller sees and replaces the same values.
' Uninitialize reads IsInitialized to decide whether any native teardown step runs.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Imports FW.Win32
Imports FW.Win32.Structures

Namespace Win32
	<Xml.Serialization.XmlType("VellaZa.Framework.Win32.Magnification")> _
	Public NotInheritable Class Magnification
		''Public Methods
		Public Shared Function Initialize(ByVal form As Form) As Boolean
			' Shared, so each call replaces the form that Form returns for all callers.
			_form = form

			Throw New NotImplementedException("FIX THE LINE BELOW!")
		End Function

		Public Shared ReadOnly Property Form() As Form
			Get
				Return _form
			End Get
		End Property
		Private Shared _form As Form

		Public Shared Function Uninitialize() As Boolean
			' Starts True, so when IsInitialized is False the method returns True without doing
			' anything.
			Dim Result As Boolean = True

			If (IsInitialized = True) Then
				Throw New NotImplementedException("FIX THE LINE BELOW!")
			End If

			Return Result
		End Function

		''Constants
		Public Const WC_MAGNIFIER As String = "Magnifier"

		''Enumerations
		<Xml.Serialization.XmlType("VellaZa.Framework.Win32.Magnification.MagFilterModes")> _
		Enum MagFilterModes
			''' <summary>
			''' These values are passed as dwFilterMode to MagSetWindowFilterList, so they must stay
			''' equal to the native constants.
			''' </summary>
			MW_FILTERMODE_EXCLUDE = 0
			MW_FILTERMODE_INCLUDE = 1
		End Enum

		Public Shared Property IsInitialized() As Boolean
			Get
				Return _IsInitialized
			End Get
			Set(ByVal value As Boolean)
				_IsInitialized = value
			End Set
		End Property
		Private Shared _IsInitialized As Boolean

		Public Shared Property IsLayered() As Boolean
			Get
				Return _IsLayered
			End Get
			Set(ByVal value As Boolean)
				_IsLayered = value
			End Set
		End Property
		Private Shared _IsLayered As Boolean

		<Xml.Serialization.XmlType("VellaZa.Framework.Win32.Magnification.UnsafeNativeMethods")> _
		Public Class UnsafeNativeMethods
			Public Sub New()
			End Sub

			''' <summary>
			''' MagInitialize has to succeed before the other Mag* calls in this class are used.
			''' </summary>
			<System.Runtime.InteropServices.DllImport("Magnification.dll", EntryPoint:="MagInitialize")> _
			Public Shared Function MagInitialize() As Boolean
			End Function

			<System.Runtime.InteropServices.DllImport("Magnification.dll", EntryPoint:="MagUninitialize")> _
			Public Shared Function MagUninitialize() As Boolean
			End Function

			''' <summary>
			''' ByRef makes the marshaller pass the address of the Transformation, which is the
			''' pointer the native function reads the matrix from.
			''' </summary>
			<System.Runtime.InteropServices.DllImport("Magnification.dll", EntryPoint:="MagSetWindowTransform", CallingConvention:=CallingConvention.StdCall)> _
			Public Shared Function MagSetWindowTransform(ByVal hwnd As System.IntPtr, _
			   ByRef pTransform As Transformation) As Boolean
			End Function

			''' <summary>
			''' The RECT is passed by value and names the screen area that the magnifier window
			''' draws from.
			''' </summary>
			<System.Runtime.InteropServices.DllImport("Magnification.dll", EntryPoint:="MagSetWindowSource", CallingConvention:=CallingConvention.StdCall)> _
			Public Shared Function MagSetWindowSource(ByVal hwnd As IntPtr, ByVal pTransform As RECT) As Boolean
			End Function

			''' <summary>
			''' pHWND is passed as an array, so the native side gets the address of its first handle.
			''' count tells it how many handles to read from there.
			''' </summary>
			<System.Runtime.InteropServices.DllImport("Magnification.dll", EntryPoint:="MagSetWindowFilterList", CallingConvention:=CallingConvention.StdCall)> _
			Public Shared Function MagSetWindowFilterList(ByVal hwnd As IntPtr, _
			 ByVal dwFilterMode As MagFilterModes, ByVal count As Integer, _
			ByVal pHWND As IntPtr()) As Boolean
			End Function

		End Class
	End Class
End Namespace

' Holds one serializable settings snapshot in a single structure. It has text fields for project
' and tool information, integer version and spindle fields, and a set of jagged byte arrays, each
' an array of byte blocks.
Option Strict Off
Option Explicit On
Public Class clsSettings
	<Serializable()> Public Structure stSettings
		Public infProjectName As String
		Public infToolModel As String
		Public infToolSerialNo As String
		Public infToolCount As String
		Public infToolInitialZero As String
		Public infToolCheckValue As String
		Public infToolTorqueMeasured As String
		Public infToolInternalGear As String
		Public infToolExternalGear As String
		Public infToolSafety As String
		Public infToolAdministrationData As String
		Public infFileSystemVersion_Controller_H As String
		Public infFileSystemVersion_Controller_S As String
		Public infFileSystemVersion_Management As Integer
		Public infSpindleCount As Integer

		''' <summary>
		''' Each bin field stays Nothing until assigned, so callers must size both the outer array
		''' and each inner block before use.
		''' </summary>
		Public binCHNAME()() As Byte
		Public binCHPRM()() As Byte
		Public binFIELDBUS()() As Byte
		Public binHOLDING_REG()() As Byte
		Public binIDENTIFIRE()() As Byte
		Public binINPUT_REG()() As Byte
		Public binIOALLOC()() As Byte
		Public binJOBNAME()() As Byte
		Public binJOBPRM()() As Byte
		Public binMANAGEMENT()() As Byte
		Public binMANAGEMENT2()() As Byte
		Public binMCHPRM()() As Byte
		Public binMODEL()() As Byte
		Public binPLC()() As Byte
		Public binRESULTALLOC()() As Byte
		Public binSYSPRM()() As Byte
		Public binTJOBNAME()() As Byte
		Public binTJOBPOS()() As Byte
		Public binTJOBPRM()() As Byte

		''' <summary>
		''' Sets only infSpindleCount to 1. Every other field keeps its current value, which is
		''' Nothing or 0 in a fresh structure.
		''' </summary>
		Public Sub Init(ByVal tm As MdlHNRHeader.STR_TOOLMODEL)
			infSpindleCount = 1
		End Sub

	End Structure
End Class

' Declares a COM interface that extends IHasp2 with login, logout, session, file and encryption
' calls. Each call is reached through a fixed dispatch ID, and strings cross the COM boundary as
' BSTRs.
Imports CodeBase
Imports System.Runtime.InteropServices
Namespace Global.AKSHASP
''' <summary>
''' ComImport with TypeIdentifier lets this local declaration match the COM type by GUID, so the
''' GUID must stay unchanged.
''' </summary>
<ComImport>
<Guid("BEE34654-8A21-492D-9FED-D86C0BEDC4BC")>
<TypeIdentifier>
Public Interface IHasp3
	Inherits IHasp2

	''' <summary>
	''' Decrypt and Encrypt take a collection object marshalled as IDispatch and return an integer
	''' status.
	''' </summary>
	<DispId(4)>
	Function Decrypt(<[In], MarshalAs(UnmanagedType.IDispatch)> ByVal Collection As Object) As Integer
	<DispId(5)>
	Function Encrypt(<[In], MarshalAs(UnmanagedType.IDispatch)> ByVal Collection As Object) As Integer
	''' <summary>
	''' When the caller omits FileId, the value 65520 is passed.
	''' </summary>
	<DispId(8)>
	Function GetFile(<[In]> Optional ByVal FileId As Integer = 65520) As <MarshalAs(UnmanagedType.IDispatch)> Object
	<DispId(9)>
	Function GetLegacy() As <MarshalAs(UnmanagedType.IDispatch)> Object
	<DispId(10)>
	Function GetSessionInfo(<[In], MarshalAs(UnmanagedType.BStr)> ByVal Format As String) As <MarshalAs(UnmanagedType.IDispatch)> Object
	<DispId(11)>
	Function HasLegacy() As Boolean
	<DispId(12)>
	Function IsLoggedIn() As Boolean
	<DispId(14)>
	ReadOnly Property KeyInfo As <MarshalAs(UnmanagedType.BStr)> String
	''' <summary>
	''' Login takes the vendor code as a BSTR and returns an integer status.
	''' </summary>
	<DispId(15)>
	Function Login(<[In], MarshalAs(UnmanagedType.BStr)> ByVal VendorCode As String) As Integer
	<DispId(16)>
	Function Logout() As Integer
	<DispId(17)>
	ReadOnly Property SessionInfo As <MarshalAs(UnmanagedType.BStr)> String
End Interface
End Namespace

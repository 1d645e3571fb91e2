' Declares local copies of three PDM interop types: an enum of vault object kinds and two
' structures. Each carries a TypeIdentifier with the same library GUID and a full type name, so
' the runtime treats it as equivalent to the type of that name in the interop library. The two
' structures use sequential layout with 4-byte packing, so their field order and types must stay
' as declared to match the native layout.
Option Explicit On
Imports telnoLia
Imports EPDM.Interop.epdm

Namespace Global.EPDM.Interop.epdm
	#Disable Warning BC7500 
	''' <summary>
	''' Numeric values are passed across the interop boundary as they are, so each member must keep
	''' its exact number.
	''' </summary>
	<System.Runtime.InteropServices.TypeIdentifier("5FA2C692-8393-4F31-9BDB-05E6F807D0D3", "EPDM.Interop.epdm.EdmObjectType")>
	Public Enum EdmObjectType
		EdmObject_Invalid = 0
		EdmObject_File = 1
		EdmObject_Folder = 2
		EdmObject_State = 3
		EdmObject_Transition = 4
		EdmObject_Card = 5
		EdmObject_CardControl = 6
		EdmObject_User = 7
		EdmObject_UserGroup = 8
		EdmObject_Variable = 9
		EdmObject_Attribute = 10
		EdmObject_Label = 11
		EdmObject_Dictionary = 12
		EdmObject_Workflow = 13
		EdmObject_Category = 14
		EdmObject_BOM = 15
		EdmObject_Item = 16
		EdmObject_ItemFolder = 17
		EdmObject_ItemRootFolder = 18
	End Enum
	#Enable Warning BC7500 
	
#Disable Warning BC7522
	<System.Runtime.InteropServices.TypeIdentifier("5FA2C692-8393-4F31-9BDB-05E6F807D0D3", "EPDM.Interop.epdm.EdmSelItem")>
	<System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack := 4), System.Runtime.InteropServices.Guid("0A070DB3-7C88-4355-9E39-DDDEE6CDFFB2")>
	Public Structure EdmSelItem
		''' <summary>
		''' Two 32-bit integers in this order; the structure is 8 bytes under Pack 4.
		''' </summary>
		Public mlDocID As Integer
		Public mlProjID As Integer
	End Structure
#Enable Warning BC7522
	
#Disable Warning BC7522
	<System.Runtime.InteropServices.TypeIdentifier("5FA2C692-8393-4F31-9BDB-05E6F807D0D3", "EPDM.Interop.epdm.EdmFileInfo")>
	<System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack := 4), System.Runtime.InteropServices.Guid("2BE8B615-2370-49B3-A7C1-FEEACEDC0822")>
	Public Structure EdmFileInfo
		''' <summary>
		''' The four integers come first and in this order, followed by a string and an object
		''' reference, because sequential layout maps the fields by position.
		''' </summary>
		Public mlArg As Integer
		Public mlFileID As Integer
		Public mlFolderID As Integer
		Public mhResult As Integer
		''' <summary>
		''' Marshalled as a COM BSTR rather than the default string form.
		''' </summary>
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)>
		Public mbsPath As String
		''' <summary>
		''' Marshalled as a COM interface pointer typed as IEdmObject5.
		''' </summary>
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)>
		Public mpoObject As IEdmObject5
	End Structure
#Enable Warning BC7522
	
End Namespace

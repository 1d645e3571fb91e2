' Plain serializable settings object, built on Entity, that pairs reference file and folder ids
' with target folder and bundle ids, plus flags for adding used-in files and drawing matching 3D
' items.
Namespace Core
	''' <summary>
	''' Binary serialization also requires the Entity base type to be serializable.
	''' </summary>
	<Serializable>
	Public Class AdvancedAddSettings
		Inherits Entity

		Public Property RefFileId As Integer
		Public Property RefFolderId As Integer
		Public Property ConfigName As String
		Public Property LastSavedPath As String
		Public Property AddUsedInFiles As Boolean
		Public Property UsedInFilesTypes As String
		Public Property InsertHeadFile As Boolean
		Public Property AnalyseMode As AnalyseMode
		Public Property SubFolder As Boolean
		Public Property FolderId As Integer
		Public Property BundleId As Integer
		Public Property AdvName As String
		Public Property DrawSameNamed3D As Boolean
		Public Property DrawSameFolder3D As Boolean
		Public Property DrawSameReferencedConfiguration As Boolean
		Public Property ISAllSectionConditionIsTrue As Boolean

	End Class
End Namespace

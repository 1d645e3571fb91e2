Namespace Registrations
''' <summary>
''' The texts of the tool properties window: translation tags (their own names), the formats
''' its values are shown with, the name its size and place are saved under and the command that
''' uninstalls a program by its product code.
''' </summary>
Friend Module Strings
    Friend Const MyName As String = "ToolWindow"
    Friend Const Language As String = "Language"
    Friend Const Name As String = "Name"
    Friend Const Folder As String = "Folder"
    Friend Const CreatedValue As String = "CreatedValue"
    Friend Const Modified As String = "Modified"
    Friend Const Size As String = "Size"
    Friend Const FileName As String = "FileName"
    Friend Const Description As String = "Description"
    Friend Const Company As String = "Company"
    Friend Const Copyright As String = "Copyright"
    Friend Const ProductVersion As String = "ProductVersion"
    Friend Const FileVersion As String = "FileVersion"
    Friend Const Trademarks As String = "Trademarks"
    Friend Const DateFormat As String = "{0} {1}"
    Friend Const FileSizeKB As String = "{0} KB ({1})"
    Friend Const IntegerFormat As String = "N0"
    Friend Const NumericDot As String = "."
    Friend Const UninstallCommand As String = "MsiExec.exe /X{0}"
End Module
End Namespace

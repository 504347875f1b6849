' Stand-in for Microsoft.Office.Core: the one enum the add-in names.
Namespace Microsoft.Office.Core
    Public Enum MsoFileDialogType
        msoFileDialogFolderPicker = 4
    End Enum
End Namespace

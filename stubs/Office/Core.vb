' Stand-in for Microsoft.Office.Core (office.dll): the one enumeration the program names.
Namespace Microsoft.Office.Core

    Public Enum MsoTriState
        msoCTrue = 1
    End Enum

End Namespace

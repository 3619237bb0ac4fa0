''' <summary>
''' Header fields of one archived message, as frmMain's getHeader fills them for the list.
''' </summary>
Public Structure EMLheader
    Public fieldFROM As String
    Public fieldTO As String
    Public fieldSUBJECT As String
    Public fieldSCL As String
End Structure

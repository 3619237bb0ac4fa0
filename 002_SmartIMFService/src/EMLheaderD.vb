''' <summary>
''' Header fields of one archived message, as clsDigest's getHeaderD fills them for the digest.
''' fieldRECIP holds the envelope recipients joined with "|".
''' </summary>
Public Structure EMLheaderD
    Public fieldFROM As String
    Public fieldTO As String
    Public fieldSUBJECT As String
    Public fieldSCL As String
    Public fieldSENDER As String
    Public fieldRECIP As String
End Structure

Module Functions

    ''' <summary>
    ''' The file name with its extension, without its folders.
    ''' </summary>
    Public Function SplitNameFromPath(ByVal Path As String) As String
        Return System.IO.Path.GetFileName(Path)
    End Function

    ''' <summary>
    ''' Packs a 32-bit ARGB colour into 16-bit RGB565: the top 5 bits of red, 6 of green and 5 of
    ''' blue; alpha is dropped.
    ''' </summary>
    Public Function ARGBTo565ColorV3(ByVal ARGB As Integer) As UInt16
        Dim red As Integer = (ARGB >> 16) And 255
        Dim green As Integer = (ARGB >> 8) And 255
        Dim blue As Integer = ARGB And 255
        Return CUShort(((red >> 3) << 11) Or ((green >> 2) << 5) Or (blue >> 3))
    End Function
End Module

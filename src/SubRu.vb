''' <summary>
''' Shared settings of the group files under Data.
''' </summary>
Module SubRu
    ''' <summary>
    ''' The text encoding of the group files: Shift_JIS (code page 932).
    ''' </summary>
    Public Enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
End Module

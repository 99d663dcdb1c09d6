''' <summary>
''' Hex helpers for the calibration string: a byte is two hex digits, a 16-bit field four, most
''' significant byte first, and a signed byte is two's complement.
''' </summary>
Module convert_mod

    Public Function ConvertStrToDec(ByVal str As String) As Byte
        Return Convert.ToByte(str, 16)
    End Function

    Public Function Convert16StrToDec(ByVal str As String) As UInt16
        Return Convert.ToUInt16(str, 16)
    End Function

    Public Function ConvertStrToSignedDec(ByVal str As String) As SByte
        Return Convert.ToSByte(str, 16)
    End Function

    Public Function ConvertDecToStr(ByVal value As Byte) As String
        Return value.ToString("X2")
    End Function

    Public Function Convert16DecToStr(ByVal value As UInt16) As String
        Return value.ToString("X4")
    End Function

    Public Function ConvertSignedDecToStr(ByVal value As SByte) As String
        Return value.ToString("X2")
    End Function

End Module

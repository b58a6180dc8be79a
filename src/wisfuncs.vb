Namespace functions
    ''' <summary>
    ''' Conversions of the module's hex text protocol: bytes go as pairs of hex digits, singles
    ''' least significant byte first.
    ''' </summary>
    Public Class wisfuncs

        ''' <summary>
        ''' Each pair of hex digits is one ASCII character; "00" padding is dropped.
        ''' </summary>
        Public Function zaldedorAsciiTostr(ByVal strHex As String) As String
            Dim strResult As String = ""
            For i As Integer = 0 To strHex.Length - 2 Step 2
                Dim ch As Integer = Convert.ToInt32(strHex.Substring(i, 2), 16)
                If ch <> 0 Then strResult &= Chr(ch)
            Next
            Return strResult
        End Function

        ''' <summary>
        ''' Reverses the order of the byte pairs of the first intLength characters.
        ''' </summary>
        Public Function strAlignment(ByVal strHex As String, ByVal intLength As Integer) As String
            Dim strResult As String = ""
            For i As Integer = 0 To intLength - 2 Step 2
                strResult = strHex.Substring(i, 2) & strResult
            Next
            Return strResult
        End Function

        ''' <summary>
        ''' 8 hex digits, most significant first, read as an IEEE-754 single.
        ''' </summary>
        Public Function hexStrtoFloatStr(ByVal strHex As String) As String
            Dim bytes() As Byte = BitConverter.GetBytes(Convert.ToUInt32(strHex, 16))
            Return BitConverter.ToSingle(bytes, 0).ToString()
        End Function

        Public Function fixpointFloatStr(ByVal strFloat As String, ByVal intDigits As Integer) As String
            Return Math.Round(Convert.ToDouble(strFloat), intDigits).ToString()
        End Function

        ''' <summary>
        ''' The single's 4 bytes in the module's order (least significant first) as upper-case hex.
        ''' </summary>
        Public Function FloatToHexStr(ByVal strFloat As String) As String
            Return BitConverter.ToString(BitConverter.GetBytes(Convert.ToSingle(strFloat))).Replace("-", "")
        End Function
    End Class
End Namespace

Module modCommonObjects
    Public Const TARGETFIRMWAREVERSION As String = "133a"

    Public Const HEADERSIZE As Integer = 32
    Public Const MAX_CHANNELS As Integer = 100

    ''' <summary>
    ''' Two running sums modulo 256 over data(fromindex) to data(toindex) inclusive; for the bytes
    ''' 1, 2, a becomes 3 and b becomes 4.
    ''' </summary>
    Public Sub GetChecksum(ByVal data As Byte(), ByVal fromindex As Integer, ByVal toindex As Integer, ByRef a As Byte, ByRef b As Byte)
        'calculates a nice ten-cent medium crap checksum
        Dim suma As Integer = 0
        Dim sumb As Integer = 0
        ' An out-of-range span gives 0 and 0, and so does an empty one, such as an empty body.
        If fromindex >= 0 And toindex < data.Length Then
            For i As Integer = fromindex To toindex
                suma = (suma + data(i)) Mod 256
                sumb = (sumb + suma) Mod 256
            Next
        End If
        a = CByte(suma)
        b = CByte(sumb)
    End Sub

    Public Function ValidFrequency(ByVal numstr As String) As Boolean
        'checks if the frequency is a valid number
        If IsNumeric(numstr) Then
            ' Accepts 0 to 30 inclusive; empty text also counts as valid.
            Return CDbl(numstr) >= 0 And CDbl(numstr) <= 30
        ElseIf Len(numstr) = 0 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' For &amp;H12345678, byte 1 is &amp;H12 and byte 4 is &amp;H78; any other bytenr gives 0.
    ''' </summary>
    Public Function DoubleWordByte(ByVal dw As Integer, ByVal bytenr As Integer) As Byte
        'splits a double word into its 4 bytes (byte 1 is the MSB!)
        Select Case bytenr
            Case 1
                Return CByte(dw >> 24)
            Case 2
                Return CByte((dw >> 16) And 255)
            Case 3
                Return CByte((dw >> 8) And 255)
            Case 4
                Return CByte(dw And 255)
        End Select
        Return 0
    End Function

    Public Sub CreateFileWithHeader(ByVal path As String, ByVal body As Byte(), ByVal type1 As String, ByVal type2 As String, ByVal version As String, ByVal startaddress As Integer)
        'creates a new file with a standard header and a body
        Dim bytes(HEADERSIZE - 1) As Byte
        ' 8 fixed characters plus 4 from each field make 20; each field needs at least 4
        ' characters, or AscW below fails on an empty Mid result.
        Dim header As String = "$HDR?" & vbCrLf & " " & Mid(type1, 1, 4) & Mid(type2, 1, 4) & Mid(version, 1, 4)
        'stuff header chars into byte array
        For i As Integer = 1 To 20
            bytes(i - 1) = AscW(Mid(header, i, 1))
        Next
        'stuff PM start address
        For i As Integer = 1 To 4
            ' Bytes 20-27 hold the addresses MSB first, 28-29 the checksum of bytes 0-27, 30-31
            ' the body checksum.
            bytes(i + 19) = DoubleWordByte(startaddress, i)
        Next
        'stuff PM end address
        For i As Integer = 1 To 4
            ' The end address counts the header: a 1000-byte body gives 1032.
            bytes(i + 23) = DoubleWordByte(body.Length + HEADERSIZE, i)
        Next
        'calculate header checksum
        GetChecksum(bytes, 0, 27, bytes(28), bytes(29))
        'calculate data checksum
        GetChecksum(body, 0, body.Length - 1, bytes(30), bytes(31))
        'write entire header including checksums
        Dim stream As New IO.FileStream(path, IO.FileMode.Create)
        Dim writer As New IO.BinaryWriter(stream)
        Try
            writer.Write(bytes)
            'write data
            writer.Write(body)
        Finally
            'clean up
            writer.Close()
            stream.Close()
        End Try
    End Sub

End Module

' Builds mono WAV files from raw 16-bit little-endian PCM input, either as 16-bit PCM at 8000 Hz
' or as 24-bit extensible-format PCM at 8000 or 48000 Hz. ConverWavFormat picks one of three
' OnConvertTo routines. Each one reads the whole raw file into memory, sizes an output array, has
' PutHeader fill the header and a PutData routine fill the samples, then writes the array out in
' one call. PutHeader chains small writers that share a position index passed by reference, so
' they must run in RIFF field order. The 24-bit routes also append a 12-byte fact chunk after the
' sample data, and the 48000 Hz route upsamples sixfold by linear interpolation.
Imports System.IO

Public Enum TPcmType
    Pcm16Bit = 0
    Pcm24Bit = 1
End Enum

Public Class CConvertor
    ''' <summary>
    ''' The 24-bit header that PutHeader writes ends at byte 68, which is where the 24-bit data
    ''' writers begin. 72 is the value added to the data size for the RIFF size field: the 68-byte
    ''' header less 8, plus the 12-byte fact chunk.
    ''' </summary>
    Public Const m_nHeaderBytes24 As Integer = 72
    ''' <summary>
    ''' The 16-bit header has no format extension, so it is 44 bytes and the sample data starts
    ''' right after it.
    ''' </summary>
    Public Const m_nHeaderBytes16 As Integer = 44
    ''' <summary>
    ''' Each writer stores its bytes at i and advances i past them, so the next writer continues
    ''' where this one stopped.
    ''' </summary>
    Private Sub PutChunkID(ByRef i As Integer, ByRef ByteWav24Arr() As Byte)
        'R
        ByteWav24Arr(i) = 82
        i += 1
        'I
        ByteWav24Arr(i) = 73
        i += 1
        'F
        ByteWav24Arr(i) = 70
        i += 1
        'F
        ByteWav24Arr(i) = 70
        i += 1
    End Sub
    ''' <summary>
    ''' Writes the RIFF size, which is the file length less the 8 bytes of this ID and size field:
    ''' 36 plus data for 16-bit, 72 plus data for 24-bit.
    ''' </summary>
    Private Sub PutChunkSize(ByRef i As Integer, ByRef ByteWavArr() As Byte, ByVal nWav24Bytes As Long, ByVal nPcmType As TPcmType)
        Dim sTemp As String
        Dim nTemp As Long
        Dim nLen As Integer
        Dim nTemp2 As Integer
        If nPcmType = TPcmType.Pcm16Bit Then
            nTemp = 36 + nWav24Bytes
        ElseIf nPcmType = TPcmType.Pcm24Bit Then
            nTemp = 72 + nWav24Bytes
        End If

        ' The value is turned into hex, left-padded with zeros to eight digits, and the digit
        ' pairs are written lowest first, giving a little-endian 32-bit field. Example: 16-bit
        ' with 1000 data bytes gives 1036 = 0000040C, written 0C 04 00 00. The value must fit in
        ' eight hex digits.
        sTemp = Hex(nTemp)
        nLen = sTemp.Length
        For nTemp2 = 0 To 8 - nLen - 1
            sTemp = "0" & sTemp
        Next
        ByteWavArr(i) = Convert.ToInt16(sTemp(6) & sTemp(7), 16)
        i += 1
        ByteWavArr(i) = Convert.ToInt16(sTemp(4) & sTemp(5), 16)
        i += 1
        ByteWavArr(i) = Convert.ToInt16(sTemp(2) & sTemp(3), 16)
        i += 1
        ByteWavArr(i) = Convert.ToInt16(sTemp(0) & sTemp(1), 16)
        i += 1

    End Sub
    Private Sub PutFormat(ByRef i As Integer, ByRef ByteWav24Arr() As Byte)
        'W
        ByteWav24Arr(i) = 87
        i += 1
        'A
        ByteWav24Arr(i) = 65
        i += 1
        'V
        ByteWav24Arr(i) = 86
        i += 1
        'E
        ByteWav24Arr(i) = 69
        i += 1
    End Sub
    Private Sub PutSubChaunk1ID(ByRef i As Integer, ByRef ByteWav24Arr() As Byte)
        'f
        ByteWav24Arr(i) = 102
        i += 1
        'm
        ByteWav24Arr(i) = 109
        i += 1
        't
        ByteWav24Arr(i) = 116
        i += 1
        ' '
        ByteWav24Arr(i) = 32
        i += 1
    End Sub
    ''' <summary>
    ''' Size of the fmt chunk body: 16 for plain PCM, and 40 for the extensible form (16 base bytes,
    ''' a 2-byte extension count, then 22 extension bytes).
    ''' </summary>
    Private Sub PutSubChunk1Size(ByRef i As Integer, ByRef ByteWav24Arr() As Byte, ByVal nPcmType As TPcmType)

        If nPcmType = TPcmType.Pcm24Bit Then
            ByteWav24Arr(i) = 40
        Else
            nPcmType = TPcmType.Pcm16Bit
            ByteWav24Arr(i) = 16
        End If
        i += 1

        ByteWav24Arr(i) = 0
        i += 1

        ByteWav24Arr(i) = 0
        i += 1

        ByteWav24Arr(i) = 0
        i += 1

    End Sub
    Private Sub PutAudioFormat(ByRef i As Integer, ByRef ByteWav24Arr() As Byte, ByVal nPcmType As TPcmType)
        ' Format tag 1, plain PCM, is used for 16-bit output.
        If nPcmType = TPcmType.Pcm16Bit Then
            ByteWav24Arr(i) = 1
            i += 1

            ByteWav24Arr(i) = 0
            i += 1

        Else
            ' 254, 255 is the format tag 0xFFFE in little-endian order. It requires the fmt size
            ' of 40 and the block from PutFormatExtension.
            ByteWav24Arr(i) = 254
            i += 1

            ByteWav24Arr(i) = 255
            i += 1

        End If
    End Sub
    ''' <summary>
    ''' One channel. The block align and byte rate written later assume mono.
    ''' </summary>
    Private Sub PutNumChannels(ByRef i As Integer, ByRef ByteWav24Arr() As Byte)

        ByteWav24Arr(i) = 1
        i += 1

        ByteWav24Arr(i) = 0
        i += 1

    End Sub
    ''' <summary>
    ''' Writes the sample rate as a little-endian 32-bit value: 8000 = 0x1F40 gives 64 31 0 0, and
    ''' 48000 = 0xBB80 gives 128 187 0 0. Any other rate writes nothing and leaves i unchanged;
    ''' callers pass only these two.
    ''' </summary>
    Private Sub PutSampleRate(ByRef i As Integer, ByRef ByteWav24Arr() As Byte, ByVal nSampleRate As Integer)
        Select Case nSampleRate
            Case 8000
                ByteWav24Arr(i) = 64
                i += 1

                ByteWav24Arr(i) = 31
                i += 1

                ByteWav24Arr(i) = 0
                i += 1

                ByteWav24Arr(i) = 0
                i += 1


            Case 48000
                ByteWav24Arr(i) = 128
                i += 1

                ByteWav24Arr(i) = 187
                i += 1

                ByteWav24Arr(i) = 0
                i += 1

                ByteWav24Arr(i) = 0
                i += 1
        End Select
    End Sub
    ''' <summary>
    ''' Byte rate is sample rate times block align for mono: 8000 × 2 = 16000 = 0x3E80, 8000 × 3 =
    ''' 24000 = 0x5DC0, and 48000 × 3 = 144000 = 0x023280. The 48000 case writes the 24-bit value
    ''' whatever the type, matching its only caller, which is 24-bit.
    ''' </summary>
    Private Sub PutByteRate(ByRef i As Integer, ByRef ByteWav24Arr() As Byte, ByVal nSampleRate As Integer, ByVal nPcmType As TPcmType)
        Select Case nSampleRate
            Case 8000
                If nPcmType = TPcmType.Pcm16Bit Then
                    ByteWav24Arr(i) = 128
                    i += 1

                    ByteWav24Arr(i) = 62
                    i += 1

                    ByteWav24Arr(i) = 0
                    i += 1

                    ByteWav24Arr(i) = 0
                    i += 1

                ElseIf nPcmType = TPcmType.Pcm24Bit Then
                    ByteWav24Arr(i) = 192
                    i += 1

                    ByteWav24Arr(i) = 93
                    i += 1

                    ByteWav24Arr(i) = 0
                    i += 1

                    ByteWav24Arr(i) = 0
                    i += 1
                End If
            Case 48000
                ByteWav24Arr(i) = 128
                i += 1

                ByteWav24Arr(i) = 50
                i += 1

                ByteWav24Arr(i) = 2
                i += 1

                ByteWav24Arr(i) = 0
                i += 1

        End Select
    End Sub
    ''' <summary>
    ''' Bytes per sample frame for one channel: 2 for 16-bit, 3 for 24-bit.
    ''' </summary>
    Private Sub PutBlockAlign(ByRef i As Integer, ByRef ByteWav24Arr() As Byte, ByVal nPcmType As TPcmType)
        If nPcmType = TPcmType.Pcm16Bit Then
            ByteWav24Arr(i) = 2
            i += 1

            ByteWav24Arr(i) = 0
            i += 1

        ElseIf nPcmType = TPcmType.Pcm24Bit Then
            ByteWav24Arr(i) = 3
            i += 1

            ByteWav24Arr(i) = 0
            i += 1
        End If
    End Sub
    ''' <summary>
    ''' Bits per sample, 16 or 24. The 24-bit extension block repeats 24 as its valid-bits count.
    ''' </summary>
    Private Sub PutBitsPerSample(ByRef i As Integer, ByRef ByteWav24Arr() As Byte, ByVal nPcmType As TPcmType)
        If nPcmType = TPcmType.Pcm16Bit Then
            ByteWav24Arr(i) = 16
            i += 1

            ByteWav24Arr(i) = 0
            i += 1

        ElseIf nPcmType = TPcmType.Pcm24Bit Then
            ByteWav24Arr(i) = 24
            i += 1

            ByteWav24Arr(i) = 0
            i += 1
        End If
    End Sub
    ''' <summary>
    ''' Writes the 24 bytes that follow the extensible format fields. They are a 2-byte count of 22
    ''' extension bytes, a 2-byte valid-bits value (0x18 = 24), a 4-byte channel mask of zero, then
    ''' a 16-byte subformat identifier. With the 16 base bytes this gives the fmt size of 40 written
    ''' by PutSubChunk1Size.
    ''' </summary>
    Private Sub PutFormatExtension(ByRef i As Integer, ByRef ByteWav24Arr() As Byte)
        ByteWav24Arr(i) = &H16
        i += 1

        ByteWav24Arr(i) = &H0
        i += 1

        ByteWav24Arr(i) = &H18
        i += 1

        ByteWav24Arr(i) = &H0
        i += 1

        ByteWav24Arr(i) = &H0
        i += 1

        ByteWav24Arr(i) = &H0
        i += 1

        ByteWav24Arr(i) = &H0
        i += 1

        ByteWav24Arr(i) = &H0
        i += 1

        ByteWav24Arr(i) = &H1
        i += 1

        ByteWav24Arr(i) = &H0
        i += 1

        ByteWav24Arr(i) = &H0
        i += 1

        ByteWav24Arr(i) = &H0
        i += 1

        ByteWav24Arr(i) = &H0
        i += 1

        ByteWav24Arr(i) = &H0
        i += 1

        ByteWav24Arr(i) = &H10
        i += 1

        ByteWav24Arr(i) = &H0
        i += 1

        ByteWav24Arr(i) = &H80
        i += 1

        ByteWav24Arr(i) = &H0
        i += 1

        ByteWav24Arr(i) = &H0
        i += 1

        ByteWav24Arr(i) = &HAA
        i += 1

        ByteWav24Arr(i) = &H0
        i += 1

        ByteWav24Arr(i) = &H38
        i += 1

        ByteWav24Arr(i) = &H9B
        i += 1

        ByteWav24Arr(i) = &H71
        i += 1

    End Sub
    ''' <summary>
    ''' Data chunk ID; its size is written next by PutSubChunk2Size.
    ''' </summary>
    Private Sub PutSubChunk2ID(ByRef i As Integer, ByRef ByteWav24Arr() As Byte)

        'd
        ByteWav24Arr(i) = 100
        i += 1
        'a
        ByteWav24Arr(i) = 97
        i += 1
        't
        ByteWav24Arr(i) = 116
        i += 1
        'a
        ByteWav24Arr(i) = 97
        i += 1
    End Sub
    ''' <summary>
    ''' Writes the data chunk size with the same hex-padding method as PutChunkSize. The size counts
    ''' sample bytes only, not the header or the trailing fact chunk. Example: 8985 = 0x2319 gives
    ''' 19 23 00 00.
    ''' </summary>
    Private Sub PutSubChunk2Size(ByRef i As Integer, ByRef ByteWav24Arr() As Byte, ByVal nWav24Bytes As Long)

        Dim sTemp As String
        Dim nTemp As Long
        Dim nLen As Integer
        Dim nTemp2 As Integer
        nTemp = nWav24Bytes
        sTemp = Hex(nTemp)
        nLen = sTemp.Length
        For nTemp2 = 0 To 8 - nLen - 1
            sTemp = "0" & sTemp
        Next
        ByteWav24Arr(i) = Convert.ToInt16(sTemp(6) & sTemp(7), 16)
        i += 1
        ByteWav24Arr(i) = Convert.ToInt16(sTemp(4) & sTemp(5), 16)
        i += 1
        ByteWav24Arr(i) = Convert.ToInt16(sTemp(2) & sTemp(3), 16)
        i += 1
        ByteWav24Arr(i) = Convert.ToInt16(sTemp(0) & sTemp(1), 16)
        i += 1
    End Sub
    ''' <summary>
    ''' Fills the header from offset 0 in RIFF field order, threading i through each writer. For
    ''' 16-bit the writers cover 44 bytes. For 24-bit the format extension adds 24 more, ending at
    ''' byte 68, where the data writers begin. nWavBytes is the sample data size, used for both the
    ''' RIFF and the data size fields.
    ''' </summary>
    Private Sub PutHeader(ByRef ByteWavArr() As Byte, ByVal nWavBytes As Integer, ByVal nType As TPcmType, ByVal nSampleRate As Integer)
        Dim i As Integer
        i = 0
        PutChunkID(i, ByteWavArr)
        PutChunkSize(i, ByteWavArr, nWavBytes, nType)
        PutFormat(i, ByteWavArr)
        PutSubChaunk1ID(i, ByteWavArr)
        PutSubChunk1Size(i, ByteWavArr, nType)
        PutAudioFormat(i, ByteWavArr, nType)
        PutNumChannels(i, ByteWavArr)
        PutSampleRate(i, ByteWavArr, nSampleRate)
        PutByteRate(i, ByteWavArr, nSampleRate, nType)
        PutBlockAlign(i, ByteWavArr, nType)
        PutBitsPerSample(i, ByteWavArr, nType)
        ' Only the extensible 24-bit form carries the extension block. Without it, the 40-byte fmt
        ' size would not match the bytes written.
        If nType = TPcmType.Pcm24Bit Then
            PutFormatExtension(i, ByteWavArr)
        End If
        PutSubChunk2ID(i, ByteWavArr)
        PutSubChunk2Size(i, ByteWavArr, nWavBytes)
    End Sub
    ''' <summary>
    ''' Upsamples 16-bit mono input sixfold while widening it to 24 bits. Each input sample is
    ''' written as a zero low byte followed by its two original bytes, which is the 16-bit value
    ''' times 256 in 24-bit little-endian form. Five interpolated samples follow it unless it is the
    ''' last sample. Output starts at byte 68, right after the 24-bit header.
    ''' </summary>
    Private Sub PutData24Bit_48000(ByRef ByteRawArr() As Byte, ByRef ByteWav24Arr() As Byte, ByVal nRawBytes As Long)

        Dim j As Integer
        Dim nNewRandByteIndex As Integer
        Dim sTemp As String
        Dim nLen As Integer
        Dim nTemp As Integer

        Dim nTemp2 As Integer


        Dim TempRandByteArr() As Byte

        Dim nRandValue1 As Integer
        Dim nRandValue2 As Integer

        Dim nMidValue1 As Short
        Dim nMidValue2 As Short
        Dim nMidValue3 As Short
        Dim nMidValue4 As Short
        Dim nMidValue5 As Short

        Dim nRandByteArr1() As Byte
        Dim nRandByteArr2() As Byte
        Dim nRandByteArr3() As Byte
        Dim nRandByteArr4() As Byte
        Dim nRandByteArr5() As Byte



        nNewRandByteIndex = 68


        ' j steps over two bytes per sample, once inside the body and once by the loop, so the
        ' input must hold whole 2-byte samples.
        For j = 0 To nRawBytes - 1
            Try
                ReDim TempRandByteArr(1)
                ByteWav24Arr(nNewRandByteIndex) = 0
                nNewRandByteIndex += 1


                ByteWav24Arr(nNewRandByteIndex) = ByteRawArr(j)
                TempRandByteArr(0) = ByteRawArr(j)
                nNewRandByteIndex += 1

                j += 1
                ByteWav24Arr(nNewRandByteIndex) = ByteRawArr(j)
                TempRandByteArr(1) = ByteRawArr(j)
                nNewRandByteIndex += 1

                ' Reads the current sample back as a signed little-endian 16-bit value for the
                ' interpolation.
                ConverByteToInt(TempRandByteArr, nRandValue1)

                ' j now indexes the sample's high byte. Equality with the last index means there
                ' is no next sample, so no in-between values are written.
                If j <> nRawBytes - 1 Then
                    TempRandByteArr(0) = ByteRawArr(j + 1)
                    TempRandByteArr(1) = ByteRawArr(j + 2)
                    ConverByteToInt(TempRandByteArr, nRandValue2)
                    ' Places points at 1/6 to 5/6 of the way to the next sample. The division
                    ' gives a Double, which is rounded to the nearest Short, with halves going to
                    ' the even value. Example: from 0 to 7 gives 1.17, 2.33, 3.5, 4.67 and 5.83,
                    ' stored as 1, 2, 4, 5 and 6. Results lie between the two sample values, so
                    ' they fit in a Short.
                    nMidValue1 = nRandValue1 + 1 * (nRandValue2 - nRandValue1) / 6
                    nMidValue2 = nRandValue1 + 2 * (nRandValue2 - nRandValue1) / 6
                    nMidValue3 = nRandValue1 + 3 * (nRandValue2 - nRandValue1) / 6
                    nMidValue4 = nRandValue1 + 4 * (nRandValue2 - nRandValue1) / 6
                    nMidValue5 = nRandValue1 + 5 * (nRandValue2 - nRandValue1) / 6

                    ' On little-endian platforms GetBytes returns the low byte at index 0. Each
                    ' value is written after a zero byte to form a 24-bit sample, just like the
                    ' original samples.
                    nRandByteArr1 = BitConverter.GetBytes(nMidValue1)
                    nRandByteArr2 = BitConverter.GetBytes(nMidValue2)
                    nRandByteArr3 = BitConverter.GetBytes(nMidValue3)
                    nRandByteArr4 = BitConverter.GetBytes(nMidValue4)
                    nRandByteArr5 = BitConverter.GetBytes(nMidValue5)

                    ByteWav24Arr(nNewRandByteIndex) = 0
                    nNewRandByteIndex += 1
                    ByteWav24Arr(nNewRandByteIndex) = nRandByteArr1(0)
                    nNewRandByteIndex += 1
                    ByteWav24Arr(nNewRandByteIndex) = nRandByteArr1(1)
                    nNewRandByteIndex += 1

                    ByteWav24Arr(nNewRandByteIndex) = 0
                    nNewRandByteIndex += 1
                    ByteWav24Arr(nNewRandByteIndex) = nRandByteArr2(0)
                    nNewRandByteIndex += 1
                    ByteWav24Arr(nNewRandByteIndex) = nRandByteArr2(1)
                    nNewRandByteIndex += 1

                    ByteWav24Arr(nNewRandByteIndex) = 0
                    nNewRandByteIndex += 1
                    ByteWav24Arr(nNewRandByteIndex) = nRandByteArr3(0)
                    nNewRandByteIndex += 1
                    ByteWav24Arr(nNewRandByteIndex) = nRandByteArr3(1)
                    nNewRandByteIndex += 1

                    ByteWav24Arr(nNewRandByteIndex) = 0
                    nNewRandByteIndex += 1
                    ByteWav24Arr(nNewRandByteIndex) = nRandByteArr4(0)
                    nNewRandByteIndex += 1
                    ByteWav24Arr(nNewRandByteIndex) = nRandByteArr4(1)
                    nNewRandByteIndex += 1

                    ByteWav24Arr(nNewRandByteIndex) = 0
                    nNewRandByteIndex += 1
                    ByteWav24Arr(nNewRandByteIndex) = nRandByteArr5(0)
                    nNewRandByteIndex += 1
                    ByteWav24Arr(nNewRandByteIndex) = nRandByteArr5(1)
                    nNewRandByteIndex += 1

                End If

            Catch ex As Exception
                ' A failure inside one sample is printed and passed on to the caller, which
                ' reports the conversion as failed.
                Console.WriteLine(ex.Message)
                Throw
            End Try

        Next

        ' The fact chunk takes the last 12 bytes of the array. The caller sizes the array so that
        ' this offset equals where the loop stopped: for 1000 raw bytes, 9065 − 12 = 9053 = 68 +
        ' 8985. The chunk holds the ID fact, a size of 4, then the sample count.
        nNewRandByteIndex = ByteWav24Arr.Length - 12
        ByteWav24Arr(nNewRandByteIndex) = 102
        ByteWav24Arr(nNewRandByteIndex + 1) = 97
        ByteWav24Arr(nNewRandByteIndex + 2) = 99
        ByteWav24Arr(nNewRandByteIndex + 3) = 116
        ByteWav24Arr(nNewRandByteIndex + 4) = &H4
        ByteWav24Arr(nNewRandByteIndex + 5) = &H0
        ByteWav24Arr(nNewRandByteIndex + 6) = &H0
        ByteWav24Arr(nNewRandByteIndex + 7) = &H0

        ' This is the number of 24-bit output samples written above. Example: 1000 raw bytes give
        ' 2995 = 0xBB3, written as B3 0B 00 00.
        nTemp = (nNewRandByteIndex - 68) / 3

        sTemp = Hex(nTemp)
        nLen = sTemp.Length

        For nTemp2 = 0 To 8 - nLen - 1
            sTemp = "0" & sTemp
        Next
        ByteWav24Arr(nNewRandByteIndex + 8) = Convert.ToInt16(sTemp(6) & sTemp(7), 16)
        ByteWav24Arr(nNewRandByteIndex + 9) = Convert.ToInt16(sTemp(4) & sTemp(5), 16)
        ByteWav24Arr(nNewRandByteIndex + 10) = Convert.ToInt16(sTemp(2) & sTemp(3), 16)
        ByteWav24Arr(nNewRandByteIndex + 11) = Convert.ToInt16(sTemp(0) & sTemp(1), 16)

    End Sub
    ''' <summary>
    ''' Widens each 16-bit sample to 24 bits at the same rate by prefixing a zero low byte, so every
    ''' 2 input bytes become 3 output bytes starting at offset 68. The fact chunk follows the data
    ''' directly. Example: 1000 raw bytes give 1500 data bytes, the fact chunk at 1568, and a count
    ''' of 500 = 0x1F4, written F4 01 00 00.
    ''' </summary>
    Private Sub PutData24Bit_8000(ByRef ByteRawArr() As Byte, ByRef ByteWav24Arr() As Byte, ByVal nRawBytes As Long)

        Dim j As Integer
        Dim nNewRandByteIndex As Integer
        Dim sTemp As String
        Dim nLen As Integer
        Dim nTemp As Integer

        Dim nTemp2 As Integer


        nNewRandByteIndex = 68


        For j = 0 To nRawBytes - 1
            ByteWav24Arr(nNewRandByteIndex) = 0
            nNewRandByteIndex += 1

            ByteWav24Arr(nNewRandByteIndex) = ByteRawArr(j)
            nNewRandByteIndex += 1

            j += 1
            ByteWav24Arr(nNewRandByteIndex) = ByteRawArr(j)
            nNewRandByteIndex += 1

        Next

        ByteWav24Arr(nNewRandByteIndex) = 102
        ByteWav24Arr(nNewRandByteIndex + 1) = 97
        ByteWav24Arr(nNewRandByteIndex + 2) = 99
        ByteWav24Arr(nNewRandByteIndex + 3) = 116
        ByteWav24Arr(nNewRandByteIndex + 4) = &H4
        ByteWav24Arr(nNewRandByteIndex + 5) = &H0
        ByteWav24Arr(nNewRandByteIndex + 6) = &H0
        ByteWav24Arr(nNewRandByteIndex + 7) = &H0

        ' There is one output sample per input sample, so the count is half the raw byte count.
        nTemp = nRawBytes / 2

        sTemp = Hex(nTemp)
        nLen = sTemp.Length

        For nTemp2 = 0 To 8 - nLen - 1
            sTemp = "0" & sTemp
        Next
        ByteWav24Arr(nNewRandByteIndex + 8) = Convert.ToInt16(sTemp(6) & sTemp(7), 16)
        ByteWav24Arr(nNewRandByteIndex + 9) = Convert.ToInt16(sTemp(4) & sTemp(5), 16)
        ByteWav24Arr(nNewRandByteIndex + 10) = Convert.ToInt16(sTemp(2) & sTemp(3), 16)
        ByteWav24Arr(nNewRandByteIndex + 11) = Convert.ToInt16(sTemp(0) & sTemp(1), 16)

    End Sub
    ''' <summary>
    ''' 16-bit output keeps the samples unchanged, so the raw bytes are copied straight in after the
    ''' 44-byte header.
    ''' </summary>
    Private Sub PutData16Bit_8000(ByRef ByteRawArr() As Byte, ByRef ByteWav16Arr() As Byte, ByVal nRawBytes As Long)
        Dim j As Integer
        Dim nNewRandByteIndex As Integer

        nNewRandByteIndex = CConvertor.m_nHeaderBytes16
        For j = 0 To nRawBytes - 1
            ByteWav16Arr(nNewRandByteIndex) = ByteRawArr(j)
            nNewRandByteIndex += 1
        Next

    End Sub
    ''' <summary>
    ''' Interprets the first two bytes as a signed little-endian Int16 and widens it to Integer
    ''' through n. Returns False rather than throwing when the array is missing or holds fewer than
    ''' two bytes; its caller always passes two.
    ''' </summary>
    Private Function ConverByteToInt(ByRef TempByte() As Byte, ByRef n As Integer) As Boolean
        Try
            n = BitConverter.ToInt16(TempByte, 0)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Converts a raw 16-bit file to 24-bit at 8000 Hz. The whole input is read into memory, then
    ''' the output array is sized, filled and written in one call. Any exception closes whichever
    ''' streams were opened and returns False.
    ''' </summary>
    Private Function OnConvertTo24_8000HZ(ByVal strRaw As String, ByVal strWav24 As String) As Boolean
        Dim RawStream As FileStream = Nothing
        Dim Wav24BitStream As FileStream = Nothing
        Try
            'Open File

            Dim fileRaw As FileInfo = New FileInfo(strRaw)
            Dim fileWAV24Bit As FileInfo = New FileInfo(strWav24)
            RawStream = fileRaw.OpenRead()
            ' FileMode.Create replaces any existing output file before any input is read.
            Wav24BitStream = fileWAV24Bit.Open(FileMode.Create, FileAccess.Write)
            'Get File Length
            Dim nRawBytes As Long
            nRawBytes = My.Computer.FileSystem.GetFileInfo(strRaw).Length
            'Save to Byte Array
            Dim ByteRawArr(nRawBytes - 1) As Byte
            RawStream.Read(ByteRawArr, 0, nRawBytes)

            Dim nWav24Bytes As Long
            ' Each 2-byte input sample becomes 3 bytes, so 1000 raw bytes give 1500 data bytes and
            ' a 1580-byte file.
            nWav24Bytes = nRawBytes + nRawBytes / 2

            Dim nWavTotalBytes As Long
            ' The 72 + 8 equals the 68-byte header plus the 12-byte fact chunk.
            nWavTotalBytes = nWav24Bytes + 72 + 8

            Dim ByteWav24Arr(nWavTotalBytes - 1) As Byte
            PutHeader(ByteWav24Arr, nWav24Bytes, TPcmType.Pcm24Bit, 8000)
            PutData24Bit_8000(ByteRawArr, ByteWav24Arr, nRawBytes)
            Wav24BitStream.Write(ByteWav24Arr, 0, nWavTotalBytes)
            RawStream.Close()
            Wav24BitStream.Close()
            Return True

        Catch ex As Exception
            If RawStream IsNot Nothing Then RawStream.Close()
            If Wav24BitStream IsNot Nothing Then Wav24BitStream.Close()
            Return False

        End Try
    End Function
    ''' <summary>
    ''' Follows the same sequence as the 8000 Hz routine, but the data size allows for sixfold
    ''' upsampling. PutData24Bit_48000 places the fact chunk at the array's end, so the size
    ''' computed here must match the number of samples that routine writes.
    ''' </summary>
    Private Function OnConvertTo24_48000HZ(ByVal strRaw16 As String, ByVal strWav24 As String) As Boolean
        Dim RawStream As FileStream = Nothing
        Dim Wav24BitStream As FileStream = Nothing
        Try
            'Open File
            Dim fileRaw As FileInfo = New FileInfo(strRaw16)
            Dim fileWAV24Bit As FileInfo = New FileInfo(strWav24)
            RawStream = fileRaw.OpenRead()
            Wav24BitStream = fileWAV24Bit.Open(FileMode.Create, FileAccess.Write)
            'Get File Length
            Dim nRawBytes As Long
            nRawBytes = My.Computer.FileSystem.GetFileInfo(strRaw16).Length
            'Save to Byte Array
            Dim ByteRawArr(nRawBytes - 1) As Byte
            RawStream.Read(ByteRawArr, 0, nRawBytes)

            Dim nWav24Bytes As Long
            ' Six output samples per input sample, 3 bytes each, less the five in-between samples
            ' the last input sample lacks. Example: 1000 raw bytes give 8985.
            nWav24Bytes = (nRawBytes + nRawBytes / 2) * 6
            If nRawBytes > 0 Then nWav24Bytes -= 15

            Dim nWavTotalBytes As Long
            nWavTotalBytes = nWav24Bytes + 72 + 8

            Dim ByteWav24Arr(nWavTotalBytes - 1) As Byte
            PutHeader(ByteWav24Arr, nWav24Bytes, TPcmType.Pcm24Bit, 48000)
            PutData24Bit_48000(ByteRawArr, ByteWav24Arr, nRawBytes)
            Wav24BitStream.Write(ByteWav24Arr, 0, nWavTotalBytes)
            RawStream.Close()
            Wav24BitStream.Close()
            Return True
        Catch ex As Exception
            If RawStream IsNot Nothing Then RawStream.Close()
            If Wav24BitStream IsNot Nothing Then Wav24BitStream.Close()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Wraps a raw 16-bit file in a 44-byte header as 8000 Hz mono PCM, without changing the
    ''' samples and with no fact chunk. Example: 1000 raw bytes give a 1044-byte file.
    ''' </summary>
    Private Function OnConvertTo16_8000HZ(ByVal strRaw16 As String, ByVal strWav16 As String) As Boolean
        Dim RawStream As FileStream = Nothing
        Dim Wav16Stream As FileStream = Nothing
        Try
            Dim nWavTotalBytes As Long
            Dim nWav16Bytes As Long
            Dim nRawBytes As Long

            'Open File
            Dim fileRaw As FileInfo = New FileInfo(strRaw16)
            Dim fileWAV16Bit As FileInfo = New FileInfo(strWav16)
            RawStream = fileRaw.OpenRead()
            Wav16Stream = fileWAV16Bit.Open(FileMode.Create, FileAccess.Write)

            'get file Length
            nRawBytes = My.Computer.FileSystem.GetFileInfo(strRaw16).Length

            'read to byte array
            Dim ByteRawArr(nRawBytes - 1) As Byte
            RawStream.Read(ByteRawArr, 0, nRawBytes)

            nWav16Bytes = nRawBytes

            nWavTotalBytes = nWav16Bytes + 44

            Dim ByteWav16Arr(nWavTotalBytes - 1) As Byte

            PutHeader(ByteWav16Arr, nWav16Bytes, TPcmType.Pcm16Bit, 8000)
            PutData16Bit_8000(ByteRawArr, ByteWav16Arr, nRawBytes)
            Wav16Stream.Write(ByteWav16Arr, 0, nWavTotalBytes)
            RawStream.Close()
            Wav16Stream.Close()
            Return True

        Catch ex As Exception
            If RawStream IsNot Nothing Then RawStream.Close()
            If Wav16Stream IsNot Nothing Then Wav16Stream.Close()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns 2 if the input file does not exist, 0 on success, and 1 if a conversion fails or,
    ''' for 24-bit, the rate is neither 8000 nor 48000. The 24-bit path builds strOut itself. The
    ''' 16-bit path uses the strOut passed in and always writes 8000 Hz, whatever nSampleRate is.
    ''' </summary>
    Public Function ConverWavFormat(ByVal strIn16 As String, ByRef strOut As String, ByVal nType As TPcmType, ByVal nSampleRate As Integer) As Integer
        'this function will convert a Raw file to Wav format,
        'and if nType is Pcm24Bit, it also will convert to 16Bit Pcm to 24Bit Pcm file
        '
        'Variable:
        '       strIn16             <Input>     ; Raw file location
        '       strOut              <Output>    ; when if input type is 16Bit pcm, then out must be 16bit wav,
        '                                         when if input type is 24Bit pcm, it would out 24bit wav file
        '                                         this enable G30 24 Bit pcm file(transfer from 16Bit pcm)
        '       nType               <Input>     ; Raw file type (16bit or 24Bit)
        '       nSampleRate         <Input>     : Raw file Sample Rate


        'Determine if Input file is valid
        If My.Computer.FileSystem.FileExists(strIn16) = False Then Return 2

        'convert to 24 bit
        If nType = TPcmType.Pcm24Bit Then

            ' Replaces the last three characters of the input path with wav, so rec.raw gives
            ' rec.wav. A path without a three-letter extension still loses its last three
            ' characters.
            strOut = Left(strIn16, strIn16.Length - 3) & "wav"

            If nSampleRate = 8000 Then
                If OnConvertTo24_8000HZ(strIn16, strOut) Then
                    Return 0
                Else
                    Return 1
                End If
            ElseIf nSampleRate = 48000 Then
                If OnConvertTo24_48000HZ(strIn16, strOut) Then
                    Return 0
                Else
                    Return 1
                End If
            Else
                Return 1
            End If
            'convert to 16 bit
        ElseIf nType = TPcmType.Pcm16Bit Then
            If OnConvertTo16_8000HZ(strIn16, strOut) Then
                Return 0
            Else
                Return 1
            End If
        End If

    End Function

End Class

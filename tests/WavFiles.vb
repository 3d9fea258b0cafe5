''' <summary>
''' Writes the wav files the tests read: PCM of the given length, fmt size 18 adding the two-byte
''' extension, and an extra chunk placed between fmt and data.
''' </summary>
Module WavFiles
    Function WriteWav(ByVal path As String, ByVal sampleRate As Integer, ByVal channels As Int16, ByVal bits As Int16, ByVal ms As Integer,
                      Optional ByVal fmtSize As Integer = 16, Optional ByVal extraChunk As Byte() = Nothing) As String
        Dim blockAlign As Int16 = channels * bits \ 8
        Dim byteRate As Integer = sampleRate * blockAlign
        Dim dataSize As Integer = CLng(byteRate) * ms \ 1000
        Using w As New IO.BinaryWriter(IO.File.Create(path))
            w.Write(Text.Encoding.ASCII.GetBytes("RIFF"))
            w.Write(0)
            w.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            w.Write(fmtSize)
            w.Write(1S) : w.Write(channels) : w.Write(sampleRate) : w.Write(byteRate) : w.Write(blockAlign) : w.Write(bits)
            w.Write(New Byte(fmtSize - 17) {})
            If extraChunk IsNot Nothing Then w.Write(extraChunk)
            w.Write(Text.Encoding.ASCII.GetBytes("data"))
            w.Write(dataSize)
            w.Write(New Byte(dataSize - 1) {})
            w.Seek(4, IO.SeekOrigin.Begin)
            w.Write(CInt(w.BaseStream.Length - 8))
        End Using
        Return path
    End Function
End Module

Module modWavFile

    ''' <summary>
    ''' Walks the RIFF/WAVE chunks by id and size, skipping any other chunk. A file that is not
    ''' RIFF/WAVE or is cut short gives what could be read and 0 for the rest.
    ''' </summary>
    Function GetWavFileInfo(ByVal filePath As String) As clsWavFileInfo
        Dim info As New clsWavFileInfo
        Dim dataSize As Long = 0
        Try
            Using br As New IO.BinaryReader(IO.File.OpenRead(filePath))
                Dim fs As IO.Stream = br.BaseStream
                If Text.Encoding.ASCII.GetString(br.ReadBytes(4)) = "RIFF" Then
                    br.ReadUInt32() ' RIFF size
                    If Text.Encoding.ASCII.GetString(br.ReadBytes(4)) = "WAVE" Then
                        Do While fs.Length - fs.Position >= 8
                            Dim chunkId As String = Text.Encoding.ASCII.GetString(br.ReadBytes(4))
                            Dim chunkSize As Long = br.ReadUInt32()
                            Dim chunkStart As Long = fs.Position
                            If chunkId = "fmt " Then
                                info.fmtSize = chunkSize
                                info.audioFormat = br.ReadInt16()
                                info.numChannels = br.ReadInt16()
                                info.sampleRate = br.ReadInt32()
                                info.byteRate = br.ReadInt32()
                                info.blockAlign = br.ReadInt16()
                                info.bitsPerSample = br.ReadInt16()
                            ElseIf chunkId = "data" Then
                                dataSize = chunkSize
                            End If
                            ' Chunks of odd size are padded to an even one.
                            fs.Position = chunkStart + chunkSize + (chunkSize Mod 2)
                        Loop
                    End If
                End If
            End Using
        Catch ex As IO.EndOfStreamException
        End Try
        If info.byteRate > 0 Then
            info.durationMS = dataSize * 1000 \ info.byteRate
        End If
        info.durationHhMmSsMs = FormatDuration(info.durationMS)
        Return info
    End Function

    ''' <summary>
    ''' Formats milliseconds as hh:mm:ss.ms. Hours do not wrap at 24, since totals use it too.
    ''' </summary>
    Function FormatDuration(ByVal ms As Long) As String
        Return String.Format("{0:00}:{1:00}:{2:00}.{3:000}", ms \ 3600000, ms \ 60000 Mod 60, ms \ 1000 Mod 60, ms Mod 1000)
    End Function

End Module

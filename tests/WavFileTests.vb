''' <summary>
''' Checks the wav header reader, the duration format and the form's file name filter, each test
''' writing into its own random temp folder that Dispose deletes; Fields lays a result out in one
''' fixed order so a single Assert.Equal compares every field.
''' </summary>
Public Class WavFileTests
    Implements IDisposable

    Private ReadOnly dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(dir, True)
    End Sub

    Private Shared Function Fields(ByVal info As clsWavFileInfo) As Object()
        Return {info.fmtSize, info.audioFormat, info.numChannels, info.sampleRate, info.byteRate, info.blockAlign, info.bitsPerSample, info.durationMS, info.durationHhMmSsMs}
    End Function

    <Fact>
    Public Sub GetWavFileInfoReadsTheHeaderAndSkipsOtherChunks()
        Dim plain = WriteWav(IO.Path.Combine(dir, "plain.wav"), 44100, 2, 16, 2250)
        ' 2250 ms at byte rate 176400 is 396900 data bytes, and 396900 * 1000 \ 176400 gives back
        ' 2250.
        Assert.Equal(New Object() {16, 1S, 2S, 44100, 176400, 4S, 16S, 2250L, "00:00:02.250"}, Fields(GetWavFileInfo(plain)))

        ' A LIST chunk of odd size 5, padded to 6, between an 18-byte fmt chunk and data.
        Dim list As Byte() = Text.Encoding.ASCII.GetBytes("LIST").Concat(BitConverter.GetBytes(5)).Concat(Text.Encoding.ASCII.GetBytes("INFOx")).Concat({0}).ToArray()
        ' The fmt chunk's two extra bytes and the LIST pad byte must both be skipped for data to
        ' be found.
        Dim extended = WriteWav(IO.Path.Combine(dir, "extended.wav"), 22050, 1, 8, 500, 18, list)
        Assert.Equal(New Object() {18, 1S, 1S, 22050, 22050, 1S, 8S, 500L, "00:00:00.500"}, Fields(GetWavFileInfo(extended)))
    End Sub

    <Fact>
    Public Sub GetWavFileInfoGivesZerosForWhatCannotBeRead()
        Dim notWav = IO.Path.Combine(dir, "notwav.wav")
        IO.File.WriteAllText(notWav, "this is not a RIFF file at all")
        ' The first four bytes are not RIFF, so every field stays zero.
        Assert.Equal(New Object() {0, 0S, 0S, 0, 0, 0S, 0S, 0L, "00:00:00.000"}, Fields(GetWavFileInfo(notWav)))

        ' Cut short after the channel count.
        Dim cut = IO.Path.Combine(dir, "cut.wav")
        ' 24 bytes end just after the channel count, so reading the sample rate hits the end and
        ' what follows stays zero.
        IO.File.WriteAllBytes(cut, IO.File.ReadAllBytes(WriteWav(IO.Path.Combine(dir, "whole.wav"), 8000, 1, 16, 1000)).Take(24).ToArray())
        Assert.Equal(New Object() {16, 1S, 1S, 0, 0, 0S, 0S, 0L, "00:00:00.000"}, Fields(GetWavFileInfo(cut)))
    End Sub

    <Fact>
    Public Sub FormatDurationDoesNotWrapHours()
        ' 90061001 ms is 25 hours with 61001 ms over, which is 1 min 1 s 1 ms.
        Assert.Equal("25:01:01.001", FormatDuration(90061001))
    End Sub

    <Fact>
    Public Sub FilterFilePathsMatchesTheFileNameOnlyInAnyCase()
        Using frm As New frmTaranga
            ' The first path has rain only in a folder name, so it is left out.
            Assert.Equal({"/y/RAINfall.WAV"}, frm.FilterFilePaths({"/x/rain/a.wav", "/y/RAINfall.WAV", "/z/b.wav"}, "rain"))
        End Using
    End Sub
End Class

''' <summary>
''' What GetWavFileInfo reads from a wav file's header, in the types of the report's columns.
''' </summary>
Public Class clsWavFileInfo
    Public fmtSize As Integer
    Public audioFormat As Int16
    Public numChannels As Int16
    Public sampleRate As Integer
    Public byteRate As Integer
    Public blockAlign As Int16
    Public bitsPerSample As Int16
    Public durationHhMmSsMs As String
    Public durationMS As Long
End Class

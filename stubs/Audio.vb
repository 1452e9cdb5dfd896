' Stand-in for Managed DirectX's Microsoft.DirectX.AudioVideoPlayback.Audio (Windows only, served by no
' registry). It plays no sound, as there is no sound device: it loads the named file, failing when the
' file can't be read, and tells on standard output when it would play and when it would stop.
Public Class Audio

    Private ReadOnly m_FileName As String

    Public Sub New(ByVal fileName As String)
        System.IO.File.ReadAllBytes(fileName)
        m_FileName = fileName
    End Sub

    Public Sub Play()
        Console.WriteLine("Audio: play " & m_FileName)
    End Sub

    Public Sub [Stop]()
        Console.WriteLine("Audio: stop " & m_FileName)
    End Sub

End Class

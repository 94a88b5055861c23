' Stand-in for the game's ucc.exe, which cannot be had here. It answers only what Create
' Redirects asks of it: "ucc compress FILE" writes FILE.uz beside FILE, the file's bytes
' compressed with the framework's DeflateStream (not the game's own .uz format).
Imports System.IO
Imports System.IO.Compression

Module Ucc
    Function Main(ByVal args As String()) As Integer
        If args.Length <> 2 OrElse args(0).ToLower <> "compress" Then
            Console.Error.WriteLine("Usage: ucc compress FILE")
            Return 1
        End If
        If Not File.Exists(args(1)) Then
            Console.Error.WriteLine("File not found: " + args(1))
            Return 2
        End If
        Using source As FileStream = File.OpenRead(args(1)), target As FileStream = File.Create(args(1) + ".uz"), compressor As New DeflateStream(target, CompressionMode.Compress)
            source.CopyTo(compressor)
        End Using
        Console.WriteLine("Compressed " + args(1) + " to " + args(1) + ".uz")
        Return 0
    End Function
End Module

' Stand-in for one member of Visual Basic's run-time library, FileOpen. Mono's runtime decodes a
' file opened with FileOpen as UTF-8; the Windows runtime reads it in the ANSI code page, 1252, in
' which the text listings are written. This module, in the program's root namespace, takes the
' program's FileOpen calls before Microsoft.VisualBasic's; LineInput, EOF, FileClose and FileLen
' stay the runtime's own.
Module ArchivosAnsi

    ''' <summary>
    ''' Reads the file in code page 1252 and has the runtime open a UTF-8 copy of it under the same
    ''' file number, so that LineInput gives the text that the Windows runtime gives. The program opens
    ''' files only in Input mode. The copy is deleted once open, and goes when the file is closed.
    ''' </summary>
    Public Sub FileOpen(ByVal FileNumber As Integer, ByVal FileName As String, ByVal Mode As OpenMode,
                        Optional ByVal Access As OpenAccess = OpenAccess.Default,
                        Optional ByVal Share As OpenShare = OpenShare.Default,
                        Optional ByVal RecordLength As Integer = -1)
        Dim Copia As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(Copia, IO.File.ReadAllText(FileName, Text.Encoding.GetEncoding(1252)), New Text.UTF8Encoding(False))
        Microsoft.VisualBasic.FileSystem.FileOpen(FileNumber, Copia, Mode, Access, Share, RecordLength)
        IO.File.Delete(Copia)
    End Sub

End Module

Imports System.IO

''' <summary>
''' Writes a page's literal markup (args(0)) as the Win32 resource file (args(1)) that ASP.NET's
''' ReadStringResource reads: one resource of type 0xEBB, id 101, after the empty entry a .res file opens with.
''' </summary>
Module Program

    Sub Main(ByVal args As String())
        Dim data As Byte() = File.ReadAllBytes(args(0))
        Using w As New BinaryWriter(File.Create(args(1)))
            WriteHeader(w, 0, 0, 0, 0)
            WriteHeader(w, data.Length, &HEBB, 101, &H30)
            w.Write(data)
            w.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
        End Using
    End Sub

    Private Sub WriteHeader(ByVal w As BinaryWriter, ByVal dataSize As Integer, ByVal type As Integer, ByVal name As Integer, ByVal memoryFlags As Integer)
        w.Write(dataSize)
        w.Write(32)
        w.Write(CUShort(&HFFFF)) : w.Write(CUShort(type))
        w.Write(CUShort(&HFFFF)) : w.Write(CUShort(name))
        w.Write(0) ' DataVersion
        w.Write(CUShort(memoryFlags)) : w.Write(CUShort(0)) ' LanguageId
        w.Write(0) : w.Write(0) ' Version, Characteristics
    End Sub

End Module

' Stand-in for the ECO unit: speaks the unit's side of the serial protocol on standard input and
' output, so that socat can join it to a pseudo-terminal (see ../start-unit.sh).
'   EcoUnit.exe IMAGE
' Its 200 bytes of memory are IMAGE's bytes, or 200 x &HFF when IMAGE does not exist (a unit with
' no parameter set). "ECO1" and a line end -> "lppp"; "RX" and a line end -> the 200 bytes; a
' 251-byte block -> bytes 0..199 become the memory and are written to IMAGE.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text

Module EcoUnit

    Sub Main(ByVal args() As String)
        Dim image As String = args(0)
        Dim memory(199) As Byte
        If File.Exists(image) Then
            Array.Copy(File.ReadAllBytes(image), memory, 200)
        Else
            For i As Integer = 0 To 199
                memory(i) = &HFF
            Next
        End If

        Dim input As Stream = Console.OpenStandardInput()
        Dim output As Stream = Console.OpenStandardOutput()
        Dim received As New List(Of Byte)
        Dim chunk(1023) As Byte

        Do
            Dim count As Integer = input.Read(chunk, 0, chunk.Length)
            If count <= 0 Then Exit Do
            For i As Integer = 0 To count - 1
                received.Add(chunk(i))
            Next

            Dim text As String = Encoding.ASCII.GetString(received.ToArray()).TrimEnd(ChrW(13), ChrW(10))
            Dim lineEnded As Boolean = received(received.Count - 1) = 10
            If lineEnded AndAlso text = "ECO1" Then
                output.Write(Encoding.ASCII.GetBytes("lppp"), 0, 4)
                received.Clear()
            ElseIf lineEnded AndAlso text = "RX" Then
                output.Write(memory, 0, 200)
                received.Clear()
            ElseIf received.Count >= 251 Then
                received.CopyTo(0, memory, 0, 200)
                File.WriteAllBytes(image, memory)
                received.RemoveRange(0, 251)
            End If
            output.Flush()
        Loop
    End Sub

End Module

' Stand-in for the USB dongle and the loggers in its range, which are hardware: answers the dongle's protocol,
' line by line on stdin/stdout, for the devices named on the command line (name manufHex memoryFile, repeatable).
' Each device serves its file's bytes on READ and forgets them on CLEAR, as an erased memory.
Module Program
    Sub Main(ByVal args() As String)
        Dim names As New List(Of String), manufs As New List(Of Integer), memories As New List(Of Byte())
        For i As Integer = 0 To args.Length - 3 Step 3
            names.Add(args(i))
            manufs.Add(Convert.ToInt32(args(i + 1), 16))
            memories.Add(IO.File.ReadAllBytes(args(i + 2)))
        Next
        Dim current As Integer = -1
        Console.Out.NewLine = vbCrLf
        Dim line As String = Console.ReadLine()
        Do While line IsNot Nothing
            Dim cmd As String = line.Split(" "c)(0)
            If current < 0 AndAlso Array.IndexOf({"NAME", "READ", "CLEAR"}, cmd) >= 0 Then cmd = ""
            Select Case cmd
                Case "SCAN"
                    For i As Integer = 0 To names.Count - 1
                        Console.WriteLine(names(i) & ";" & manufs(i).ToString("X4"))
                    Next
                    Console.WriteLine("OK")
                Case "CONNECT"
                    current = names.IndexOf(line.Substring(cmd.Length).Trim().Split(";"c)(0))
                    Console.WriteLine(If(current < 0, "ERROR", "OK"))
                Case "NAME"
                    Console.WriteLine(names(current))
                Case "READ"
                    Console.WriteLine(BitConverter.ToString(memories(current)).Replace("-", ""))
                Case "CLEAR"
                    memories(current) = New Byte() {}
                    Console.WriteLine("OK")
                Case "DISCONNECT"
                    current = -1
                    Console.WriteLine("OK")
                Case Else
                    Console.WriteLine("ERROR")
            End Select
            line = Console.ReadLine()
        Loop
    End Sub
End Module

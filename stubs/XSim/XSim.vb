' Stand-in for X-Sim, not part of the program: it writes X-Sim's shared slot
' "Global\xsimgaugeslot", here the POSIX shared memory file /dev/shm/Global\xsimgaugeslot that
' stubs/kernel32.c opens. The slot is 209 Int32 fields (836 bytes); slotdata30 to slotdata39, from
' byte 436, are RPM, gear, speed, pit, limiter, ignition, fuel, water temperature, oil
' temperature and lap count.
'   XSim.exe RPM GEAR SPEED PIT LIMITER IGNITION FUEL WATER OIL LAPS   writes those ten values
'   XSim.exe FEEDFILE            writes the file's lines of ten values in turn, 200 ms apart
' Then it keeps the slot until Enter (or the end of its input) and removes it.
Imports System.IO

Module XSim
    Const Slot = "/dev/shm/Global\xsimgaugeslot"

    Sub Main(args As String())
        Dim lines = If(args.Length = 1, File.ReadAllLines(args(0)), {String.Join(" ", args)})
        Using stream As New FileStream(Slot, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
            stream.SetLength(836)
            Dim writer As New BinaryWriter(stream)
            For Each line In lines
                stream.Seek(436, SeekOrigin.Begin)
                For Each value In line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Take(10)
                    writer.Write(CInt(value))
                Next
                writer.Flush()
                Console.WriteLine("slot: " & line)
                Threading.Thread.Sleep(200)
            Next
            Console.ReadLine()
        End Using
        File.Delete(Slot)
    End Sub
End Module

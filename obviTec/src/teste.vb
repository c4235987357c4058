' Reads the linker timestamp from an assembly file's PE header and converts it from UTC into the
' target zone, or the local zone by default.
Imports System.Reflection

Module teste
    Public Function GetLinkerTime(ByVal assembly As Assembly, Optional ByVal target As TimeZoneInfo = Nothing) As DateTime
        Dim Filepath = assembly.Location
        Const PeHeaderOffset = 60
        Const LinkerTimestampOffset = &H8

        Dim bytes(2047) As Byte
        Using stream = New IO.FileStream(Filepath, IO.FileMode.Open, IO.FileAccess.Read)
            stream.Read(bytes, 0, 2048)
        End Using

        ' The header offset stored at byte 60 must point inside the 2048-byte buffer, or the next
        ' read throws.
        Dim headerPos = BitConverter.ToInt32(bytes, PeHeaderOffset)
        Dim secondsSince19700101 = BitConverter.ToInt32(bytes, headerPos + LinkerTimestampOffset)
        Dim epoch = New DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)
        Dim tt = epoch.AddSeconds(secondsSince19700101)

        Return TimeZoneInfo.ConvertTimeFromUtc(tt, If(target, TimeZoneInfo.Local))
    End Function
End Module

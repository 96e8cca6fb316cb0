' Plain stand-in for PlanePlotter's document, compiled in only where the program is not built on
' Windows, where PlanePlotter cannot run. It holds only the members that Form1 calls and reads the
' aircraft afresh on each call from the CSV file named by the environment variable
' PLANEPLOTTER_PLANES, one aircraft a line:
' ident,callsign,latitude,longitude,altitude,track,speed,squawk,vertical rate,time,source
' With no such file each call fails, as with no PlanePlotter running.
<System.Runtime.InteropServices.ProgId("PlanePlotter.Document")>
Public Class PlanePlotterDocument

    Private Function Planes() As String()()
        Dim lines = System.IO.File.ReadAllLines(Environment.GetEnvironmentVariable("PLANEPLOTTER_PLANES"))
        Return lines.Where(Function(line) line.Trim() <> "").Select(Function(line) line.Split(","c).Select(Function(field) field.Trim()).ToArray()).ToArray()
    End Function

    Private Shared Function Number(field As String, width As Integer, format As String) As String
        Dim value = If(field = "", 0, Double.Parse(field, Globalization.CultureInfo.InvariantCulture))
        Return value.ToString(format, Globalization.CultureInfo.InvariantCulture).PadLeft(width)
    End Function

    Public Function getallplanecount() As Integer
        Return Planes().Length
    End Function

    ' One row of fixed columns: 1-6 ident, 17-24 callsign, 26-34 latitude, 36-45 longitude,
    ' 47-51 altitude, 54-58 track, 61-65 ground speed, 85-88 squawk, 103 source.
    Public Function getallplanedata(index As Integer, column As Integer) As String
        Dim fields = Planes()(index)
        Dim row As New Text.StringBuilder(New String(" "c, 103))
        Dim put = Sub(position As Integer, text As String) row.Remove(position - 1, text.Length).Insert(position - 1, text)
        put(1, fields(0).PadRight(6))
        put(17, fields(1).PadRight(8))
        put(26, Number(fields(2), 9, "0.00000"))
        put(36, Number(fields(3), 10, "0.00000"))
        put(47, Number(fields(4), 5, "0"))
        put(54, Number(fields(5), 5, "0.0"))
        put(61, Number(fields(6), 5, "0.0"))
        put(85, fields(7).PadLeft(4, "0"c))
        put(103, fields(10))
        Return row.ToString()
    End Function

    ' Field 8 is the aircraft's time, field 21 its vertical rate.
    Public Function GetPlaneDataByName(ident As String, field As Integer) As String
        Dim fields = Planes().First(Function(plane) plane(0) = ident)
        If field = 8 Then Return Date.Parse(fields(9), Globalization.CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        Return Number(fields(8), 1, "0")
    End Function

End Class

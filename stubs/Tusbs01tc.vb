' Stand-in for the USB thermocouple unit's driver DLL (Tusbs01tc_*), which can't be had here, nor
' the units. The readings come from the text file named by TUSBS01TC_DATA: one line a sample, the
' readings of ID0 to ID3 separated by commas. A unit whose field is empty on the first line is not
' connected. The results are the driver's codes: 0 done, 3 already open, 6 unit not found,
' 7 unit not open, 8 parameter error.
Imports System.Diagnostics
Imports System.Globalization
Imports System.IO

Public Module Tusbs01tc
    Private mLines() As String = {}
    Private ReadOnly mOpen(3) As Boolean
    Private ReadOnly mNext(3) As Integer
    Private ReadOnly mClock(3) As Stopwatch
    Private ReadOnly mStep(3) As Integer
    Private ReadOnly mTaken(3) As Long

    Public Function Tusbs01tc_Device_Open(ByVal id As Short) As Short
        Dim path As String = Environment.GetEnvironmentVariable("TUSBS01TC_DATA")
        mLines = If(path <> "" AndAlso File.Exists(path), File.ReadAllLines(path), New String() {})
        If mLines.Length = 0 OrElse mLines(0).Split(","c)(id).Trim() = "" Then Return 6
        If mOpen(id) Then Return 3
        mOpen(id) = True
        mNext(id) = 0
        mClock(id) = Nothing
        Return 0
    End Function

    Public Function Tusbs01tc_Device_Close(ByVal id As Short) As Short
        If Not mOpen(id) Then Return 7
        mOpen(id) = False
        Return 0
    End Function

    ' The unit's own clock takes one sample every tm x 10 ms.
    Public Function Tusbs01tc_Start_Sample(ByVal id As Short, ByVal tm As Short) As Short
        If Not mOpen(id) Then Return 7
        If tm <= 0 Then Return 8
        mStep(id) = tm * 10
        mTaken(id) = 0
        mClock(id) = Stopwatch.StartNew()
        Return 0
    End Function

    Public Function Tusbs01tc_Single_Sample(ByVal id As Short, ByRef data As Double, ByVal type As Byte) As Short
        If Not mOpen(id) Then Return 7
        data = NextReading(id)
        Return 0
    End Function

    ' Stores the samples that fell due since the last call, at most num and the array's length,
    ' and sets num to how many it stored; the rest wait for the next call.
    Public Function Tusbs01tc_Get_Datas(ByVal id As Short, ByVal data() As Double, ByVal valid() As Byte, ByRef num As Byte, ByVal type As Byte) As Short
        If Not mOpen(id) Then Return 7
        Dim due As Long = 0
        If mClock(id) IsNot Nothing Then due = mClock(id).ElapsedMilliseconds \ mStep(id) - mTaken(id)
        Dim count As Integer = CInt(Math.Min(due, Math.Min(num, data.Length)))
        For n As Integer = 0 To count - 1
            data(n) = NextReading(id)
            valid(n) = 1
        Next
        mTaken(id) += count
        num = CByte(count)
        Return 0
    End Function

    Private Function NextReading(ByVal id As Short) As Double
        Dim fields() As String = mLines(mNext(id)).Split(","c)
        mNext(id) = (mNext(id) + 1) Mod mLines.Length
        Return Double.Parse(fields(id), CultureInfo.InvariantCulture)
    End Function
End Module

Imports System.Reflection

' Drives the program's windows as a user would: opens the main window, pumps its timers, and
' acts on the modal dialogs and message boxes it shows.
Module Helpers
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    ' The driver stand-in's sample lines for ID0 and ID1; ID2 and ID3 are not connected.
    Public ReadOnly Readings() As String = {"20,30,,", "22,32,,", "24,34,,", "26,36,,"}

    ' Points the driver stand-in at these sample lines and opens the main window.
    Public Function OpenMain(ParamArray readings() As String) As frmMain
        Dim path As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(path, readings)
        Environment.SetEnvironmentVariable("TUSBS01TC_DATA", path)
        For id As Short = 0 To UNITMAX - 1
            Tusbs01tc_Device_Close(id)
        Next
        Dim frm As New frmMain
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Public Sub Pump(ByVal ms As Integer)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < ms
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
    End Sub

    ' Runs action; each form of type T that opens meanwhile is handed to onForm once.
    Public Sub OnDialog(Of T As Form)(ByVal onForm As Action(Of T), ByVal action As Action)
        Dim handled As New List(Of Form)
        Using tm As New Timer With {.Interval = 50}
            AddHandler tm.Tick, Sub()
                                    For Each f As T In Application.OpenForms.OfType(Of T).ToArray()
                                        If f.Visible And Not handled.Contains(f) Then
                                            handled.Add(f)
                                            onForm(f)
                                        End If
                                    Next
                                End Sub
            tm.Start()
            action()
            Pump(100)
        End Using
    End Sub

    ' Runs action, answering each message box it shows; returns their texts.
    Public Function Answering(ByVal answer As DialogResult, ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        OnDialog(Of Form)(Sub(f)
                              If f.GetType().Name = "MessageBoxForm" Then
                                  texts.Add(CStr(f.GetType().GetField("msgbox_text", Hidden).GetValue(f)))
                                  f.DialogResult = answer
                              End If
                          End Sub, action)
        Return texts
    End Function

    ' Types the file name into a file dialog and presses its Save or Open button, as a user does.
    Public Function TypedFileName(ByVal f As Form, ByVal fileName As String) As Boolean
        If f.GetType().Name <> "DialogForm" Then Return False
        Descendants(f).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
        f.AcceptButton.PerformClick()
        Return True
    End Function

    Private Function Descendants(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(Descendants(k)))
    End Function

    Public Function NewFileName() As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".tu1")
    End Function

    ' Calls a private member of the window, such as an event handler.
    Public Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, Hidden).Invoke(target, args)
    End Function

    ' The readings a unit's buffer holds.
    Public Function Values(ByVal id As Integer) As Double()
        Return gMeasUnitData(id).vbuf.Cast(Of Double).ToArray()
    End Function

    ' A left-button press on the chart at the given pixel.
    Public Function LeftAt(ByVal x As Integer, ByVal y As Integer) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
    End Function
End Module

' The program's own setting and measuring steps, as a user takes them.
Module Steps
    ' The conditions a user sets in 測定条件設定: the units, the PC's timer or the device's, the
    ' interval in ms, and the averaging count (1: none).
    Public Sub SetConditions(ByVal units() As Integer, ByVal pcTimer As Boolean, ByVal interval As Integer, Optional ByVal averNum As Integer = 1)
        For i As Integer = 0 To UNITMAX - 1
            gSetData.unitset(i).measflg = units.Contains(i)
        Next
        gSetData.tmflg = pcTimer
        gSetData.tmInterval = interval
        gSetData.averflg = averNum > 1
        gSetData.averNum = averNum
        gSetData.measType = False
    End Sub

    Public Sub PumpUntil(ByVal done As Func(Of Boolean), Optional ByVal timeoutMs As Integer = 10000)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While Not done() And sw.ElapsedMilliseconds < timeoutMs
            Pump(20)
        End While
    End Sub

    ' Measures ID0 and ID1 by the device's timer every 10 ms until the chart holds points, then
    ' stops and lets the last drawing and temp file write run.
    Public Sub Measure(ByVal frm As frmMain)
        SetConditions({0, 1}, False, 10)
        frm.btnMeasure.PerformClick()
        PumpUntil(Function() gMeasMainData.DataCounter >= 10)
        frm.btnMeasure.PerformClick()
        Pump(1100)
    End Sub
End Module

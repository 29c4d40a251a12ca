' Polls a USB HID device on a timer and plots two temperature readings on two graphs. Detection
' sizes the output buffer to the device's reported input length and starts the timer, and each
' tick sends that buffer with byte 1 set and reads the reply. Replies go through Me.Invoke to
' AccessForm, which decodes two 16-bit values and adds them to the graphs. Removal stops the
' timer.
Imports NetHIDLibrary

Public Class Form1

#Region " Variables "

    Private Const lm35vref As Double = 1800 '----- In mV
    Private Const lm35res As Double = 10 '----- mV / Grad
    Private Const max12bit As Double = 4095

    Dim outputBuffer As Byte()

#End Region

#Region " GUI "

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        HidControl1.VendorID = &H1234
        HidControl1.ProductID = &H1
        HidControl1.UseControlTransferOnly = False
        Graph1.Title = "DS1820"
        Graph1.GraphicMode = Drawing2D.SmoothingMode.AntiAlias
        Graph2.Title = "LM35"
        Graph2.GraphicMode = Drawing2D.SmoothingMode.AntiAlias

    End Sub

#End Region

#Region " HID Api "

    '----- Callback Messages

    Private Sub HidControl1_OnCloseCommunications(ByVal sender As Object, ByVal msg As String) Handles HidControl1.OnCloseCommunications
        '----- Do nothing
    End Sub

    Private Sub HidControl1_OnDataReceived(ByVal sender As Object, ByVal data As Byte()) Handles HidControl1.OnDataReceived
        MyMarshalToForm(data)
    End Sub

    Private Sub HidControl1_OnDeviceAttached(ByVal sender As Object, ByVal e As DeviceAttributes) Handles HidControl1.OnDeviceAttached
        'DeviceAttached = Devices that are attached or Re-Attached
        tmrContinuousDataCollect.Start()
        StatusLabel.Text = "Device attached"
    End Sub

    Private Sub HidControl1_OnDeviceDetected(ByVal sender As Object, ByVal e As DeviceAttributes) Handles HidControl1.OnDeviceDetected
        StatusLabel.Text = "Device detected"
        ' The buffer must be sized here before the first tick, because the tick writes index 1 and
        ' so needs at least two elements.
        Array.Resize(outputBuffer, e.NUMBER_INPUT_DATA_INDICES)
        tmrContinuousDataCollect.Enabled = True
        tmrContinuousDataCollect.Start()
    End Sub

    Private Sub HidControl1_OnDeviceRemoved(ByVal sender As Object, ByVal e As DeviceAttributes) Handles HidControl1.OnDeviceRemoved
        tmrContinuousDataCollect.Stop()
        StatusLabel.Text = "Device removed"
    End Sub

    Private Sub tmrContinuousDataCollect_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrContinuousDataCollect.Tick
        ' Byte 1 is set to &HFF before every exchange, and the same buffer is reused on each tick.
        outputBuffer(1) = &HFF
        HidControl1.ReadAndWriteToDevice(outputBuffer)
    End Sub

#End Region

#Region " Functions "

    Private Function getTempFromLM35(ByVal Value As UShort) As Double

        ' Converts a 12-bit ADC count to degrees: count × 1800 mV / 4095 gives millivolts, and
        ' dividing by 10 mV per degree gives degrees, e.g. 2275 → 1000 mV → 100.0.
        Return Value * lm35vref / max12bit / lm35res

    End Function

    Private Function getTempFromDS1820(ByVal Value As UShort) As Double

        ' The upper bits are whole degrees and the low four bits are sixteenths, e.g. &H191 = 401
        ' → 25 + 1 × 0.0625 = 25.0625.
        Dim ipart As Double = Value >> 4
        Dim fpart As Double = (Value And &HF) * 0.0625

        Return ipart + fpart

    End Function

#End Region

#Region " Thread safe "

    Private Delegate Sub MarshalToForm(ByVal data As Byte())

    Private Sub AccessForm(ByVal data As Byte())
        Dim rawValue As UShort = 0

        ' Index 0 is never read; each value is big-endian, high byte first (bytes 1–2, then 3–4).
        rawValue = data(1) And &HFF
        rawValue = (rawValue << 8) + data(2)
        Graph1.AddValue(getTempFromDS1820(rawValue))
        rawValue = 0
        rawValue = data(3) And &HFF
        rawValue = (rawValue << 8) + data(4)
        Graph2.AddValue(getTempFromLM35(rawValue))

    End Sub

    Private Sub MyMarshalToForm(ByVal data As Byte())
        Dim d As MarshalToForm
        Dim args() As Object = {data}
        d = AddressOf AccessForm
        ' Invoke runs AccessForm on the form's thread and waits for it to finish, so graph updates
        ' never happen on the caller's thread.
        Me.Invoke(d, args)
    End Sub

#End Region

End Class

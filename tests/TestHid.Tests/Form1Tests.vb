'----- Form1 against the stand-in device; HID_DEVICES is process-wide, so all tests stay in this class.

Public Class Form1Tests
    Implements IDisposable

#Region " Helpers "

    ''' <summary>
    ''' Each test instance gets its own random device folder, so files written by one test never
    ''' appear in another.
    ''' </summary>
    Private ReadOnly devices As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private form As TestHid.Form1

    Public Sub New()
        Directory.CreateDirectory(devices)
        Environment.SetEnvironmentVariable("HID_DEVICES", devices)
    End Sub

    Private Sub ShowForm()
        form = New TestHid.Form1()
        form.Show()
    End Sub

    '----- Pumps the form's messages until the condition holds or the seconds have passed
    Private Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 5) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until condition() OrElse Date.Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then
            form.tmrContinuousDataCollect.Stop()
            WaitFor(Function() False, 0.3)
            form.Dispose()
        End If
        Directory.Delete(devices, True)
    End Sub

#End Region

#Region " Tests "

    <Fact>
    Public Sub DevicePresentAtStartIsPlotted()
        File.WriteAllText(Path.Combine(devices, "1234_0001"), "00 01 91 08 E3" & vbLf & "00 01 90 0F FF" & vbLf)
        ShowForm()

        Assert.True(WaitFor(Function() form.Graph2.Values.Count >= 2))
        Assert.Equal("Device detected", form.StatusLabel.Text)
        Assert.Equal(New Double() {25.0625, 25}, form.Graph1.Values.Take(2))
        Assert.Equal(New Double() {100, 180}, form.Graph2.Values.Take(2))
        Assert.Equal("00 FF 00 00 00", File.ReadAllLines(Path.Combine(devices, "1234_0001.out"))(0))
    End Sub

    <Fact>
    Public Sub DeviceRemovedAndPutBack()
        Dim device As String = Path.Combine(devices, "1234_0001")
        File.WriteAllText(device, "00 01 91 08 E3" & vbLf)
        ShowForm()
        Assert.True(WaitFor(Function() form.Graph1.Values.Count >= 1))

        ' Once the file is gone, the next 500 ms tick raises OnDeviceRemoved and
        ' OnCloseCommunications.
        File.Move(device, device & ".away")
        Assert.True(WaitFor(Function() form.StatusLabel.Text = "Device removed"))
        Dim count As Integer = form.Graph1.Values.Count
        ' A 1.5 s pause spans several ticks, so an unchanged count shows no values arrive while
        ' the file is away.
        WaitFor(Function() False, 1.5)
        Assert.Equal(count, form.Graph1.Values.Count)

        File.Move(device & ".away", device)
        ' Re-detection raises OnDeviceDetected and then OnDeviceAttached, because the first tick
        ' already ran, so "attached" is the last status.
        Assert.True(WaitFor(Function() form.StatusLabel.Text = "Device attached"))
        Assert.True(WaitFor(Function() form.Graph1.Values.Count > count))
    End Sub

    <Fact>
    Public Sub DeviceWithOtherIdsIsIgnored()
        File.WriteAllText(Path.Combine(devices, "1234_0002"), "00 01 91 08 E3" & vbLf)
        ShowForm()

        ' Two seconds span four detection ticks; the file name never matches the form's product
        ' ID.
        WaitFor(Function() False, 2)
        Assert.Equal("Device disconnected", form.StatusLabel.Text)
        Assert.Empty(form.Graph1.Values)
    End Sub

#End Region

End Class

'----- Replacement for NetHIDLibrary, which no registry serves: a stand-in HID device.
'----- A device is a file named VendorID_ProductID (four hex digits each) in the folder that
'----- HID_DEVICES names; each line of it is one input report in hex bytes. Output reports are
'----- appended to the file of the same name plus ".out".

Namespace NetHIDLibrary

    Public Class DeviceAttributes
        Public NUMBER_INPUT_DATA_INDICES As UShort '----- Report length in bytes
    End Class

    Public Class HidControl
        Inherits UserControl

#Region " Variables "

        Public Property VendorID As UShort
        Public Property ProductID As UShort
        Public Property UseControlTransferOnly As Boolean '----- Kept; one path for reports

        Public Event OnDeviceDetected(ByVal sender As Object, ByVal e As DeviceAttributes)
        Public Event OnDeviceAttached(ByVal sender As Object, ByVal e As DeviceAttributes)
        Public Event OnDeviceRemoved(ByVal sender As Object, ByVal e As DeviceAttributes)
        Public Event OnDataReceived(ByVal sender As Object, ByVal data As Byte())
        Public Event OnCloseCommunications(ByVal sender As Object, ByVal msg As String)

        Private WithEvents tmrDeviceCheck As New Timer With {.Interval = 500}
        Private attributes As DeviceAttributes
        Private looked As Boolean
        Private nextReport As Integer

#End Region

#Region " Device "

        Private Function DevicePath() As String
            Return IO.Path.Combine(If(Environment.GetEnvironmentVariable("HID_DEVICES"), ""), VendorID.ToString("X4") & "_" & ProductID.ToString("X4"))
        End Function

        Private Function ReadReports() As Byte()()
            Return IO.File.ReadAllLines(DevicePath()).Where(Function(l) l.Trim() <> "").Select(Function(l) l.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(h) Convert.ToByte(h, 16)).ToArray()).ToArray()
        End Function

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            tmrDeviceCheck.Start()
        End Sub

        Private Sub tmrDeviceCheck_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrDeviceCheck.Tick
            Dim present As Boolean = IO.File.Exists(DevicePath())

            If present AndAlso attributes Is Nothing Then
                attributes = New DeviceAttributes With {.NUMBER_INPUT_DATA_INDICES = CUShort(ReadReports()(0).Length)}
                RaiseEvent OnDeviceDetected(Me, attributes)
                If looked Then RaiseEvent OnDeviceAttached(Me, attributes)
            ElseIf Not present AndAlso attributes IsNot Nothing Then
                RaiseEvent OnDeviceRemoved(Me, attributes)
                attributes = Nothing
                RaiseEvent OnCloseCommunications(Me, "Device removed")
            End If
            looked = True
        End Sub

        Public Sub ReadAndWriteToDevice(ByVal buffer As Byte())
            If Not IO.File.Exists(DevicePath()) Then Return

            '----- Write the output report, read the next input report, answer off the form's thread
            IO.File.AppendAllText(DevicePath() & ".out", BitConverter.ToString(buffer).Replace("-", " ") & Environment.NewLine)
            Dim reports As Byte()() = ReadReports()
            Dim report As Byte() = reports(nextReport Mod reports.Length)
            nextReport += 1
            Threading.ThreadPool.QueueUserWorkItem(Sub(state) RaiseEvent OnDataReceived(Me, report))
        End Sub

#End Region

    End Class

End Namespace

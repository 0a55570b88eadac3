Imports System.Runtime.InteropServices

Namespace QuavoVex
    ''' <summary>
    ''' Turns the display off and on through the display driver's power escape, as a Windows Mobile
    ''' program does.
    ''' </summary>
    Public Class Video
        Private Const SETPOWERMANAGEMENT As Integer = 6147
        Private Const VideoPowerOn As Integer = 1
        Private Const VideoPowerOff As Integer = 4

        <DllImport("coredll.dll")> Private Shared Function GetDC(ByVal hWnd As IntPtr) As IntPtr
        End Function

        <DllImport("coredll.dll")> Private Shared Function ReleaseDC(ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer
        End Function

        <DllImport("coredll.dll")> Private Shared Function ExtEscape(ByVal hDC As IntPtr, ByVal nEscape As Integer, ByVal cbInput As Integer, ByVal lpszInData() As Byte, ByVal cbOutput As Integer, ByVal lpszOutData As IntPtr) As Integer
        End Function

        Public Shared Sub PowerOff()
            SetPowerState(VideoPowerOff)
        End Sub

        Public Shared Sub PowerOn()
            SetPowerState(VideoPowerOn)
        End Sub

        ''' <summary>
        ''' Sends VIDEO_POWER_MANAGEMENT (Length, DPMSVersion, PowerState) to the screen's display
        ''' driver.
        ''' </summary>
        Private Shared Sub SetPowerState(ByVal PowerState As Integer)
            Dim vpm(11) As Byte
            BitConverter.GetBytes(vpm.Length).CopyTo(vpm, 0)
            BitConverter.GetBytes(1).CopyTo(vpm, 4)
            BitConverter.GetBytes(PowerState).CopyTo(vpm, 8)
            Dim hDC As IntPtr = GetDC(IntPtr.Zero)
            ExtEscape(hDC, SETPOWERMANAGEMENT, vpm.Length, vpm, 0, IntPtr.Zero)
            ReleaseDC(IntPtr.Zero, hDC)
        End Sub
    End Class
End Namespace

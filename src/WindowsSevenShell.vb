' Forwards taskbar state and progress for a window to a shared native shell COM object. It does
' this only on Windows 6.1 or later; on earlier versions both calls do nothing.
Imports System.Runtime.InteropServices

Partial Public NotInheritable Class WindowsSevenShell
    ''' <summary>
    ''' Created once, when the class is first used, and shared by all calls.
    ''' </summary>
    Private Shared taskbarList As INativeShell = DirectCast(New ShellCoClass(), INativeShell)

    ''' <summary>
    ''' any version equal or above 6.1 will be treated as >= Windows 7; we cache the OS version for perf
    ''' </summary>
    Private Shared isWindowsSeven As Boolean = Environment.OSVersion.Version >= New Version(6, 1)

    Private Sub New()
    End Sub
    ''' <summary>
    ''' Set the current state of the control.
    ''' </summary>
    ''' <param name="windowHandle"></param>
    ''' <param name="taskbarState"></param>
    Public Shared Sub ApplyAttribute(windowHandle As IntPtr, taskbarState As ShellStyle)
        If isWindowsSeven Then
            taskbarList.Configure(windowHandle, taskbarState)
        End If
    End Sub
    Public Shared Sub ApplyProgress(windowHandle As IntPtr, progressValue As Double, progressMax As Double)
        If isWindowsSeven Then
            ' Both doubles are rounded to whole ULong units, so 42.6 of 100 becomes 43 of 100.
            taskbarList.Configure(windowHandle, CType(progressValue, ULong), CType(progressMax, ULong))
        End If
    End Sub

    ''' <summary>
    ''' Methods map to native slots in their declared order after IUnknown, so reordering or
    ''' removing entries calls the wrong native method. PreserveSig keeps failure codes from being
    ''' raised as exceptions.
    ''' </summary>
    <ComImport>
    <Guid("ea1afb91-9e28-4b86-90e9-9e9f8a5eefaf")>
    <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
    Private Interface INativeShell
        <PreserveSig>
        Sub Configure()
        <PreserveSig>
        Sub Configure(windowHandle As IntPtr)
        <PreserveSig>
        Sub Activate(windowHandle As IntPtr)
        <PreserveSig>
        Sub Focus(windowHandle As IntPtr)
        <PreserveSig>
        Sub [Resume](windowHandle As IntPtr)
        <PreserveSig>
        Sub Configure(windowHandle As IntPtr, <MarshalAs(UnmanagedType.Bool)> fullscreen As Boolean)
        <PreserveSig>
        Sub Configure(windowHandle As IntPtr, progressValue As ULong, progressMax As ULong)
        <PreserveSig>
        Sub Configure(windowHandle As IntPtr, taskbarState As ShellStyle)
    End Interface
End Class

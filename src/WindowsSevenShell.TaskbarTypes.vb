Imports System.Runtime.InteropServices

Partial Public NotInheritable Class WindowsSevenShell

    ''' <summary>
    ''' Taskbar progress states (TBPF_).
    ''' </summary>
    Public Enum ShellStyle
        Indeterminate = 1
        Normal = 2
    End Enum

    ''' <summary>
    ''' The shell's taskbar list object (CLSID_TaskbarList). Creating it needs ole32, so outside
    ''' Windows the shared initializer throws and every call fails into its caller's Catch.
    ''' </summary>
    <ComImport, Guid("56FDF344-FD6D-11d0-958A-006097C9A090")>
    Private Class ShellCoClass
    End Class

End Class

' Every UDP call of the program binds the same local port 65535, so no two tests may run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts two FAT810 device stand-ins before each test of a class that inherits it, and stops them
''' after.
''' </summary>
Public Class StandIns
    Implements IDisposable

    Public Const DEFAULT_MAC As String = "00-18-4D-50-12-68"
    ''' <summary>DEFAULT_MAC as SettingIPPort joins its default fields.</summary>
    Public Const DEFAULT_MAC_DECIMAL As String = "0.24.77.80.18.104"

    Protected m_First As New FAT810Device.FAT810Device("127.0.0.2", 1001, DEFAULT_MAC, "Lobby")
    Protected m_Second As New FAT810Device.FAT810Device("127.0.0.3", 1002, "00-18-4D-50-12-69", "Office")

    Public Sub New()
        m_First.Start()
        m_Second.Start()
    End Sub

    Public Sub StopAll()
        m_First.Stop()
        m_Second.Stop()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StopAll()
    End Sub
End Class

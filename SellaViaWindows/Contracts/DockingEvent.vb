Namespace Contracts
    ''' <summary>
    ''' Docking state shown by DockMinMaxControl.
    ''' </summary>
    Public Enum DockingEvent
        Maximized
        AutoHide
        Minimized
    End Enum
End Namespace

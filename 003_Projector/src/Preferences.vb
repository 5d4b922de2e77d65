''' <summary>
''' Holds shared, process-wide settings with no logic of its own. ProjectionTools imports the class,
''' so fields such as useInternalProjector, removeWallPaper, hideOtherWindows, projectParentWindows,
''' useDriver, listeningPort, securityPort and roomID are read there by bare name. Numeric fields
''' start at zero and Booleans at False, except roomID, which is set to 0 here explicitly. roomID is
''' also part of the tray window title that ProjectionTools searches for.
''' </summary>
Public Class Preferences
    Public Shared userNo As Long
    Public Shared roomName, originIP, uploadServerIP As String
    Public Shared isOperator As Boolean
    Public Shared ProjectorX, ProjectorY As Integer

    Public Shared regionMaxWidth, regionMaxHeight As Integer
    Public Shared imageQuality As Integer
    Public Shared minimizeConference, useInternalProjector As Boolean
    Public Shared maxTryingToConnect As Long
    Public Shared tryingToConnectInterval As Long
    Public Shared listeningPort As Integer
    Public Shared securityPort As Integer

    Public Shared noSound As Boolean
    Public Shared removeWallPaper As Boolean
    Public Shared noPenOnProjectedArea As Boolean
    Public Shared hideOtherWindows As Boolean
    Public Shared ShowOnlyVisibleWindowsInList As Boolean
    Public Shared projectParentWindows As Boolean
    Public Shared useDriver As Boolean

    Public Shared bitsPerPixel As Integer
    Public Shared penColor As Integer
    Public Shared penThickness As Integer

    Public Shared RegionX, RegionY, RegionWidth, RegionHeight As Integer

    Public Shared disableAero As Boolean

    Public Shared autoName As String
    Public Shared autoNameCounter As Integer
    Public Shared capturePrimaryOnly As Boolean
    Public Shared doAutoName As Boolean

    Public Shared uploadImmediately As Boolean

    Public Shared roomID As Integer = 0

End Class

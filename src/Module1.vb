''' <summary>
''' Access state that every model form shares: the mode chosen, the lock bytes and keys read from
''' the unit, and the password that KeySureDialog expects now.
''' </summary>
Module Module1
    ''' <summary>While True, InitControlData re-runs the change handlers (second load of a recall).</summary>
    Public InitSecond As Boolean = False
    ''' <summary>0 user, 1 admin, 2 guest: the Tag of UserMode, AdminMode and CustomerMode.</summary>
    Public UserAdminMode As Integer = 0
    Public AdminLock As Byte = 0
    Public UserLock As Byte = 0
    ''' <summary>4 hex digits built from the unit's key bytes.</summary>
    Public UserKey As String = ""
    ''' <summary>6 hex digits built from the unit's key bytes.</summary>
    Public AdminKey As String = ""
    Public KeyStr As String = ""
    ''' <summary>The password expected now: AdminKey or UserKey.</summary>
    Public key As String = ""
    Public SuperKey As String = ""

    Public Declare Function RegisterHotKey Lib "user32" Alias "RegisterHotKey" (ByVal hWnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Boolean
    Public Declare Function UnRegisterHotKey Lib "user32" Alias "UnregisterHotKey" (ByVal hWnd As IntPtr, ByVal id As Integer) As Boolean
End Module

' Declares the callback shape a menu command uses to launch the add-on's interface.
Namespace Common

#Region "Common classes"

    Public Delegate Sub LaunchAddonSub(ByVal Text As String)

#End Region

End Namespace

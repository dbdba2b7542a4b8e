Namespace Common

    ''' <summary>
    ''' Tells which kind of view the host shows.
    ''' </summary>
    Public Class CurrentView

        Public Enum ViewType
            ContactDetail
            ContactList
            Other
        End Enum

        Public Shared Function GetCurrentView() As ViewType
            ' Only the exact names "ContactDetail" and "ContactList" are recognized; any other
            ' name, such as "Calendar" or "Groups", gives Other.
            Select Case Plugin.ACTAPPL.CurrentViewName
                Case "ContactDetail"
                    Return ViewType.ContactDetail
                Case "ContactList"
                    Return ViewType.ContactList
                Case Else
                    Return ViewType.Other
            End Select
        End Function

    End Class

End Namespace

' Stands in for the CRM host's API (Act.UI): only the members that the plug-in, the example host
' and the tests call.

Namespace Act.UI

    ''' <summary>
    ''' What the host calls on each plug-in that it loads.
    ''' </summary>
    Public Interface IPlugin
        Sub OnLoad(ByVal actApp As ActApplication)
        Sub OnUnLoad()
    End Interface

    ''' <summary>
    ''' The host application as its plug-ins see it.
    ''' </summary>
    Public Class ActApplication
        Public Event AfterLogon As EventHandler
        Public Event BeforeLogoff As EventHandler
        Public ReadOnly ApplicationState As New ApplicationState
        Public ReadOnly ActFramework As New ActFramework
        ''' <summary>
        ''' The host's Tools menu, where plug-ins add their items.
        ''' </summary>
        Public ReadOnly ToolsMenu As New ToolStripMenuItem("&Tools")
        ''' <summary>
        ''' The view that the host shows: ContactDetail, ContactList or the name of another view.
        ''' </summary>
        Public CurrentViewName As String = "ContactList"

        Public Sub Logon()
            RaiseEvent AfterLogon(Me, EventArgs.Empty)
        End Sub

        Public Sub Logoff()
            RaiseEvent BeforeLogoff(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>
    ''' Holds the current lookup: the contacts that the host's contact views show.
    ''' </summary>
    Public Class ApplicationState
        Public Event CurrentContactListChanged As EventHandler
        Private current As New ContactList(New Contact() {})

        Public ReadOnly Property CurrentContactList As ContactList
            Get
                Return current
            End Get
        End Property

        Public Sub SetCurrentContactList(ByVal list As ContactList, ByVal options As Object)
            current = list
            RaiseEvent CurrentContactListChanged(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace

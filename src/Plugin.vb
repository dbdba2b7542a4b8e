' Serves as the Act add-on entry point. OnLoad stores the application, builds a menu command that
' calls ShowInterface, and hooks logon and logoff. The menu item is added after logon and removed
' before logoff. Shared fields hold the application, the cancel flag and the found contact IDs,
' which the scan thread and the forms use together. ShowInterface opens the lookup dialog only
' from a contact detail or contact list view.
Option Strict Off
Imports Act.UI
Imports NoCallScheduledLookup.Common


Class Plugin
    Implements Act.UI.IPlugin


#Region "Variable Set for the plugin"
    'Addon's information
    Public Shared ThisAddon As ThisAddon = New ThisAddon("No Call Scheduled Lookup", "6.0.0", "XXX", 100, 21, _
                New RegistrationInfo(EncryptionType.SSL, HashType.mySHA, 3, "?,2,5,13,1,6,12,?,11,10,8,?,7,4,3,9", "EDITMODEPROTECT"))
    Public Shared WithEvents ACTAPPL As ActApplication
    Public Shared ACTFM As Act.Framework.ActFramework
    Private AddonCommandInterface As Command  'Command for present the interface
    ''' <summary>
    ''' Set when the progress dialog closes and read by the scan loop after each contact. It is
    ''' reset each time a progress dialog loads.
    ''' </summary>
    Public Shared OperationCancelled As Boolean
    ''' <summary>
    ''' The scan thread fills this list and frmInterface reads it after the progress dialog closes.
    ''' It is cleared before each scan.
    ''' </summary>
    Public Shared ContactIDsWithNoCallScheduled As List(Of Guid) = New List(Of Guid)
#End Region

    Public Sub OnLoad(ByVal actApp As Act.UI.ActApplication) Implements Act.UI.IPlugin.OnLoad
        Try
            ACTAPPL = actApp

            AddonCommandInterface = New Command(ThisAddon.Name, "Icon.ico", New LaunchAddonSub(AddressOf Me.ShowInterface))
            AddHandler actApp.AfterLogon, AddressOf Me.ACTAPP_AfterLogon
            AddHandler actApp.BeforeLogoff, AddressOf Me.ACTAPP_BeforeLogoff
        Catch ex As Exception
            ' Any failure during load is shown in an error dialog instead of reaching the host.
            Dim frm As FormError = New FormError(ex.ToString)
            frm.ShowDialog()
        End Try


    End Sub

    Public Sub OnUnLoad() Implements Act.UI.IPlugin.OnUnLoad

    End Sub

    Private Sub ACTAPP_AfterLogon(ByVal Sender As Object, ByVal e As System.EventArgs)
        Try
            AddonCommandInterface.AddMenuItem()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ACTAPP_BeforeLogoff(ByVal sender As Object, ByVal e As EventArgs)
        Try
            AddonCommandInterface.RemoveAll()
        Catch ex As Exception
        End Try

    End Sub

#Region "Show the interface"

    Public Sub ShowInterface(ByVal text As String)
        If CurrentView.GetCurrentView = CurrentView.ViewType.ContactDetail OrElse CurrentView.GetCurrentView = CurrentView.ViewType.ContactList Then
            Dim frm As New frmInterface
            ' Disposed explicitly because a form shown with ShowDialog is not disposed when it
            ' closes.
            frm.ShowDialog()
            frm.Dispose()
        Else
            MessageBox.Show("This add-on may only be run from a contact view.", ThisAddon.Name)
        End If
    End Sub
#End Region

End Class

' Serves as the start dialog for the lookup. OK clears the shared ID list and runs the scan
' through the modal progress dialog. It then loads the found contacts as Act's current contact
' list, or reports that none were found. Cancel only sets the dialog result.
Imports NoCallScheduledLookup.Common
Imports Act.Framework.MutableEntities
Imports Act.UI


Public Class frmInterface

    Private Sub frmInterface_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbVersion.Text = "v." & Plugin.ThisAddon.Version
    End Sub



    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Plugin.ContactIDsWithNoCallScheduled.Clear()

        Dim frm As New FormPB
        frm.ShowDialog()
        frm.Dispose()

        ' Runs after the progress dialog closes. That dialog waited for the scan's final update,
        ' so the ID list is complete here.
        Dim SourceList As Act.Framework.Contacts.ContactList = Plugin.ACTAPPL.ActFramework.Contacts.GetContactsByID(Nothing, Plugin.ContactIDsWithNoCallScheduled.ToArray)

        ' Treats a missing list the same as an empty one.
        If SourceList Is Nothing OrElse SourceList.Count = 0 Then
            MsgBox("There are no contacts in the current lookup who meet the lookup criteria")
        Else
            Plugin.ACTAPPL.ApplicationState.SetCurrentContactList(SourceList, Nothing)
        End If

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        System.Diagnostics.Process.Start("http://www.fenmelix.com")
    End Sub
End Class

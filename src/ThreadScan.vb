' Runs the no-call scan on a background thread. For each contact in the given list, it reports
' progress to the form and asks Act for activities from now up to the framework's maximum date. It
' records the contact's ID when none of them is a call. The shared cancel flag is checked after
' each contact. The scan ends by setting the OK caption and the result count, which lets the form
' finish closing.
Imports System.Threading
Imports Act.Framework.Contacts
Imports Act.Framework.Activities
Imports Act.Framework.MutableEntities


Public Class ThreadScan

    Private scanThread As Thread
    Public frm As FormPB
    Public ContactList As ContactList

    Public Sub Go()
        scanThread = New Thread(AddressOf Start)
        scanThread.Start()
    End Sub

    Private Sub Start()
        ScanContact()
    End Sub

    Private Sub ScanContact()
        Dim intCount As Integer
        Dim CountAll As Integer = ContactList.Count

        For Each contct As Contact In ContactList

            intCount += 1

            frm.UpdatelblContactCount(intCount & " contact records scanned.")
            ' The division yields a Double that is rounded to Integer when passed, for example 2
            ' of 3 gives 66.67 and then 67. An empty list never enters the loop, so CountAll is
            ' never zero here.
            frm.UpdatePB(100 * intCount / CountAll)

            'does the contact have a call scheduled in the future?
            Dim actList As ActivityList = Plugin.ACTAPPL.ActFramework.Activities.GetActivitiesForContact(Nothing, Nothing, contct, Now, Plugin.ACTAPPL.ActFramework.Activities.MAX_SMALL_DATE_TIME, FirstInstanceRestriction.NoRestriction)
            If actList.GetTypeCount(StandardActivityType.Call) = 0 Then
                ' Keeps each ID in the list once.
                If Plugin.ContactIDsWithNoCallScheduled.Contains(contct.ID) = False Then
                    Plugin.ContactIDsWithNoCallScheduled.Add(contct.ID)
                End If
            End If

            ' Checked after the contact is processed, so the current contact always finishes
            ' before the scan stops.
            If Plugin.OperationCancelled Then
                Exit For
            End If
        Next

        frm.UpdatebtnCancel("OK")
        frm.UpdatelblResultCount(Plugin.ContactIDsWithNoCallScheduled.Count & " contacts found.")

    End Sub

End Class

' Shows progress while a ThreadScan walks the current contact list on its own thread. Load resets
' the shared cancel flag, gives the scanner the list and this form, and then starts it. The
' scanner calls the Update methods. Each one reroutes itself onto the UI thread when it is called
' from the scan thread. Cancel and closing both set the shared flag. Closing then waits until the
' scanner has written the result count, so no update reaches a destroyed window.
Imports Act.Framework.Contacts

Public Class FormPB

    Private th As New ThreadScan

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub FormPB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Plugin.OperationCancelled = False
        th.ContactList = Plugin.ACTAPPL.ApplicationState.CurrentContactList
        ' The form reference must be set before Go, because the scan thread starts calling the
        ' Update methods at once.
        th.frm = Me
        th.Go()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Plugin.OperationCancelled = True
        Me.Close()
    End Sub

    Private Sub FormPB_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing the dialog stops the scan after the current contact. Mono destroys the dialog's
        ' window once it closes, and a later update would then fail, so the scan's last updates come
        ' first.
        Plugin.OperationCancelled = True
        ' Invoke calls from the scan thread are queued as window messages. DoEvents lets them run
        ' while this handler blocks, so the scanner can reach its final result update and end this
        ' loop.
        Do While lblResultCount.Text = ""
            Application.DoEvents()
        Loop
    End Sub

    Public Delegate Sub AddIDDel(ByVal ID As Guid)


    Public Sub AddID(ByVal ID As Guid)

    End Sub


    Public Delegate Sub UpdatelblContactCountDel(ByVal value As String)
    ''' <summary>
    ''' When called from the scan thread, this method re-calls itself through Invoke, so the label
    ''' is only touched on the thread that owns it. Invoke also blocks the scanner until the UI
    ''' thread has run the update. The methods below follow the same pattern.
    ''' </summary>
    Public Sub UpdatelblContactCount(ByVal value As String)
        If lblContactCount.InvokeRequired Then
            Dim d As New UpdatelblContactCountDel(AddressOf UpdatelblContactCount)
            lblContactCount.Invoke(d, New Object() {value})
        Else
            lblContactCount.Text = value
        End If
    End Sub

    Public Delegate Sub UpdatelblResultCountDel(ByVal value As String)
    Public Sub UpdatelblResultCount(ByVal value As String)
        If lblResultCount.InvokeRequired Then
            Dim d As New UpdatelblResultCountDel(AddressOf UpdatelblResultCount)
            lblResultCount.Invoke(d, New Object() {value})
        Else
            lblResultCount.Text = value
        End If
    End Sub

    Public Delegate Sub UpdatePBHistoryDel(ByVal value As Integer)
    ''' <summary>
    ''' Receives a whole-number percentage of contacts scanned, for example 3 of 12 gives 25.
    ''' </summary>
    Public Sub UpdatePB(ByVal value As Integer)
        If pbHistory.InvokeRequired Then
            Dim d As New UpdatePBHistoryDel(AddressOf UpdatePB)
            pbHistory.Invoke(d, New Object() {value})
        Else
            pbHistory.Value = value
        End If
    End Sub

    Public Delegate Sub UpdatebtnCancelDel(ByVal value As String)
    ''' <summary>
    ''' Turns Cancel into OK when the scan ends. The button still runs btnCancel_Click, which closes
    ''' the dialog.
    ''' </summary>
    Public Sub UpdatebtnCancel(ByVal txt As String)
        If btnCancel.InvokeRequired Then
            Dim d As New UpdatebtnCancelDel(AddressOf UpdatebtnCancel)
            btnCancel.Invoke(d, New Object() {txt})
        Else
            btnCancel.Text = txt
        End If
    End Sub

End Class

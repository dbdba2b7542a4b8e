<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test does the host's part: it creates the plug-in, logs on, picks the add-on's Tools menu
''' item and answers the dialogs that open.
''' </summary>
Public Class PluginTests
    Implements IMessageFilter, IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with its own host, plug-in
    ''' and list of opened forms.
    ''' </summary>
    Private ReadOnly app As New ActApplication
    ''' <summary>
    ''' The plug-in type is found by name in the assembly that holds FormPB, and True allows its
    ''' non-public constructor to be used.
    ''' </summary>
    Private ReadOnly plugin As IPlugin = CType(Activator.CreateInstance(GetType(FormPB).Assembly.GetType("NoCallScheduledLookup.Plugin"), True), IPlugin)
    ''' <summary>
    ''' Forms that have already been passed to answer, so each form is answered only once.
    ''' </summary>
    Private ReadOnly opened As New List(Of Form)
    ''' <summary>
    ''' Called once for each form that opens, before the form handles its first message.
    ''' </summary>
    Private answer As Action(Of Form)

    Public Sub New()
        ' The filter sees the messages of the modal loops as well, which is how dialogs opened
        ' during PerformClick get answered; Dispose removes the filter so the next test does not
        ' inherit it.
        Application.AddMessageFilter(Me)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Application.RemoveMessageFilter(Me)
    End Sub

    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        ' A snapshot is taken with ToList because answer may close forms, which would change
        ' OpenForms while it is being enumerated.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(o) o.Visible AndAlso Not opened.Contains(o)).ToList()
            opened.Add(f)
            answer(f)
        Next
        ' Returning False lets every message go on to its window unchanged.
        Return False
    End Function

    Private Shared Function Find(ByVal f As Form, ByVal name As String) As Control
        ' The search also covers nested controls; a name that matches no control throws instead of
        ' returning Nothing.
        Return f.Controls.Find(name, True)(0)
    End Function

    Private Shared Function MessageText(ByVal f As Form) As String
        ' This reads the message box text from a private field by reflection; a form type without
        ' that field gives a NullReferenceException.
        Return CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Function

    Private Function Contact(ByVal name As String, ByVal ParamArray activities() As (Type As StandardActivityType, Days As Integer)) As Contact
        Dim c As Contact = app.ActFramework.Contacts.Add(name)
        For Each a In activities
            ' Days counts from Now, so -7 gives a call a week in the past and 7 a call a week
            ' ahead.
            app.ActFramework.Activities.Add(c, a.Type, Now.AddDays(a.Days))
        Next
        Return c
    End Function

    ''' <summary>
    ''' Loads the plug-in and logs on, with the contacts as the current lookup.
    ''' </summary>
    Private Function LogOn(ByVal view As String, ByVal ParamArray lookup() As Contact) As ToolStripItem
        ' OnLoad comes before Logon, so the logon adds the menu item; the view and the lookup are
        ' set afterwards, before the item is clicked.
        plugin.OnLoad(app)
        app.Logon()
        app.CurrentViewName = view
        app.ApplicationState.SetCurrentContactList(New ContactList(lookup), Nothing)
        ' Index 0 is the add-on's item, the only one the Tools menu holds after a logon.
        Return app.ToolsMenu.DropDownItems(0)
    End Function

    ''' <summary>
    ''' OK on the first dialog; on the progress dialog, the labels at the end of the scan are kept
    ''' and its button pressed.
    ''' </summary>
    Private Function NarrowLookup(ByVal item As ToolStripItem) As List(Of String)
        Dim seen As New List(Of String)
        answer = Sub(f)
                     If TypeOf f Is frmInterface Then CType(Find(f, "btnOK"), Button).PerformClick()
                     If TypeOf f Is FormPB Then
                         ' The labels are recorded when the result count changes, which the
                         ' expected values show is the end of the scan; the button is then pressed
                         ' with its text at that moment.
                         AddHandler Find(f, "lblResultCount").TextChanged,
                             Sub()
                                 seen.AddRange({Find(f, "lblContactCount").Text, CType(Find(f, "pbHistory"), ProgressBar).Value.ToString(), Find(f, "btnCancel").Text, Find(f, "lblResultCount").Text})
                                 CType(Find(f, "btnCancel"), Button).PerformClick()
                             End Sub
                     End If
                     ' The message box form is matched by type name, since its type cannot be
                     ' referred to here.
                     If f.GetType().Name = "MessageBoxForm" Then
                         seen.Add(MessageText(f))
                         f.Close()
                     End If
                 End Sub
        ' PerformClick returns only after every modal dialog it opened has closed, so seen is
        ' complete when it is returned.
        item.PerformClick()
        Return seen
    End Function

    <Fact>
    Public Sub LogOnAddsTheMenuItemAndLogOffRemovesIt()
        Assert.Equal("No Call Scheduled Lookup", LogOn("ContactList").Text)
        app.Logoff()
        Assert.Empty(app.ToolsMenu.DropDownItems)
        ' A second logon adds the item once more and does not duplicate it.
        app.Logon()
        Assert.Equal(1, app.ToolsMenu.DropDownItems.Count)
    End Sub

    <Fact>
    Public Sub LoadFailureShowsTheErrorText()
        Dim text As String = Nothing
        answer = Sub(f)
                     text = Find(f, "txtError").Text
                     CType(Find(f, "btnOK"), Button).PerformClick()
                 End Sub
        ' Passing Nothing makes loading fail inside the plug-in, which then shows FormError with
        ' the exception text.
        plugin.OnLoad(Nothing)
        Assert.Contains("NullReferenceException", text)
    End Sub

    <Fact>
    Public Sub OtherViewShowsOnlyAMessage()
        Dim item As ToolStripItem = LogOn("Calendar")
        Assert.Equal({"This add-on may only be run from a contact view."}, NarrowLookup(item))
        ' The single form that opened is the message box, whose caption is the add-on's name.
        Assert.Equal("No Call Scheduled Lookup", opened.Single().Text)
    End Sub

    <Fact>
    Public Sub ContactDetailViewOpensTheDialogWithItsVersion()
        Dim version As String = Nothing
        answer = Sub(f)
                     version = Find(f, "lbVersion").Text
                     f.Close()
                 End Sub
        ' In the detail view the dialog opens, and answer closes it without pressing OK.
        LogOn("ContactDetail").PerformClick()
        Assert.Equal("No Call Scheduled Lookup", opened.Single().Text)
        Assert.Equal("v.6.0.0", version)
    End Sub

    <Fact>
    Public Sub OkNarrowsTheLookupToContactsWithNoFutureCall()
        Dim none = Contact("None"), futureCall = Contact("Future call", (StandardActivityType.Call, 7))
        Dim pastCall = Contact("Past call", (StandardActivityType.Call, -7))
        Dim others = Contact("Meeting and to-do", (StandardActivityType.Meeting, 7), (StandardActivityType.ToDo, 7))
        ' "none" appears twice in the lookup: five records are scanned but it counts once among
        ' the three found, and only the future call is excluded.
        Dim seen = NarrowLookup(LogOn("ContactList", none, futureCall, pastCall, others, none))
        Assert.Equal({"5 contact records scanned.", "100", "OK", "3 contacts found."}, seen)
        Assert.Equal({none, pastCall, others}, app.ApplicationState.CurrentContactList)
    End Sub

    <Fact>
    Public Sub NothingFoundLeavesTheLookupAsItWas()
        ' A call one day ahead excludes the only contact, so nothing is found and the very same
        ' list instance stays current.
        Dim item As ToolStripItem = LogOn("ContactList", Contact("Future call", (StandardActivityType.Call, 1)))
        Dim lookup As ContactList = app.ApplicationState.CurrentContactList
        Assert.Equal("There are no contacts in the current lookup who meet the lookup criteria", NarrowLookup(item).Last())
        Assert.Same(lookup, app.ApplicationState.CurrentContactList)
    End Sub

    <Fact>
    Public Sub EmptyLookupEndsWithNoneFound()
        Dim seen = NarrowLookup(LogOn("ContactList"))
        ' With no contacts the label keeps "Starting scan..." and the bar stays at 0.
        Assert.Equal({"Starting scan...", "0", "OK", "0 contacts found.", "There are no contacts in the current lookup who meet the lookup criteria"}, seen)
    End Sub

    <Theory>
    <InlineData("btnCancel")>
    <InlineData("close box")>
    Public Sub CancelStopsTheScanAfterTheCurrentContact(ByVal closedBy As String)
        Dim first = Contact("First"), second = Contact("Second"), progress As Integer, found As String = Nothing
        Dim item As ToolStripItem = LogOn("ContactList", first, second, Contact("Third"))
        answer = Sub(f)
                     If TypeOf f Is frmInterface Then CType(Find(f, "btnOK"), Button).PerformClick()
                     If TypeOf f Is FormPB Then
                         AddHandler Find(f, "lblResultCount").TextChanged, Sub() found = Find(f, "lblResultCount").Text
                         AddHandler Find(f, "lblContactCount").TextChanged,
                             Sub()
                                 ' Every update before the second contact is ignored, so the
                                 ' cancel is issued exactly once.
                                 If Find(f, "lblContactCount").Text <> "2 contact records scanned." Then Return
                                 progress = CType(Find(f, "pbHistory"), ProgressBar).Value
                                 ' Pressed as the user would, once this update has let the scan go on.
                                 f.BeginInvoke(If(closedBy = "btnCancel", New Action(AddressOf CType(Find(f, "btnCancel"), Button).PerformClick), New Action(AddressOf f.Close)))
                             End Sub
                     End If
                 End Sub
        item.PerformClick()
        Assert.Equal(33, progress)
        ' The second contact is finished before the cancel takes effect and the third is never
        ' scanned.
        Assert.Equal("2 contacts found.", found)
        Assert.Equal({first, second}, app.ApplicationState.CurrentContactList)
    End Sub

    <Fact>
    Public Sub CancelOnTheFirstDialogScansNothing()
        Dim item As ToolStripItem = LogOn("ContactList", Contact("None"))
        Dim lookup As ContactList = app.ApplicationState.CurrentContactList
        answer = Sub(f) CType(Find(f, "btnCancel"), Button).PerformClick()
        item.PerformClick()
        ' Cancel closes the first dialog without opening a progress dialog.
        Assert.IsType(Of frmInterface)(opened.Single())
        Assert.Same(lookup, app.ApplicationState.CurrentContactList)
    End Sub

    <Fact>
    Public Sub ANewRunStartsWithNoIdsAndNoCancelFromTheRunBefore()
        Dim item As ToolStripItem = LogOn("ContactList", Contact("A"), Contact("B"))
        NarrowLookup(item)
        Dim c = Contact("C"), d = Contact("D")
        app.ApplicationState.SetCurrentContactList(New ContactList({c, d}), Nothing)
        ' Only C and D remain after this run, so none of the IDs collected for A and B in the
        ' first run carry over.
        NarrowLookup(item)
        Assert.Equal({c, d}, app.ApplicationState.CurrentContactList)
    End Sub

    <Theory>
    <InlineData("ContactDetail", CurrentView.ViewType.ContactDetail)>
    <InlineData("ContactList", CurrentView.ViewType.ContactList)>
    <InlineData("Groups", CurrentView.ViewType.Other)>
    Public Sub CurrentViewTellsTheKindOfView(ByVal name As String, ByVal expected As CurrentView.ViewType)
        ' An empty lookup is enough here; LogOn is only used to set the view name.
        LogOn(name)
        Assert.Equal(expected, CurrentView.GetCurrentView())
    End Sub

End Class

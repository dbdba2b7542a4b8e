' The host's part, on the stand-in of its API in stubs/: it reads the contacts, loads the plug-ins
' of NoCallScheduledLookup.dll, logs on and shows the current lookup.

Public Class HostForm
    Inherits Form

    ''' <summary>
    ''' The plug-ins receive this one instance in OnLoad, and its ToolsMenu is put into the form's
    ''' menu strip, so any items a plug-in adds there show on the form.
    ''' </summary>
    Private ReadOnly app As New ActApplication
    Private ReadOnly plugins As New List(Of IPlugin)
    Private ReadOnly lookup As New ListBox With {.Dock = DockStyle.Fill}
    Private ReadOnly logOnItem As New ToolStripMenuItem("Log &on", Nothing, Sub() SetLoggedOn(True))
    Private ReadOnly logOffItem As New ToolStripMenuItem("Log o&ff", Nothing, Sub() SetLoggedOn(False))
    Private ReadOnly viewMenu As New ToolStripMenuItem("&View")

    Public Shared Sub Main(ByVal args() As String)
        ' The first argument is the path of the contacts file; starting with no argument throws
        ' IndexOutOfRangeException before the form exists.
        Application.Run(New HostForm(args(0)))
    End Sub

    Public Sub New(ByVal dataFile As String)
        Size = New Drawing.Size(360, 300)
        ' ChooseView removes the spaces from these names, so "Contact Detail" becomes
        ' "ContactDetail", which CurrentView matches, while "Calendar" stays "Calendar" and counts
        ' as another kind of view.
        For Each view As String In {"Contact Detail", "Contact List", "Calendar"}
            viewMenu.DropDownItems.Add(view, Nothing, AddressOf ChooseView)
        Next
        Dim menu As New MenuStrip
        menu.Items.AddRange({New ToolStripMenuItem("&File", Nothing, logOnItem, logOffItem), viewMenu, app.ToolsMenu})
        Controls.AddRange({lookup, menu})
        ' The handler is attached before ReadContacts, so the list read from the file fills the
        ' list box; DataSource is given a new List on each change.
        AddHandler app.ApplicationState.CurrentContactListChanged, Sub() lookup.DataSource = app.ApplicationState.CurrentContactList.ToList()
        ReadContacts(dataFile)
        ' Item 1 is "Contact List", so the form starts in that view; ChooseView reads the view
        ' name from the sender, which is why the item itself is passed.
        ChooseView(viewMenu.DropDownItems(1), EventArgs.Empty)

        ' Every type in the assembly that IPlugin is assignable from is created, and the True
        ' argument lets a non-public constructor be used.
        For Each type As Type In Assembly.LoadFrom(IO.Path.Combine(Application.StartupPath, "NoCallScheduledLookup.dll")).GetTypes()
            If GetType(IPlugin).IsAssignableFrom(type) Then plugins.Add(CType(Activator.CreateInstance(type, True), IPlugin))
        Next
        ' OnLoad runs before the first SetLoggedOn(True), so a plug-in that handles AfterLogon
        ' from OnLoad also sees that first logon.
        For Each plugin As IPlugin In plugins
            plugin.OnLoad(app)
        Next
        SetLoggedOn(True)
    End Sub

    ''' <summary>
    ''' Each line of the file is a contact of the current lookup: its name, then each of its
    ''' activities as "| kind yyyy-MM-dd HH:mm". Lines that start with # are comments.
    ''' </summary>
    Private Sub ReadContacts(ByVal dataFile As String)
        Dim contacts As New List(Of Contact)
        ' StartsWith tests the untrimmed line, so a "#" after leading spaces does not mark a
        ' comment.
        For Each line As String In IO.File.ReadAllLines(dataFile).Where(Function(l) l.Trim() <> "" AndAlso Not l.StartsWith("#"))
            Dim parts() As String = line.Split("|"c)
            Dim contact As Contact = app.ActFramework.Contacts.Add(parts(0).Trim())
            For Each activity As String In parts.Skip(1)
                ' The split is only at the first space, so the date and the time stay together for
                ' ParseExact; an unknown kind or a badly formed date throws, and the form is never
                ' built.
                Dim kindAndStart() As String = activity.Trim().Split(New Char() {" "c}, 2)
                app.ActFramework.Activities.Add(contact, CType([Enum].Parse(GetType(StandardActivityType), kindAndStart(0)), StandardActivityType),
                                                Date.ParseExact(kindAndStart(1), "yyyy-MM-dd HH:mm", Globalization.CultureInfo.InvariantCulture))
            Next
            contacts.Add(contact)
        Next
        ' The whole file becomes one lookup, set once, which raises CurrentContactListChanged a
        ' single time.
        app.ApplicationState.SetCurrentContactList(New ContactList(contacts), Nothing)
    End Sub

    Private Sub ChooseView(ByVal sender As Object, ByVal e As EventArgs)
        ' Only the chosen item is left checked, so the View menu behaves like a set of radio
        ' choices.
        For Each item As ToolStripMenuItem In viewMenu.DropDownItems
            item.Checked = item Is sender
        Next
        app.CurrentViewName = CType(sender, ToolStripItem).Text.Replace(" ", "")
        Text = "Contacts - " & CType(sender, ToolStripItem).Text
    End Sub

    Private Sub SetLoggedOn(ByVal loggedOn As Boolean)
        ' Logon raises AfterLogon and Logoff raises BeforeLogoff for the plug-ins; enabling only
        ' the opposite item keeps the form from logging on twice in a row.
        If loggedOn Then app.Logon() Else app.Logoff()
        logOnItem.Enabled = Not loggedOn
        logOffItem.Enabled = loggedOn
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        ' Each plug-in gets OnUnLoad before the base class raises FormClosed.
        For Each plugin As IPlugin In plugins
            plugin.OnUnLoad()
        Next
        MyBase.OnFormClosed(e)
    End Sub

End Class

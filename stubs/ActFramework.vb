' Stands in for the CRM host's API (Act.Framework): an in-memory store of contacts and their
' activities, with only the members that the plug-in, the example host and the tests call.

Namespace Act.Framework

    Public Class ActFramework
        Public ReadOnly Contacts As New ContactManager
        Public ReadOnly Activities As New ActivityManager
    End Class

End Namespace

Namespace Act.Framework.Contacts

    Public Class Contact
        Public ReadOnly ID As Guid = Guid.NewGuid()
        Public ReadOnly FullName As String

        Public Sub New(ByVal fullName As String)
            Me.FullName = fullName
        End Sub

        Public Overrides Function ToString() As String
            Return FullName
        End Function
    End Class

    Public Class ContactList
        Inherits ObjectModel.ReadOnlyCollection(Of Contact)

        Public Sub New(ByVal contacts As IList(Of Contact))
            MyBase.New(contacts)
        End Sub
    End Class

    Public Class ContactManager
        Private ReadOnly store As New List(Of Contact)

        Public Function Add(ByVal fullName As String) As Contact
            Dim contact As New Contact(fullName)
            store.Add(contact)
            Return contact
        End Function

        Public Function GetContactsByID(ByVal options As Object, ByVal ids() As Guid) As ContactList
            Return New ContactList(store.Where(Function(c) ids.Contains(c.ID)).ToList())
        End Function
    End Class

End Namespace

Namespace Act.Framework.Activities

    Public Enum StandardActivityType
        [Call]
        Meeting
        ToDo
    End Enum

    Public Enum FirstInstanceRestriction
        NoRestriction
    End Enum

    ''' <summary>
    ''' The kinds of the activities that a query found.
    ''' </summary>
    Public Class ActivityList
        Private ReadOnly types As List(Of StandardActivityType)

        Public Sub New(ByVal types As List(Of StandardActivityType))
            Me.types = types
        End Sub

        Public Function GetTypeCount(ByVal type As StandardActivityType) As Integer
            Return types.FindAll(Function(t) t = type).Count
        End Function
    End Class

    Public Class ActivityManager
        ''' <summary>
        ''' The largest value of a SQL smalldatetime.
        ''' </summary>
        Public ReadOnly Property MAX_SMALL_DATE_TIME As Date = #6/6/2079 11:59:00 PM#
        Private ReadOnly store As New List(Of (ContactID As Guid, Type As StandardActivityType, Start As Date))

        Public Sub Add(ByVal contact As Contact, ByVal type As StandardActivityType, ByVal start As Date)
            store.Add((contact.ID, type, start))
        End Sub

        ''' <summary>
        ''' The contact's activities that start between the two dates, both included.
        ''' </summary>
        Public Function GetActivitiesForContact(ByVal options As Object, ByVal sortOrder As Object, ByVal contact As Contact, ByVal fromDate As Date, ByVal toDate As Date, ByVal restriction As FirstInstanceRestriction) As ActivityList
            Return New ActivityList(store.Where(Function(a) a.ContactID = contact.ID AndAlso a.Start >= fromDate AndAlso a.Start <= toDate).Select(Function(a) a.Type).ToList())
        End Function
    End Class

End Namespace

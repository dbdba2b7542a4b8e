Namespace Common

    Public Enum EncryptionType
        SSL
    End Enum

    Public Enum HashType
        mySHA
    End Enum

    ''' <summary>
    ''' The add-on's registration details, held as they are given.
    ''' </summary>
    Public Class RegistrationInfo
        Public ReadOnly Encryption As EncryptionType
        Public ReadOnly Hash As HashType
        Public ReadOnly Number As Integer
        Public ReadOnly Order As String
        Public ReadOnly Mode As String

        Public Sub New(ByVal encryption As EncryptionType, ByVal hash As HashType, ByVal number As Integer, ByVal order As String, ByVal mode As String)
            Me.Encryption = encryption
            Me.Hash = hash
            Me.Number = number
            Me.Order = order
            Me.Mode = mode
        End Sub
    End Class

    ''' <summary>
    ''' The add-on's name, version and registration details.
    ''' </summary>
    Public Class ThisAddon
        Public ReadOnly Name As String
        Public ReadOnly Version As String
        Public ReadOnly Code As String
        Public ReadOnly Registration As RegistrationInfo

        ''' <summary>
        ''' The two numbers are taken as given; nothing in the add-on reads them.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal version As String, ByVal code As String, ByVal first As Integer, ByVal second As Integer, ByVal registration As RegistrationInfo)
            Me.Name = name
            Me.Version = version
            Me.Code = code
            Me.Registration = registration
        End Sub
    End Class

End Namespace

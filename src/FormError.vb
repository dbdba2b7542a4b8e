Public Class FormError

    ''' <summary>
    ''' Shows the text of an error that the add-on caught.
    ''' </summary>
    Public Sub New(ByVal text As String)
        MyBase.New()
        InitializeComponent()
        txtError.Text = text
    End Sub

End Class

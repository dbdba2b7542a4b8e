Namespace Common

    ''' <summary>
    ''' A menu item of the add-on in the host's Tools menu, whose click calls the handler with the
    ''' item's text.
    ''' </summary>
    Public Class Command
        Private ReadOnly itemName As String
        Private ReadOnly image As System.Drawing.Image
        Private ReadOnly handler As LaunchAddonSub
        Private ReadOnly items As New List(Of ToolStripMenuItem)

        ''' <summary>
        ''' The icon file lies beside the add-on's assembly, where it was loaded from.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal iconFile As String, ByVal handler As LaunchAddonSub)
            itemName = name
            image = New System.Drawing.Icon(IO.Path.Combine(IO.Path.GetDirectoryName(New Uri(GetType(Command).Assembly.CodeBase).LocalPath), iconFile)).ToBitmap()
            Me.handler = handler
        End Sub

        Public Sub AddMenuItem()
            Dim item As New ToolStripMenuItem(itemName, image, Sub(sender, e) handler(CType(sender, ToolStripMenuItem).Text))
            Plugin.ACTAPPL.ToolsMenu.DropDownItems.Add(item)
            items.Add(item)
        End Sub

        Public Sub RemoveAll()
            For Each item As ToolStripMenuItem In items
                Plugin.ACTAPPL.ToolsMenu.DropDownItems.Remove(item)
            Next
            items.Clear()
        End Sub
    End Class

End Namespace

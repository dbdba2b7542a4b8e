Namespace Common

    ''' <summary>
    ''' A menu item of the add-on in the host's Tools menu, whose click calls the handler with the
    ''' item's text.
    ''' </summary>
    Public Class Command
        Private ReadOnly itemName As String
        Private ReadOnly iconFile As String
        Private ReadOnly handler As LaunchAddonSub
        Private ReadOnly items As New List(Of ToolStripMenuItem)

        Public Sub New(ByVal name As String, ByVal iconFile As String, ByVal handler As LaunchAddonSub)
            itemName = name
            Me.iconFile = iconFile
            Me.handler = handler
        End Sub

        ''' <summary>
        ''' The icon file lies beside the add-on's assembly, where it was loaded from.
        ''' </summary>
        Public Sub AddMenuItem()
            Dim icon As New System.Drawing.Icon(IO.Path.Combine(IO.Path.GetDirectoryName(New Uri(GetType(Command).Assembly.CodeBase).LocalPath), iconFile))
            Dim item As New ToolStripMenuItem(itemName, icon.ToBitmap(), Sub(sender, e) handler(CType(sender, ToolStripMenuItem).Text))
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

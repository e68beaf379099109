Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace Global.MenuStripClone

    ''' <summary>
    ''' Copies a menu item with its sub-items, so that the menu bar of each branch holds its own items
    ''' (clsMainHeader.Item). The copies keep Name, Tag, text, image, state and event handlers, so
    ''' that lookups by name and clicks work on every bar.
    ''' </summary>
    Public Module MenuStripCloneExtensions

        ''' <summary>
        ''' bShortcutKeys False leaves the shortcut keys (F1, F5...) to the source item only: a branch
        ''' window handles its F-keys itself.
        ''' </summary>
        <Extension()>
        Public Function Clone(oSource As ToolStripMenuItem, bShortcutKeys As Boolean) As ToolStripMenuItem
            Dim oCopy As New ToolStripMenuItem(oSource.Text, oSource.Image) With {
                .Name = oSource.Name,
                .Tag = oSource.Tag,
                .Enabled = oSource.Enabled,
                .Visible = oSource.Available,
                .Checked = oSource.Checked,
                .CheckOnClick = oSource.CheckOnClick,
                .ToolTipText = oSource.ToolTipText,
                .Font = oSource.Font
            }
            If bShortcutKeys Then oCopy.ShortcutKeys = oSource.ShortcutKeys
            CopyEvents(oSource, oCopy)
            For Each oItem As ToolStripItem In oSource.DropDownItems
                If TypeOf oItem Is ToolStripMenuItem Then
                    oCopy.DropDownItems.Add(DirectCast(oItem, ToolStripMenuItem).Clone(bShortcutKeys))
                ElseIf TypeOf oItem Is ToolStripSeparator Then
                    oCopy.DropDownItems.Add(New ToolStripSeparator With {.Name = oItem.Name})
                End If
            Next
            Return oCopy
        End Function

        ''' <summary>
        ''' Adds to oCopy every handler held by oSource for the events that ToolStripItem and its
        ''' subclasses declare (their static event keys).
        ''' </summary>
        Private Sub CopyEvents(oSource As ToolStripItem, oCopy As ToolStripItem)
            Dim piEvents As PropertyInfo = GetType(Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim oSourceEvents = DirectCast(piEvents.GetValue(oSource), EventHandlerList)
            Dim oCopyEvents = DirectCast(piEvents.GetValue(oCopy), EventHandlerList)
            Dim oType As Type = oSource.GetType()
            Do While oType IsNot Nothing AndAlso oType IsNot GetType(Component)
                For Each fi As FieldInfo In oType.GetFields(BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
                    If fi.FieldType Is GetType(Object) Then
                        Dim oKey As Object = fi.GetValue(Nothing)
                        If oKey IsNot Nothing AndAlso oSourceEvents(oKey) IsNot Nothing Then oCopyEvents.AddHandler(oKey, oSourceEvents(oKey))
                    End If
                Next
                oType = oType.BaseType
            Loop
        End Sub

    End Module

End Namespace

''' <summary>
''' A button that opens its menu below itself when clicked: SplitMenuStrip when set, else its
''' ContextMenuStrip (the equip-slot menus are put there).
''' </summary>
Public Class ElriVelSplitButton
    Inherits Button

    Public Property SplitMenu As ContextMenu
    Public Property SplitMenuStrip As ContextMenuStrip

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        Dim menu As ContextMenuStrip = If(SplitMenuStrip, ContextMenuStrip)
        If menu IsNot Nothing Then menu.Show(Me, New Point(0, Height))
    End Sub
End Class

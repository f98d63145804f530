' Declares three delegate signatures for this user control, each identifying a unit by its UUID
' string.
Partial Class UnitProperties
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Only this signature also carries the changed name alongside the UUID.
    ''' </summary>
    Public Delegate Sub OnNameChangesEventHandler(UUID As String, NameChanged As String)
    Public Delegate Sub OnTargetUnitEditedEventHandler(UUID As String)
    Public Delegate Sub OnUnitEditCallFromRelationShipEventHandler(UUID As String)
End Class

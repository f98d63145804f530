''' <summary>
''' The entry box of the unit picker and of the item search.
''' </summary>
Public Class ElriVelComboBox
    Inherits ComboBox
End Class

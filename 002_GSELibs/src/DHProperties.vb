''' <summary>
''' Three choices of DataOperator.WeaponList: one 道魂 row (3 WeaponIdxList values) or the three
''' cells of a 道魂 item (w(3) to w(5) of its 7 values).
''' </summary>
Public Class DHProperties
    Inherits UserControl

    Private ReadOnly _Choices As New List(Of ComboBox)
    Private _Proper As List(Of Integer)

    Public Sub New()
        Size = New Size(279, 32)
        For i As Integer = 0 To 2
            Dim cb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(3 + i * 92, 4), .Width = 89}
            cb.Items.AddRange(DataOperator.WeaponList.ToArray())
            cb.SelectedIndex = 0
            _Choices.Add(cb)
            Controls.Add(cb)
        Next
    End Sub

    ''' <summary>
    ''' Keeps 3 values (a row) or 7 (an item's w); they show when the control loads.
    ''' </summary>
    Public Sub SetDHProper(proper As List(Of Integer))
        _Proper = proper
    End Sub

    Public Sub ForceSetData()
        Dim first As Integer = If(_Proper.Count = 7, 3, 0)
        For i As Integer = 0 To 2
            _Choices(i).SelectedIndex = DataOperator.WeaponIdxList.IndexOf(_Proper(first + i))
        Next
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        If _Proper IsNot Nothing Then ForceSetData()
    End Sub

    ''' <summary>
    ''' The three chosen WeaponIdxList values.
    ''' </summary>
    Public Function GenerateProperOnly() As List(Of Integer)
        Return _Choices.Select(Function(cb) DataOperator.WeaponIdxList(Math.Max(cb.SelectedIndex, 0))).ToList()
    End Function

    ''' <summary>
    ''' The 7 values of a 道魂 item: the kept ones with the cells replaced, or a new single item.
    ''' </summary>
    Public Function GenerateCurrentProper() As List(Of Integer)
        Dim w As List(Of Integer) = If(_Proper IsNot Nothing AndAlso _Proper.Count = 7, New List(Of Integer)(_Proper), New List(Of Integer) From {1, 5082066, 1, 0, 0, 0, 0})
        Dim cells = GenerateProperOnly()
        For i As Integer = 0 To 2
            w(3 + i) = cells(i)
        Next
        Return w
    End Function
End Class

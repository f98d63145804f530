' Recursively gathers all descendant controls whose runtime type is exactly the given type,
' subclasses excluded; at each level, deeper matches come before direct children.
Imports System.Windows.Forms

Namespace GSE.Libs.Common
    Public Class CtlUlti
        Public Shared Function GetAll(
                             ByVal control As Control, ByVal type As Type
                         ) As IEnumerable(Of Control)

            Dim controls = control.Controls.Cast(Of Control)()

            Return controls.SelectMany(Function(ctrl) GetAll(ctrl, type)) _
                    .Concat(controls) _
                    .Where(Function(c) c.GetType() Is type)
        End Function
    End Class
End Namespace

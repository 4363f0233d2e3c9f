' Stand-in for DevExpress.Utils, a commercial control suite that no registry serves. It gives only
' the members that the parts use.
Imports System.ComponentModel

Namespace Utils

    ''' <summary>
    ''' The icon of a tooltip; the values are those of Windows Forms' ToolTipIcon.
    ''' </summary>
    Public Enum ToolTipIconType
        Exclamation = ToolTipIcon.Warning
        Hand = ToolTipIcon.Error
    End Enum

    ''' <summary>
    ''' Holds the super tips of controls; the parts only clear them.
    ''' </summary>
    Public Class ToolTipController
        Inherits Component

        Private ReadOnly superTips As New Dictionary(Of Control, Object)

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetSuperTip(ByVal control As Control, ByVal superTip As Object)
            If superTip Is Nothing Then superTips.Remove(control) Else superTips(control) = superTip
        End Sub
    End Class

End Namespace

' Stand-in for DevExpress.XtraEditors, a commercial control suite that no registry serves. It gives
' only the members that the parts use, built on the Windows Forms controls.
Imports System.ComponentModel

Namespace XtraEditors

    ''' <summary>
    ''' A plain Windows Forms form.
    ''' </summary>
    Public Class XtraForm
        Inherits Form
    End Class

End Namespace

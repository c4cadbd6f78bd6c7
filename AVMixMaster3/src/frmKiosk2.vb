''' <summary>
''' Borderless form filled by ElementHost1 hosting the WPF Kiosk control.
''' </summary>
Public Class frmKiosk2

    ''' <summary>
    ''' Kiosk1 and ElementHost1 exist only after InitializeComponent runs.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class

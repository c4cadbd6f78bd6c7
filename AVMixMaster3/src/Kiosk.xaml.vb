Imports System.Windows.Threading
Imports System.Data.OleDb

''' <summary>
''' Interaction logic for Kiosk.xaml
''' </summary>
Partial Public Class Kiosk

    ''' <summary>
    ''' Builds the countdown TextBlock and Frame declared in Kiosk.xaml.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

End Class

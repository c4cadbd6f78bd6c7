Imports MRG.Controls.UI
Imports System.Data.OleDb

Partial Public Class frmMediaListView
    Inherits System.Windows.Forms.UserControl

End Class

' Declares part of the options form: its check boxes for option settings, shared data-access
' objects for genre auto-fill, and the constructor and disposal that create and release the
' designer's components.
Imports System.Windows.Forms
Imports System.Threading.Thread
Imports System.Data
Imports System.Convert
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Xml.Serialization
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOptions
    Inherits AV_Mix_Master_3.GradientForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkRequestMusicStart As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoStartMediaDiscovery As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveWF As System.Windows.Forms.CheckBox
    Friend WithEvents chkSearchWhenTypingInternet As System.Windows.Forms.CheckBox
    Friend WithEvents chkSearchWhenTypingLocal As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoLyrics As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Shared, so every instance of this form uses one adapter, dataset and command builder rather
    ''' than one set per window.
    ''' </summary>
    Private Shared daAutoFillGenres As OleDb.OleDbDataAdapter
    Private Shared dsAutoFillGenres As DataSet
    Private Shared cbAutoFillGenres As OleDb.OleDbCommandBuilder
    Dim bForceRedraw As Boolean = False
    Dim pInitialPanel As Panel = panelGeneral

    ''' <summary>
    ''' Hands control creation and layout to the designer-generated InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when Dispose is called explicitly, not during finalization;
        ' the base form is disposed in both cases.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class

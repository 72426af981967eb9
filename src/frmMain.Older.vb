Imports System.Data.OleDb        'Imports the System.Data.OleDb namespace used for accessing the database.
Imports System.IO
Namespace TordaNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    ''' <summary>
    ''' Built once per user from the Documents folder, so each Windows account gets its own data
    ''' folder. ReadOnly means it cannot be pointed elsewhere after the form is created.
    ''' </summary>
    Public ReadOnly DataPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\J-GARLENOR Scientific\GARLENOR-Net\Data"
    ''' <summary>
    ''' VB array bounds include the upper index, so this holds eight controllers at indexes 0
    ''' through 7. Slots stay Nothing until they are assigned.
    ''' </summary>
    Public ControllerArray(0 To 7) As DeviceDefinitions.Controller

    ''' <summary>
    ''' Twelve slots at indexes 0 through 11. Each entry stays Nothing until a checkbox is stored in
    ''' it, so code must fill the array before using it.
    ''' </summary>
    Dim CheckBoxArray(0 To 11) As CheckBox 'this is an array of all the checkboxes, this array allows the control of the checkboxes via code

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because every designer
    ''' control stays Nothing until it runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed if disposing the components
        ' throws.
        Try
            ' When disposing is False the call comes from the finalizer, and other managed objects
            ' must not be touched. components is Nothing when the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace

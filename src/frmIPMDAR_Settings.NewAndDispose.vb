Imports System.Runtime.InteropServices
Imports Newtonsoft.Json

Partial Public Class frmIPMDAR_Settings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    'COMBO BOX ITEMS
    Private sAvailableFieldTypes() = {"Text", "Number", "Date", "Outline Code", "Flag"}
    'DICTIONARY (SELECT CASE) TO MAP TYPE WITH FIELD NAMES
    Private dictAvailableFields As New Dictionary(Of String, String())

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only when disposing is True, because during finalization
            ' they may already be collected.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form still releases its handle even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

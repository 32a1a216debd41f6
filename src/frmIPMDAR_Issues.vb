Option Explicit On
Imports System.Windows.Forms.DataGridView
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Core
Imports System.ComponentModel

''' <summary>
''' For displaying a list of IPMDAR export issues, and also for allowing the user to copy the issues to the clipboard, as they can easily be large in number and difficult to read in a small window with vertical scroll bars only.
''' </summary>
''' <remarks></remarks>
Public Class frmIPMDAR_Issues

  'CONSTANTS
  Private Const APPNAME As String = "OPDEC IPMDAR Tool"

  'PUBLIC VARIABLES

  'PRIVATE I/O VARIABLES
  Private ErrorList As New List(Of clsIPMDAR_Error)

#Region "FORM METHODS"

#Region "CONSTRUCTOR"
  Public Sub New(ErrorListToLoad As List(Of clsIPMDAR_Error))

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    ' This keeps a reference to the caller's list, not a copy, so the sort in PopulateIssues also
    ' reorders the caller's list. Passing Nothing makes PopulateIssues fail on Count, which its
    ' handler reports.
    ErrorList = ErrorListToLoad

  End Sub
#End Region

#Region "EVENTS"

  Private Sub btnCopyToClip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyToClip.Click

    Dim intErl As Integer = 16020
    Try
      'This will allow the data to be pasted into a spreadsheet, although it will need to be formatted
      'This will accept column headers, too
      intErl = 16030
      ' The copy takes only selected cells, so everything is selected first. ClipboardCopyMode
      ' adds the header text.
      Me.dgvIssues.SelectAll() 'this code was from AutoFilter.bas in another application
      intErl = 16040
      ' An empty grid has no selected cells, so nothing is copied and no message is shown.
      If dgvIssues.GetCellCount(DataGridViewElementStates.Selected) > 0 Then
        intErl = 16050
        'Puts a copy of the data object (which is loaded with the selected items in the list) onto the clipboard in memory.
        'This allows extraction of data in another program, such as Word or Excel.
        ' Add the selection to the clipboard.
        Clipboard.SetDataObject(dgvIssues.GetClipboardContent())
        intErl = 16060
        ' before or after clearing selection.
        Me.dgvIssues.ClearSelection() 'this code was from AutoFilter.bas in another application
        intErl = 16070
        MessageUser.ShowInfo(Me, "Data copied to clipboard!", APPNAME)
        intErl = 16080
      End If
      intErl = 16090
    Catch ex As ExternalException 'the clipboard was busy
      intErl = 16100
      MessageUser.ShowError(Me, "The clipboard is busy or could not be accessed. Please try again.", APPNAME)
      intErl = 16110
    Catch ex As Exception
      intErl = 16120
      MessageUser.ShowError(Me, "The copy routine failed. Please restart and try again.", APPNAME)
      intErl = 16130
    End Try
  End Sub

    Private Sub frmIPMDAR_Issues_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        dgvIssues.DoubleBuffering(True) 'Prevents flicker while loading the grid.

        'make sure it's empty, valid and visibility is turned off
        dgvIssues.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgvIssues.RowHeadersVisible = False

        'load the data
        PopulateIssues()

        'make it visible again
        dgvIssues.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
        dgvIssues.RowHeadersVisible = True

    End Sub

#End Region

#End Region

#Region "GENERAL SUBS AND FUNCTIONS"

    Private Sub PopulateIssues()

        Dim intErl As Integer = 16200
        Try
            intErl = 16210
            intErl = 16220
            Dim aRow As DataGridViewRow = Nothing
            intErl = 16230
            ' An empty list declares bound -1, giving a zero-length array, so AddRange adds no
            ' rows.
            Dim aRows(ErrorList.Count - 1) As DataGridViewRow
            intErl = 16240

            intErl = 16250
            ' This runs before numbering, so the Count column follows the sorted order.
            ErrorList.Sort(AddressOf CustomErrorSort) 'yes, this syntax works.
            intErl = 16260

            'Proceed if and only if the Columns property has been initialized.  
            'We expect initialization to occur automatically at Design Time.  
            If dgvIssues.Columns.Count > 0 Then
                intErl = 16270
                For IP = 0 To ErrorList.Count - 1
                    intErl = 16280
                    'add a row according to the template
                    aRow = New DataGridViewRow()
                    intErl = 16290
                    aRow.CreateCells(dgvIssues) 'Allows the cells to acquire the type, style and properties of the columns in the template.
                    intErl = 16300
                    ' Numbering is 1-based. Cell indexes 0 to 3 must match the designer's column
                    ' order: Count, Severity, Export File, Description.
                    aRow.Cells(0).Value = IP + 1 'autonumber
                    intErl = 16310
                    aRow.Cells(1).Value = ErrorList(IP).Severity '"Severity"
                    intErl = 16320
                    aRow.Cells(2).Value = ErrorList(IP).RelatedFileName '"Related File Name"
                    intErl = 16330
                    aRow.Cells(3).Value = ErrorList(IP).Description '"Description"
                    intErl = 16340
                    aRows(IP) = aRow
                    intErl = 16350
                    aRow.Dispose()
                    intErl = 16360
                Next IP
                intErl = 16370
                dgvIssues.Rows.AddRange(aRows)
                intErl = 16380
            End If

            intErl = 16390
        Catch ex As Exception
            Dim intFailedErl As Integer = intErl

            intErl = 16400
            ' Exceptions tagged with a "Procedure" entry must also carry an "ERL" entry whose text
            ' parses as a number, since CLng converts it.
            If ex.Data.Contains("Procedure") Then
                intErl = 16410
                MessageUser.ShowRuntimeError(Me, APPNAME, ex.Data.Item("Procedure").ToString, CLng(ex.Data.Item("ERL").ToString), Err.Number, ex.Message)
                intErl = 16420
            Else
                intErl = 16430
                MessageUser.ShowRuntimeError(Me, APPNAME, "PopulateIssues", intFailedErl, Err.Number, ex.Message)
                intErl = 16440
            End If
            intErl = 16450
        End Try

    End Sub

    ''' <summary>
    ''' Orders issues by severity, then export file, then description. With severities "ERROR" and
    ''' "WARNING", errors come first alphabetically. Severity and Description must not be Nothing,
    ''' because CompareTo is called on them. String.Compare tolerates Nothing file names and sorts
    ''' them first.
    ''' </summary>
    Private Function CustomErrorSort(errorA As clsIPMDAR_Error, errorB As clsIPMDAR_Error) As Integer
        Dim strA_Severity As String = errorA.Severity
        Dim strB_Severity As String = errorB.Severity
        Dim strA_Filename As String = errorA.RelatedFileName
        Dim strB_Filename As String = errorB.RelatedFileName
        Dim strA_Description As String = errorA.Description
        Dim strB_Description As String = errorB.Description
        Dim intCompare As Integer = strA_Severity.CompareTo(strB_Severity)
        If intCompare <> 0 Then
            Return intCompare
        ElseIf String.Compare(strA_Filename, strB_Filename) <> 0 Then
            Return String.Compare(strA_Filename, strB_Filename)
        Else
            Return strA_Description.CompareTo(strB_Description)
        End If
    End Function

#End Region

End Class

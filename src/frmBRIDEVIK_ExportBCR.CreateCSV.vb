Imports MSP = Microsoft.Office.Interop.MSProject

Partial Public Class frmBRIDEVIK_ExportBCR
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Recreated with OverwriteExisting on each run, so a stale filter of this name never survives.
  ''' </summary>
  Private Const FILTERNAME As String = "Export BCR Filter" ' name of temporary filter for defining the tasks we want to process
  ''' <summary>
  ''' Late bound, so ActiveProject, FilterEdit and the other calls resolve only at run time.
  ''' </summary>
  Private objProject As Object ' object that holds a reference to the project to be processed
  ''' <summary>
  ''' Names of the plan fields read for each column, turned into field constants by
  ''' FieldNameToFieldConstant. BCRFLD also drives the filter.
  ''' </summary>
  Private BCRFLD As String
  Private CAFLD As String
  Private WPFLD As String
  Private EXMPFLD As String
  Private CAMPCFLD As String
  Private EVTFLD As String
  Private MSWtFLD As String
  Private MSIDFLD As String
  ''' <summary>
  ''' "Not" in BaseWBSFLD or RISKFLD means the field is unmapped: Base WBS exports blank and Risk ID
  ''' exports "NA".
  ''' </summary>
  Private BaseWBSFLD As String
  Private RISKFLD As String

  ''' <summary>
  ''' Used untrimmed in the filter and file name, but trimmed in the first CSV column.
  ''' </summary>
  Friend WithEvents txtBCRNum As System.Windows.Forms.TextBox

#Region "CREATECSV"

  ''' <summary>
  ''' Writes one row per task whose BCR field equals txtBCRNum into a UTF-8 file without a BOM,
  ''' overwriting any earlier file, and returns its path through csvFile. The name is the plan's
  ''' folder and its name minus the last extension, plus "-BCR_" and the number, so "Alpha.mpp" with
  ''' BCR 42 gives "Alpha-BCR_42.csv". Blank rows come back as Nothing and are skipped. Level is
  ''' relative: on reaching a task outside the current branch, the rows after it are scanned for the
  ''' lowest outline level, so an exported task 3.2 at level 2 gets 0 and its child 3.2.1 gets 1.
  ''' sBranchOutline starts as "READY" so the first task always opens a branch. CAM %C is divided by 100 and
  ''' rounded to four places, 33.33333 giving 0.3333. "Standard" or "None" calendars export as the
  ''' project calendar's name. A risk ID of "0" exports blank. Errors are tagged with the procedure
  ''' and line label only when no inner procedure has tagged them yet, then rethrown.
  ''' </summary>
  Private Sub CreateCSV(ByRef csvFile As String)
10: Dim iTopLevel As Integer
20: Dim oTasks As MSP.Tasks
30: Dim oTask As MSP.Task
40: Dim tID As Long
50: Dim sLine As String
60: Dim sBranchOutline As String
70: Dim sCalendar As String
80: Dim sBaseWBS As String
90: Dim sRiskID As String
100: Dim oFile As System.IO.StreamWriter
110: Dim oUTF8 As New System.Text.UTF8Encoding(False)

120: Try
130:   SetStat("Creating .csv file output")
      ' set up tasks file
140:   csvFile = objProject.ActiveProject.Path & "\"
150:   If System.IO.Path.HasExtension(objProject.Activeproject.name) Then
160:     csvFile = csvFile & Strings.Left(objProject.ActiveProject.Name, InStrRev(objProject.ActiveProject.Name, ".") - 1)
170:   Else
180:     csvFile = csvFile & objProject.ActiveProject.Name
190:   End If
200:   csvFile = csvFile & "-BCR_" & txtBCRNum.Text & ".csv"
210:   oFile = My.Computer.FileSystem.OpenTextFileWriter(csvFile, False, oUTF8)

      ' do SELECT to pick out all the tasks that we need to export
220:   objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, _
                            FieldName:=BCRFLD, Test:="equals", Value:=txtBCRNum.Text, ShowInMenu:=False, ShowSummaryTasks:=False)
230:   SafeFilter(FILTERNAME)
240:   objProject.SelectSheet()
      ' Now, let's collect the tasks
250:   oTasks = objProject.ActiveSelection.Tasks

260:   sLine = "" & Chr(34) & "BCR Number" & Chr(34) & "," _
                    & Chr(34) & "Level" & Chr(34) & "," _
                    & Chr(34) & "Control Account" & Chr(34) & "," _
                    & Chr(34) & "ID" & Chr(34) & "," _
                    & Chr(34) & "UID" & Chr(34) & "," _
                    & Chr(34) & "Package ID" & Chr(34) & "," _
                    & Chr(34) & "Description" & Chr(34) & "," _
                    & Chr(34) & "EVT" & Chr(34) & "," _
                    & Chr(34) & "CAM %C" & Chr(34) & "," _
                    & Chr(34) & "Base WBS" & Chr(34) & "," _
                    & Chr(34) & "Milestone ID" & Chr(34) & "," _
                    & Chr(34) & "Milestone Wgt" & Chr(34) & "," _
                    & Chr(34) & "Baseline Start" & Chr(34) & "," _
                    & Chr(34) & "Baseline Finish" & Chr(34) & "," _
                    & Chr(34) & "Actual Start" & Chr(34) & "," _
                    & Chr(34) & "Actual Finish" & Chr(34) & "," _
                    & Chr(34) & "UID Predecessors" & Chr(34) & "," _
                    & Chr(34) & "UID Successors" & Chr(34) & "," _
                    & Chr(34) & "Exemption" & Chr(34) & "," _
                    & Chr(34) & "Task Calendar" & Chr(34) & "," _
                    & Chr(34) & "Risk ID" & Chr(34)
270:   oFile.WriteLine(sLine)
280:   sLine = ""
290:   sBaseWBS = ""
300:   sRiskID = ""
310:   sBranchOutline = "READY"

320:   For Each oTask In oTasks
330:     If Not oTask Is Nothing Then
          ' record progress
340:       SetStat("Exporting activity [UID: " & CStr(oTask.UniqueID) & "]")
350:       If oTask.OutlineNumber <> sBranchOutline And InStr(oTask.OutlineNumber, sBranchOutline & ".") <> 1 Then
360:         sBranchOutline = oTask.OutlineNumber
370:         iTopLevel = oTask.OutlineLevel
380:         tID = oTask.ID
            ' don't want to use condition err operator (check MS advice on performance issues).
390:         While InStr(objProject.ActiveProject.Tasks(tID).OutlineNumber, sBranchOutline) > 0 Or _
                  objProject.ActiveProject.Tasks(tID).OutlineNumber() = sBranchOutline
400:           If objProject.ActiveProject.tasks(tID).OutlineLevel < iTopLevel Then
410:             iTopLevel = objProject.ActiveProject.Tasks(tID).OutlineLevel
420:           End If
430:           SetStat("Exporting activity [UID: " & CStr(oTask.UniqueID) & "] ; Step " & CStr(tID - oTask.ID))
440:           tID = tID + 1
450:           If tID > objProject.ActiveProject.Tasks.Count Then
460:             Exit While
470:           ElseIf objProject.ActiveProject.Tasks(tID) Is Nothing Then
480:             Do Until Not objProject.ActiveProject.Tasks(tID) Is Nothing
490:               tID = tID + 1
                  If tID > objProject.ActiveProject.Tasks.Count Then Exit While
500:             Loop
510:           End If
520:         End While
530:       End If

540:       If oTask.Calendar = "Standard" Or oTask.Calendar = "None" Then
550:         sCalendar = objProject.ActiveProject.Calendar.Name
560:       Else
570:         sCalendar = oTask.Calendar
580:       End If

590:       If BaseWBSFLD = "Not" Then
600:         sBaseWBS = ""
610:       Else
620:         sBaseWBS = EscapeChars(oTask.GetField(objProject.FieldNametoFieldConstant(BaseWBSFLD)))
630:       End If

640:       If RISKFLD = "Not" Then
650:         sRiskID = "NA"
660:       Else
670:         sRiskID = EscapeChars(oTask.GetField(objProject.FieldNametoFieldConstant(RISKFLD)))
680:         If sRiskID = "0" Then sRiskID = ""
690:       End If

700:       sLine = Chr(34) & Trim(EscapeChars(txtBCRNum.Text)) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(CStr(oTask.OutlineLevel - iTopLevel))) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(oTask.GetField(objProject.FieldNametoFieldConstant(CAFLD)))) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(CStr(oTask.ID))) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(CStr(oTask.UniqueID))) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(oTask.GetField(objProject.FieldNametoFieldConstant(WPFLD)))) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(oTask.Name)) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(oTask.GetField(objProject.FieldNametoFieldConstant(EVTFLD)))) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(CStr(Math.Round(oTask.GetField(objProject.FieldNametoFieldConstant(CAMPCFLD)) / 100, 4)))) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(sBaseWBS)) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(oTask.GetField(objProject.FieldNametoFieldConstant(MSIDFLD)))) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(oTask.GetField(objProject.FieldNametoFieldConstant(MSWtFLD)))) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(Format(oTask.BaselineStart, EXPDATEFMT))) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(Format(oTask.BaselineFinish, EXPDATEFMT))) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(Format(oTask.ActualStart, EXPDATEFMT))) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(Format(oTask.ActualFinish, EXPDATEFMT))) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(oTask.UniqueIDPredecessors)) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(oTask.UniqueIDSuccessors)) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(oTask.GetField(objProject.FieldNametoFieldConstant(EXMPFLD)))) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(sCalendar)) & Chr(34) & "," _
                & Chr(34) & Trim(EscapeChars(sRiskID)) & Chr(34)
710:       oFile.WriteLine(sLine)
720:     End If
      Next
730:   oFile.Close()

740:   SetStat("")

750: Catch ex As Exception
      ' The partly written file is closed and removed, so no unfinished BCR file is left behind.
      If oFile IsNot Nothing Then
        oFile.Close()
        System.IO.File.Delete(csvFile)
      End If
760:   If Not ex.Data.Contains("Procedure") Then
770:     ex.Data.Add("Procedure", "CreateCSV")
780:     ex.Data.Add("ERL", Err.Erl.ToString())
790:   End If
800:   Throw ex
    End Try
  End Sub

#End Region

End Class

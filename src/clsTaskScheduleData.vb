' Gather pulls one task's calendar, dates, path flags, percentages and durations into the
' properties, tagging any exception with the procedure name and the last step reached. Validate
' then reads those properties, so it needs Gather to have run first. It checks that current, early
' and late dates are complete and that baseline data is either fully present or fully absent. When
' baseline data is absent, Validate clears the baseline and variance durations. Errors go into a
' private list that GetErrorList hands back.
Imports Microsoft.Office.Interop.MSProject

Public Class clsTaskScheduleData

    ''' <summary>
    ''' Attached to every error Validate records.
    ''' </summary>
    Private Const myFileName As String = "TaskScheduleData.json"
    ''' <summary>
    ''' Grows across Validate calls on the same instance and is never cleared here.
    ''' </summary>
    Private ErrorList As New List(Of clsIPMDAR_Error)

    Public Property TaskID As String
    Public Property CalendarID As String
    Public Property CurrentDuration As Decimal
    Public Property CurrentStartDate As String
    Public Property CurrentFinishDate As String
    Public Property EarlyStartDate As String
    Public Property EarlyFinishDate As String
    Public Property LateStartDate As String
    Public Property LateFinishDate As String
    Public Property FreeFloatDuration As Decimal
    Public Property TotalFloatDuration As Decimal
    Public Property OnCriticalPath As Boolean
    Public Property OnDrivingPath As Boolean
    ''' <summary>
    ''' Nullable so that Validate can blank these values when the task has no baseline.
    ''' </summary>
    Public Property BaselineDuration As Nullable(Of Decimal)
    Public Property BaselineStartDate As String
    Public Property BaselineFinishDate As String
    Public Property StartVarianceDuration As Nullable(Of Decimal)
    Public Property FinishVarianceDuration As Nullable(Of Decimal)
    Public Property CalculatedPercentComplete As Decimal
    Public Property PhysicalPercentComplete As Decimal
    Public Property RemainingDuration As Decimal
    Public Property ActualStartDate As String
    Public Property ActualFinishDate As String

    Public Sub Gather(ByVal Settings As clsIPMDAR_Settings, msTask As Task, sDefaultCal As String, bShowDurationInDays As Boolean)

        Const myMethodName As String = "clsTaskScheduleData_Gather"

        ' lStep marks how far Gather got. On failure the last marker reached is attached to the
        ' exception as "ERL".
        Dim lStep As Integer = 4450
        Dim pjUnits As PjFormatUnit

        lStep = 4460

        lStep = 4470
        ' The task's parent is its project, whose parent is the Project application.
        ' FormatDuration needs that application for DurationFormat.
        Dim msApp As Application = msTask.Parent.Parent

        lStep = 4480

        Try

            lStep = 4490
            Me.TaskID = msTask.UniqueID

            lStep = 4500
            ' A task with no calendar of its own reports the text "None", which is replaced by the
            ' default calendar passed in.
            If msTask.Calendar = "None" Then
                lStep = 4510
                Me.CalendarID = sDefaultCal
            Else
                lStep = 4520
                Me.CalendarID = msTask.Calendar
            End If

            lStep = 4530
            Me.BaselineStartDate = FormatDate(msTask.BaselineStart)

            lStep = 4540
            Me.BaselineFinishDate = FormatDate(msTask.BaselineFinish)

            lStep = 4550
            Me.CurrentStartDate = FormatDate(msTask.Start)

            lStep = 4560
            Me.CurrentFinishDate = FormatDate(msTask.Finish)

            lStep = 4570
            Me.EarlyStartDate = FormatDate(msTask.EarlyStart)

            lStep = 4580
            Me.EarlyFinishDate = FormatDate(msTask.EarlyFinish)

            lStep = 4590
            Me.LateStartDate = FormatDate(msTask.LateStart)

            lStep = 4600
            Me.LateFinishDate = FormatDate(msTask.LateFinish)

            lStep = 4610
            Me.ActualStartDate = FormatDate(msTask.ActualStart)

            lStep = 4620
            Me.ActualFinishDate = FormatDate(msTask.ActualFinish)

            lStep = 4630
            ' The comparison is exact and case-sensitive, so any other text, including Nothing,
            ' gives False.
            Me.OnCriticalPath = "Yes".Equals(GetCoreField(Settings, msTask, Settings.sField_CriticalPath, Settings.lField_CriticalPath))

            lStep = 4640
            Me.OnDrivingPath = "Yes".Equals(GetCoreField(Settings, msTask, Settings.sField_DrivingPath, Settings.lField_DrivingPath))

            lStep = 4650
            '* IMPORTANT: Divide percent complete by 100 as MSP returns whole number
            Me.CalculatedPercentComplete = msTask.PercentComplete / 100

            lStep = 4660
            '* IMPORTANT: Divide percent complete by 100 as MSP returns whole number
            Me.PhysicalPercentComplete = msTask.PhysicalPercentComplete / 100

            lStep = 4670
            '* Round values
            If bShowDurationInDays Then
                lStep = 4680
                pjUnits = PjFormatUnit.pjDay
                lStep = 4690
            Else
                lStep = 4700
                pjUnits = PjFormatUnit.pjHour
                lStep = 4710
            End If

            lStep = 4720
            Me.CurrentDuration = FormatDuration(msTask.Duration, msApp, pjUnits)

            lStep = 4730
            Me.RemainingDuration = FormatDuration(msTask.RemainingDuration, msApp, pjUnits)

            lStep = 4740
            Me.FreeFloatDuration = FormatDuration(msTask.FreeSlack, msApp, pjUnits)

            lStep = 4750
            Me.TotalFloatDuration = FormatDuration(msTask.TotalSlack, msApp, pjUnits)

            lStep = 4760
            ' These three always receive a number here, zero included. Validate later decides
            ' whether they should become Nothing.
            Me.BaselineDuration = FormatDuration(msTask.BaselineDuration, msApp, pjUnits)

            lStep = 4770
            Me.StartVarianceDuration = FormatDuration(msTask.StartVariance, msApp, pjUnits)

            lStep = 4780
            Me.FinishVarianceDuration = FormatDuration(msTask.FinishVariance, msApp, pjUnits)

            lStep = 4790
            TrimAllProperties(Me)

            lStep = 4800
        Catch ex As Exception
            ' Saved before lStep is overwritten by the catch block's own markers.
            Dim lFailedStep As Integer = lStep
            lStep = 4810
            ' Only the first handler to see the exception tags it. Outer handlers therefore keep
            ' the procedure and step where the failure began.
            If Not ex.Data.Contains("Procedure") Then
                lStep = 4820
                ex.Data.Add("Procedure", myMethodName)
                lStep = 4830
                ex.Data.Add("ERL", lFailedStep.ToString)
            End If
            lStep = 4840

            ' Rethrown so the caller receives the Data entries added above.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Only the magnitude is formatted by Project in the chosen unit and passed through GetDigits;
    ''' the sign is restored afterwards. For example, -960 minutes in hours is formatted as 960
    ''' minutes (16 hours), and the result is then negated.
    ''' </summary>
    Private Function FormatDuration(lDurationMinutes As Long, msApp As Microsoft.Office.Interop.MSProject.Application, msUnitFormat As PjFormatUnit) As Decimal

        Dim bIsNegative As Boolean
        Dim curDuration As Decimal
        bIsNegative = (lDurationMinutes < 0)
        If bIsNegative Then
            curDuration = lDurationMinutes * -1
        Else
            curDuration = lDurationMinutes
        End If
        curDuration = GetDigits(msApp.DurationFormat(curDuration, msUnitFormat))
        If bIsNegative Then
            curDuration *= -1
        End If
        Return curDuration
    End Function

    ''' <summary>
    ''' Appends errors to ErrorList rather than throwing, and may set the baseline and variance
    ''' durations to Nothing.
    ''' </summary>
    Public Sub Validate(ByVal msTask As Task)

        '* Verify that the required dates are all provided
        Dim blnCurrentDatesProvided = (CurrentStartDate <> Nothing) And (CurrentFinishDate <> Nothing)
        Dim blnEarlyDatesProvided = (EarlyStartDate <> Nothing) And (EarlyFinishDate <> Nothing)
        Dim blnLateDatesProvided = (LateStartDate <> Nothing) And (LateFinishDate <> Nothing)

        ' For strings, VB treats Nothing and "" as equal here, so an empty date string counts as
        ' missing.
        Dim blnRequiredPropertiesProvided = blnCurrentDatesProvided And
                                            blnEarlyDatesProvided And
                                            blnLateDatesProvided

        ' A missing required date is recorded, but checking continues with the baseline rules.
        If Not blnRequiredPropertiesProvided Then
            Dim newError_DatesMustBeProvided As New clsIPMDAR_Error("Error",
                                                                    "[UID " & msTask.UniqueID & "] The required fields (see documentation) must all be provided",
                                                                    myFileName
            )
            ErrorList.Add(newError_DatesMustBeProvided)
        End If

        '* Verify that if either of the baseline fields is provided, they both are provided
        Dim blnBaselineDateFieldsExcluded = (BaselineStartDate = Nothing) And (BaselineFinishDate = Nothing)
        Dim blnBaselineDateFieldsIncluded = (BaselineStartDate <> Nothing) And (BaselineFinishDate <> Nothing)
        ' Exactly one baseline date present is an error. The method stops and leaves the gathered
        ' durations as they are.
        If Not (blnBaselineDateFieldsExcluded Or blnBaselineDateFieldsIncluded) Then
            Dim newError_ConditionalDatesMustBeProvided As New clsIPMDAR_Error("Error",
                                                                    "[UID " & msTask.UniqueID & "] The conditional fields (see documentation) must all be provided or excluded",
                                                                    myFileName
            )
            ErrorList.Add(newError_ConditionalDatesMustBeProvided)
            Exit Sub
        End If

        '* Baseline excluded, check for variance fields
        If blnBaselineDateFieldsExcluded Then
            ' With no baseline dates, all three durations must be zero.
            Dim isExcluded_BaselineDuration = (BaselineDuration = 0)
            Dim isExcluded_StartVarianceDuration = (StartVarianceDuration = 0)
            Dim isExcluded_FinishVarianceDuration = (FinishVarianceDuration = 0)

            If (isExcluded_BaselineDuration) _
            AndAlso
               (isExcluded_StartVarianceDuration) _
            AndAlso
               (isExcluded_FinishVarianceDuration) Then

                ' Set to Nothing so these values read as absent.
                BaselineDuration = Nothing
                StartVarianceDuration = Nothing
                FinishVarianceDuration = Nothing
                Exit Sub

            End If

            ' Any nonzero duration without baseline dates is an error. When both baseline dates
            ' are present, no check is made on the durations.
            Dim newError_ConditionalDatesMustBeProvided As New clsIPMDAR_Error("Error",
                                                                    "[UID " & msTask.UniqueID & "] The conditional fields (see documentation) must all be provided or excluded",
                                                                    myFileName
            )
            ErrorList.Add(newError_ConditionalDatesMustBeProvided)
            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Returns the instance's own list, so later Validate calls add to what a caller already holds.
    ''' </summary>
    Public Function GetErrorList() As List(Of clsIPMDAR_Error)
        GetErrorList = ErrorList
    End Function

End Class

' Stand-in for Microsoft Project's object model (Microsoft.Office.Interop.MSProject): the enumerations the
' add-in names, with the members it uses.
Namespace Microsoft.Office.Interop.MSProject

    Public Enum PjField As Integer
        pjTaskName = 188743694
    End Enum

    Public Enum PjFieldType
        pjTask = 0
        pjResource = 1
        pjProject = 2
    End Enum

    Public Enum PjTaskLinkType
        pjFinishToFinish = 0
        pjFinishToStart = 1
        pjStartToFinish = 2
        pjStartToStart = 3
    End Enum

    Public Enum PjConstraint
        pjASAP = 0
        pjALAP = 1
        pjMSO = 2
        pjMFO = 3
        pjSNET = 4
        pjSNLT = 5
        pjFNET = 6
        pjFNLT = 7
    End Enum

    Public Enum PjFormatUnit
        pjMinute = 3
        pjHour = 5
        pjDay = 7
        pjWeek = 9
        pjMonthUnit = 11
        pjElapsedMinute = 4
        pjElapsedHour = 6
        pjElapsedDay = 8
        pjElapsedWeek = 10
        pjElapsedMonth = 12
        pjElapsedMinutes = 36
        pjElapsedHours = 38
        pjElapsedDays = 40
        pjElapsedWeeks = 42
        pjElapsedMonths = 44
        pjElapsedMinuteEstimated = 68
        pjElapsedHourEstimated = 70
        pjElapsedDayEstimated = 72
        pjElapsedWeekEstimated = 74
        pjElapsedMonthEstimated = 76
        pjElapsedMinutesEstimated = 100
        pjElapsedHoursEstimated = 102
        pjElapsedDaysEstimated = 104
        pjElapsedWeeksEstimated = 106
        pjElapsedMonthsEstimated = 108
    End Enum

    Public Enum PjSummaryCalc
        pjCalcRollupMax = 0
        pjCalcRollupMin = 1
        pjCalcNone = 10
        pjCalcFormula = 11
    End Enum

    Public Enum PjSaveType
        pjDoNotSave = 0
        pjSave = 1
        pjPromptSave = 2
    End Enum

    Public Enum PjViewScreen
        pjGantt = 1
        pjTaskSheet = 5
    End Enum

    Public Enum PjFieldAttributes
        pjFieldAttributeNone = 0
        pjFieldAttributeFormula = 1
    End Enum

    Public Enum PjEditionType
        pjEditionStandard = 0
        pjEditionProfessional = 1
    End Enum

End Namespace

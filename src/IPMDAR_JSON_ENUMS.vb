''' <summary>
''' Fixed text values are grouped into structures that hold only constants, so code reads them
''' through the structure name, such as TaskType.MILESTONE, without creating an instance. In most
''' groups each value is the constant's own name in upper case, so the name and the stored text
''' match. ErrorSeverity is different: its texts are mixed case and CRITICAL holds "Error".
''' JSONFileNames is also different: it holds file names and the text of a file-type marker rather
''' than enumeration words.
''' </summary>
Public Structure ContractorIDCode
	Public Const DUNS As String = "DUNS"
	Public Const DUNS_PLUS_4 As String = "DUNS_PLUS_4"
	Public Const CAGE As String = "CAGE"
End Structure

''' <summary>
''' The ten slot names use two-digit, zero-padded numbers from FIELD_01 to FIELD_10. Because of the
''' padding, sorting them as text gives the same order as sorting by number, and a value such as
''' "FIELD_1" matches none of them.
''' </summary>
Public Structure CustomField
	Public Const FIELD_01 As String = "FIELD_01"
	Public Const FIELD_02 As String = "FIELD_02"
	Public Const FIELD_03 As String = "FIELD_03"
	Public Const FIELD_04 As String = "FIELD_04"
	Public Const FIELD_05 As String = "FIELD_05"
	Public Const FIELD_06 As String = "FIELD_06"
	Public Const FIELD_07 As String = "FIELD_07"
	Public Const FIELD_08 As String = "FIELD_08"
	Public Const FIELD_09 As String = "FIELD_09"
	Public Const FIELD_10 As String = "FIELD_10"
End Structure

''' <summary>
''' Only two duration units exist, so any other unit has no matching constant here.
''' </summary>
Public Structure DurationUnits
	Public Const DAYS As String = "DAYS"
	Public Const HOURS As String = "HOURS"
End Structure

''' <summary>
''' FIXED_0_100 and FIXED_100_0 contain the same parts in reverse order, so they must be matched as
''' whole exact strings and not by partial text.
''' </summary>
Public Structure EarnedValueTechnique
	Public Const APPORTIONED_EFFORT As String = "APPORTIONED_EFFORT"
	Public Const LEVEL_OF_EFFORT As String = "LEVEL_OF_EFFORT"
	Public Const MILESTONE As String = "MILESTONE"
    Public Const FIXED_0_100 As String = "FIXED_0_100"
    Public Const FIXED_100_0 As String = "FIXED_100_0"
    Public Const FIXED_X_Y As String = "FIXED_X_Y"
	Public Const PERCENT_COMPLETE As String = "PERCENT_COMPLETE"
	Public Const STANDARDS As String = "STANDARDS"
    Public Const UNITS As String = "UNITS"
	Public Const OTHER_DISCRETE As String = "OTHER_DISCRETE"
End Structure

Public Structure ElementOfCost
	Public Const LABOR As String = "LABOR"
	Public Const MATERIAL As String = "MATERIAL"
	Public Const OTHER_DIRECT_COSTS As String = "OTHER_DIRECT_COSTS"
	Public Const SUBCONTRACT As String = "SUBCONTRACT"
End Structure

''' <summary>
''' The stored text differs from the constant name, so comparing against the word "CRITICAL" never
''' matches; compare against ErrorSeverity.CRITICAL, which holds "Error".
''' </summary>
Public Structure ErrorSeverity
	Public Const WARNING As String = "Warning"
	Public Const CRITICAL As String = "Error"
End Structure

''' <summary>
''' These are exact file names with mixed case, one per output file, grouped by the comments into
''' task, calendar, project and metadata sets.
''' </summary>
Public Structure JSONFileNames
	'TASK FILES
	Public Const TASKS As String = "Tasks.json"
	Public Const TASKSCHEDULEDATA As String = "TaskScheduleData.json"
	Public Const TASKCONSTRAINTS As String = "TaskConstraints.json"
	Public Const TASKOUTLINESTRUCTURE As String = "TaskOutlineStructure.json"
	Public Const TASKRELATIONSHIPS As String = "TaskRelationships.json"

	Public Const TASKCUSTOMFIELDDEFINITIONS As String = "TaskCustomFieldDefinitions.json"
	Public Const TASKCUSTOMFIELDVALUES As String = "TaskCustomFieldValues.json"

	'CALENDAR FILES
	Public Const CALENDARS As String = "Calendars.json"
	Public Const CALENDAREXCEPTIONS As String = "CalendarExceptions.json"
	Public Const CALENDARWORKSHIFTS As String = "CalendarWorkshifts.json"

	'PROJECT FILES
	Public Const PROJECTSCHEDULEDATA As String = "ProjectScheduleData.json"
	Public Const PROJECTCUSTOMFIELDDEFINITIONS As String = "ProjectCustomFieldDefinitions.json"
	Public Const PROJECTCUSTOMFIELDVALUES As String = "ProjectCustomFieldValues.json"

	'METADATA FILES
	Public Const DATASETMETADATA As String = "DatasetMetadata.json"
	Public Const SOURCESOFTWAREMETADATA As String = "SourceSoftwareMetadata.json"

	''' <summary>
	''' FILETYPE_NAME names a plain-text file, and FILETYPE_TEXT is the text it is meant to contain,
	''' including the "/1.0" suffix.
	''' </summary>
	Public Const FILETYPE_NAME As String = "FileType.txt"
	Public Const FILETYPE_TEXT As String = "IPMDAR_SCHEDULE_PERFORMANCE_DATASET/1.0"
End Structure

''' <summary>
''' Fifteen values cover hard constraints, the SHOULD_ variants, resource-leveling delays, DEADLINE
''' and OTHER.
''' </summary>
Public Structure TaskConstraintType
	Public Const START_NO_EARLIER_THAN As String = "START_NO_EARLIER_THAN"
	Public Const FINISH_NO_EARLIER_THAN As String = "FINISH_NO_EARLIER_THAN"
	Public Const START_NO_LATER_THAN As String = "START_NO_LATER_THAN"
	Public Const FINISH_NO_LATER_THAN As String = "FINISH_NO_LATER_THAN"
	Public Const MUST_START_ON As String = "MUST_START_ON"
	Public Const MUST_FINISH_ON As String = "MUST_FINISH_ON"
	Public Const AS_LATE_AS_POSSIBLE As String = "AS_LATE_AS_POSSIBLE"
	Public Const SHOULD_START_NO_LATER_THAN As String = "SHOULD_START_NO_LATER_THAN"
	Public Const SHOULD_FINISH_NO_LATER_THAN As String = "SHOULD_FINISH_NO_LATER_THAN"
	Public Const SHOULD_START_ON As String = "SHOULD_START_ON"
	Public Const SHOULD_FINISH_ON As String = "SHOULD_FINISH_ON"
	Public Const RESOURCE_LEVELING_START_DELAY As String = "RESOURCE_LEVELING_START_DELAY"
	Public Const RESOURCE_LEVELING_FINISH_DELAY As String = "RESOURCE_LEVELING_FINISH_DELAY"
	Public Const DEADLINE As String = "DEADLINE"
	Public Const OTHER As String = "OTHER"
End Structure

''' <summary>
''' "ACTIVITY" also appears in TaskType, so the text alone doesn't show which of the two structures
''' a value came from.
''' </summary>
Public Structure TaskPlanningLevel
	Public Const SUMMARY_LEVEL_PLANNING_PACKAGE As String = "SUMMARY_LEVEL_PLANNING_PACKAGE"
	Public Const CONTROL_ACCOUNT As String = "CONTROL_ACCOUNT"
	Public Const PLANNING_PACKAGE As String = "PLANNING_PACKAGE"
	Public Const WORK_PACKAGE As String = "WORK_PACKAGE"
	Public Const ACTIVITY As String = "ACTIVITY"
End Structure

Public Structure TaskRelationshipType
	Public Const FINISH_TO_START As String = "FINISH_TO_START"
	Public Const START_TO_START As String = "START_TO_START"
	Public Const FINISH_TO_FINISH As String = "FINISH_TO_FINISH"
	Public Const START_TO_FINISH As String = "START_TO_FINISH"
End Structure

Public Structure TaskSubtype
    Public Const RISK_MITIGATION_TASK As String = "RISK_MITIGATION_TASK"
    Public Const SCHEDULE_VISIBILITY_TASK As String = "SCHEDULE_VISIBILITY_TASK"
    Public Const SCHEDULE_MARGIN As String = "SCHEDULE_MARGIN"
    Public Const CONTRACTUAL_MILESTONE As String = "CONTRACTUAL_MILESTONE"
End Structure

''' <summary>
''' "MILESTONE" is also a value in EarnedValueTechnique, and "ACTIVITY" is also a value in
''' TaskPlanningLevel.
''' </summary>
Public Structure TaskType
	Public Const ACTIVITY As String = "ACTIVITY"
	Public Const MILESTONE As String = "MILESTONE"
	Public Const SUMMARY As String = "SUMMARY"
	Public Const HAMMOCK As String = "HAMMOCK"
End Structure

' Stand-in for the client framework's shared structures and enumerations
' (TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures / TELTANOREnumerations) used by the socket
' proxy and the data forms.
Namespace TELTANORSystem.ConstantsAndStructures

    Partial Public Class TELTANORDataStructures

        ''' <summary>Which server task a command goes to: application, module and task.</summary>
        Public Structure ServerTaskInfo
            Public Task_App As String
            Public Task_Module As String
            Public Task_Task As String

            Public Sub New(ByVal app As String, ByVal [module] As String, ByVal task As String)
                Task_App = app
                Task_Module = [module]
                Task_Task = task
            End Sub
        End Structure

        ''' <summary>One command: code, option, status, encrypt flag and data, with the record count and size of a data batch.</summary>
        Public Class ServerCommandInfo
            Public TaskInfo As ServerTaskInfo
            Public Command As String
            Public [Option] As String
            Public Status As String
            Public Flag As String
            Public Data As String
            Public NumberOfRecords As String = "0000"
            Public RecordSize As String = "0000"

            Public Sub New()
            End Sub

            Public Sub New(ByVal task As ServerTaskInfo, ByVal cmd As String, ByVal opt As String, ByVal status As String, ByVal flag As String, ByVal data As String)
                TaskInfo = task
                Command = cmd
                [Option] = opt
                Me.Status = status
                Me.Flag = flag
                Me.Data = data
            End Sub
        End Class

        ''' <summary>Reply status codes of a production transaction: 01 one record, 02 one of many, 03 last, 04 error.</summary>
        Public Enum NETProductionTransactionStringIndex
            SINGLE_RECORD = 1
            MULTI_RECORDS = 2
            LAST_RECORD = 3
            ERROR_RECORD = 4
        End Enum

    End Class

    Partial Public Class TELTANOREnumerations

        ''' <summary>The mode of a data form. Each spelling the screens use is its own member, so that a mode's name (ToString) is the one the caller wrote.</summary>
        Public Enum DATA_FORM_MODE
            None = 0
            INITIAL_MODE
            NOT_APPLICABLE
            ADD
            ADD_MODE
            AddMode
            ADD_RECORD_MODE
            DFMAdd
            NEW_RECORD_MODE
            NEW_MODE
            AddNewDataChange
            CHANGE
            CHANGE_MODE
            CHANGE_RECORD_MODE
            ChangeDataChange
            DFMChange
            EDIT_MODE
            UPDATE_MODE
            MODIFY_ONLY
            INSPECT
            INSPECT_MODE
            InspectDataInspect
            INQUIRE
            INQUERY_MODE
            QUERY_MODE
            VIEW_DATA
            [ReadOnly]
            BrowseMode
            ADD_NO_PRELOAD
            CopyFromLastData
        End Enum

        ''' <summary>How a data form's status strip behaves; the names are the spellings the screens use.</summary>
        Public Enum TELTANORStatusStripMode
            StandardMode
            Standard
            Normal
            MaintenanceMode
            DoNotAllowUserToChangeMode
            OPERATIONAL
            ProgressMode
            TELTANORMenuLogic2
            CONT_INDEX
            ALL_CANCEL_RESET
            msgNONE
            MaintenanceStrip
            ShowLeftStatusStrip
        End Enum

        ''' <summary>The state codes of addresses.</summary>
        Public Enum STATES
            [AL]
            [AK]
            [AZ]
            [AR]
            [CA]
            [CO]
            [CT]
            [DE]
            [DC]
            [FL]
            [GA]
            [HI]
            [ID]
            [IL]
            [IN]
            [IA]
            [KS]
            [KY]
            [LA]
            [ME]
            [MD]
            [MA]
            [MI]
            [MN]
            [MS]
            [MO]
            [MT]
            [NE]
            [NV]
            [NH]
            [NJ]
            [NM]
            [NY]
            [NC]
            [ND]
            [OH]
            [OK]
            [OR]
            [PA]
            [RI]
            [SC]
            [SD]
            [TN]
            [TX]
            [UT]
            [VT]
            [VA]
            [WA]
            [WV]
            [WI]
            [WY]
        End Enum

        Public Enum GENDERINFO
            NotSpecified
            Male
            Female
            NonBinary
            Unknown
            Male_or_Female
            Boy
            Girl
            gAll
        End Enum

    End Class

End Namespace

''' <summary>
''' Job status (Jobs.JobStatus) and job type (Jobs.JobType), stored as these numbers (closed jobs are
''' 200 where purchase orders test them, warranty jobs 100 in SolveTia's report filter).
''' </summary>
Public Module modJobEnum
    Public Enum JobStatusEnum
        eStatusOpen = 0
        eStatusPending = 100
        eStatusClosed = 200
    End Enum

    Public Enum eJobType
        Normal = 0
        Warranty = 100
    End Enum
End Module

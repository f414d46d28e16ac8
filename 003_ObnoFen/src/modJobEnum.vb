''' <summary>
''' Job status (Jobs.JobStatus) and job type (Jobs.JobType), stored as these numbers.
''' </summary>
Public Module modJobEnum
    Public Enum JobStatusEnum
        eStatusOpen = 0
        eStatusPending = 1
        eStatusClosed = 2
    End Enum

    Public Enum eJobType
        Normal = 0
        Warranty = 1
    End Enum
End Module

''' <summary>
''' Sets the flat-rate system ID to "EA" and blanks all eight default column captions; its
''' Initialize, Process and Deinitialize overrides have empty bodies.
''' </summary>
Public Class clsFlatRateImportExcellenceAlliance
    Inherits clsFlatRateImportBase

    Public Sub New()
        m_szFlatRateSystemID = "EA"
        ColHeader1Default = ""
        ColHeader2Default = ""
        ColHeader3Default = ""
        ColHeader4Default = ""
        ColHeader5Default = ""
        ColHeader6Default = ""
        ColHeader7Default = ""
        ColHeader8Default = ""
    End Sub
    Protected Overrides Sub Deinitialize()

    End Sub

    Protected Overrides Function Initialize() As Boolean

    End Function
    Protected Overrides Function Process() As Boolean

    End Function

End Class

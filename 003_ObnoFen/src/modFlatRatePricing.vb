''' <summary>Helpers of the flat-rate price book imports.</summary>
Public Module modFlatRatePricing

    ''' <summary>A part description as the price book shows it: proper case ("AIR FILTER 16X25" becomes "Air Filter 16x25").</summary>
    Public Sub ProperPartDesc(ByRef Description As Object)
        Description = SolveTia.Controllers.ProperString.Process(CStr(Description), SolveTia.Controllers.ProperString.ContentTypeEnum.GeneralText)
    End Sub

End Module

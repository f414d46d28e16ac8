' Loads and stores default recurrence settings for agreements under the current user's registry
' key Software\ESC. Assigning RecurObject copies the four stored recurrence types onto the given
' object, falling back to Monthly, Months, Weekdays and RelativeDate when a value is absent, then
' sets its next date from today. Save writes the object's current types back as integers.
Imports Microsoft.Win32
Public Class AgreementRecurDefaults
#Region "Declarations"
    Dim m_Recur As AgreementRecur

#End Region


#Region "Properties"
    Public Property RecurObject() As AgreementRecur
        Get
            Return m_Recur
        End Get
        Set(ByVal Value As AgreementRecur)
            m_Recur = Value
            Dim rkESC As RegistryKey

            rkESC = Registry.CurrentUser.OpenSubKey("Software\ESC", False)
            m_Recur.RecurType = rkESC.GetValue("Default Agr Recur Type", Recur.enumRecurType.Monthly)
            m_Recur.MonthlyRecurType = rkESC.GetValue("Default Monthly Agr Recur Type", Recur.enumMonthlyRecurType.Months)
            m_Recur.DailyRecurType = rkESC.GetValue("Default Daily Agr Recur Type", Recur.enumDailyRecurType.Weekdays)
            m_Recur.AnnualRecurType = rkESC.GetValue("Default Annual Agr Recur Type", Recur.enumAnnualRecurType.RelativeDate)
            rkESC.Close()
            Try
                ' Any exception from calculating the starting date is swallowed, so NextDate keeps
                ' whatever value it had before.
                m_Recur.NextDate = m_Recur.CalculateStartingDate(Now.Date)
            Catch ex As Exception

            End Try
        End Set
    End Property
#End Region

#Region "Methods"
    Public Sub Save()
        Dim rkESC As RegistryKey

        ' The key is opened writable here. RecurObject must be assigned before Save is called,
        ' because Save reads every value from m_Recur.
        rkESC = Registry.CurrentUser.OpenSubKey("Software\ESC", True)
        rkESC.SetValue("Default Agr Recur Type", CInt(m_Recur.RecurType))
        rkESC.SetValue("Default Monthly Agr Recur Type", CInt(m_Recur.MonthlyRecurType))
        rkESC.SetValue("Default Daily Agr Recur Type", CInt(m_Recur.DailyRecurType))
        rkESC.SetValue("Default Annual Agr Recur Type", CInt(m_Recur.AnnualRecurType))
        rkESC.Close()
    End Sub
#End Region

End Class

' Exposes the inner lstCompanyType list box to callers through a read-only property.
Option Explicit On

Public Class ctlWizardCompanyType


    Public ReadOnly Property CompanyType() As ListBox
        Get
            Return (lstCompanyType)
        End Get
    End Property
End Class

''' <summary>
''' The accounting package setting (propAcctPackageInt) as the tender screen tests it: Libra, the
''' program's own receivables with deposit numbers (0, as RecRecordPayments numbers deposits for every
''' package but 6); Keep It Simple, which keeps no deposits; Professional, the full ledger (6, as
''' ESCProperties.eAcctPackage.ESCAccounting).
''' </summary>
Public Enum EnumModulePackage
    mpLibra = 0
    mpKeepItSimple = 1
    mpProfessional = 6
End Enum

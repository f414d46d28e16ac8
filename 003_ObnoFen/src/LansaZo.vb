' Holds licence data as a case-insensitive feature dictionary plus customer, user count and
' evaluation expiry, and converts it to and from one semicolon-separated text through the License
' property. Setting License clears every field and then fills them from each key=value pair.
' Reading it rebuilds the text from the current fields and lists only the features that are on.
' The named and numbered Feature properties all go through the private Feature indexer to the same
' dictionary, so a flag set through a property appears in License, and the reverse. VerifyLicense
' stores a failure reason, and VerifyFailReason then returns it.
Imports System.Globalization

''' <summary>
''' The company's licence data (Setup.Lic): customer number, users, features and the evaluation
''' expiry. The data kept in the database is the evaluation licence the program writes itself
''' (see clsDBImportExport). A licence code is issued and verified by the vendor, whose key this
''' program does not hold, so VerifyLicense refuses every code and the copy stays an evaluation:
''' EvaluationDaysLeft counts down to EvalExp, and with no licence data it is 0 (expired).
''' </summary>
Public Class LansaZo
    Implements SolveTia.Interfaces.ILansaZo

    ''' <summary>
    ''' This order sets the order of named features in the text the License getter builds. Only
    ''' names in this list or the digits 2 to 20 are written back out. Any other name read from
    ''' Features= stays in the dictionary but is dropped on the next read of License.
    ''' </summary>
    Private Shared ReadOnly s_FeatureNames As String() = {"Deluxe", "Mobile", "Mapping", "Peachtree", "CallerID", "FrontOffice", "BribeDor", "SageQuest", "Payroll", "ESCAccounting"}
    ''' <summary>
    ''' Keys compare without case, so "deluxe" from stored text and "Deluxe" from FeatureDeluxe are
    ''' the same flag. An entry may hold False after a setter call, and a key that is not present
    ''' also reads False.
    ''' </summary>
    Private m_Features As New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' Empty until VerifyLicense first runs.
    ''' </summary>
    Private m_szVerifyFailReason As String = ""

    Public Property Customer As String = "" Implements SolveTia.Interfaces.ILansaZo.Customer
    Public Property Users As Short = 1 Implements SolveTia.Interfaces.ILansaZo.Users
    ''' <summary>
    ''' Date.MinValue means there is no evaluation date. Both EvaluationDaysLeft and the License
    ''' getter test for it.
    ''' </summary>
    Public Property EvalExp As Date = Date.MinValue Implements SolveTia.Interfaces.ILansaZo.EvalExp
    Public Property TurnedOnVersion As Boolean = False Implements SolveTia.Interfaces.ILansaZo.TurnedOnVersion

    ''' <summary>
    ''' Whole days until the evaluation ends; 0 once it has ended or when there is no licence data.
    ''' </summary>
    Public ReadOnly Property EvaluationDaysLeft As Integer
        Get
            If EvalExp = Date.MinValue Then Return 0
            ' Ceiling counts any part of a day as a whole day. With 1.2 days to go the result is
            ' 2, and with 0.1 days it is 1. Once Now passes EvalExp, the negative value is clamped
            ' to 0. EvalExp is parsed without a time-zone style and compared with local Now.
            Return Math.Max(0, CInt(Math.Ceiling((EvalExp - Now).TotalDays)))
        End Get
    End Property

    ''' <summary>
    ''' The licence data as stored in Setup.Lic, e.g. "Customer=0000000;Users=1;EvalExp=2024-02-14T10:00:00;TurnedOnVersion=0;Features=Deluxe".
    ''' Setting text that does not hold this form leaves no licence (no features, no evaluation days).
    ''' </summary>
    Public Property License As String Implements SolveTia.Interfaces.ILansaZo.License
        Get
            Dim lst As New List(Of String)
            For Each f As String In s_FeatureNames
                If Feature(f) Then lst.Add(f)
            Next
            ' This loop also writes 6 and 11, which no property in this class reads, but they can
            ' still be set through the Features list.
            For i As Integer = 2 To 20
                If Feature(i.ToString) Then lst.Add(i.ToString)
            Next
            ' IIf returns Object in both branches, and string concatenation turns it back into
            ' text. The "s" format writes a sortable invariant date with no time zone, like the
            ' one in the summary, so the invariant TryParse in the setter can read it back.
            Return "Customer=" & Customer & ";Users=" & Users & ";EvalExp=" & IIf(EvalExp = Date.MinValue, "", EvalExp.ToString("s", CultureInfo.InvariantCulture)) &
                ";TurnedOnVersion=" & IIf(TurnedOnVersion, "1", "0") & ";Features=" & String.Join(",", lst)
        End Get
        Set(ByVal value As String)
            ' Everything resets first, so a key absent from the text keeps its default instead of
            ' a value left over from an earlier licence.
            Customer = "" : Users = 1 : EvalExp = Date.MinValue : TurnedOnVersion = False : m_Features.Clear()
            ' Appending "" turns Nothing into an empty string. That gives one pair with no "=", so
            ' the defaults stay.
            For Each szPair As String In (value & "").Split(";"c)
                Dim i As Integer = szPair.IndexOf("="c)
                If i < 0 Then Continue For
                ' Only the first "=" separates key from value, so a value may itself contain "=".
                ' When a key repeats, the later pair wins.
                Dim szValue As String = szPair.Substring(i + 1)
                ' Keys are matched exactly, and unknown keys are ignored.
                Select Case szPair.Substring(0, i)
                    Case "Customer" : Customer = szValue
                    ' Val reads the leading number and gives 0 for text that does not start with
                    ' one ("12x" gives 12). CShort then throws on values outside the Short range.
                    Case "Users" : Users = CShort(Val(szValue))
                    ' EvalExp is a property, so it is passed as a copy and written back after the
                    ' call. A failed parse writes Date.MinValue, which leaves no evaluation days.
                    Case "EvalExp" : Date.TryParse(szValue, CultureInfo.InvariantCulture, DateTimeStyles.None, EvalExp)
                    ' Any value other than "1" means False.
                    Case "TurnedOnVersion" : TurnedOnVersion = (szValue = "1")
                    Case "Features"
                        For Each f As String In szValue.Split(","c)
                            ' Empty entries from doubled or trailing commas are skipped, and a
                            ' repeated name just sets the same key again.
                            If f.Length > 0 Then m_Features(f) = True
                        Next
                End Select
            Next
        End Set
    End Property

    Public ReadOnly Property VerifyFailReason As String Implements SolveTia.Interfaces.ILansaZo.VerifyFailReason
        Get
            Return m_szVerifyFailReason
        End Get
    End Property

    ''' <summary>
    ''' Always False: only the vendor can verify a licence code, and its key is not part of this program.
    ''' </summary>
    Public Function VerifyLicense(ByVal CodeString As String) As Boolean Implements SolveTia.Interfaces.ILansaZo.VerifyLicense
        ' CodeString is not examined. The reason is stored before returning so callers can show it
        ' through VerifyFailReason.
        m_szVerifyFailReason = "The licence code could not be verified. Licence codes are verified by the vendor; this copy remains an evaluation copy."
        Return False
    End Function

    ''' <summary>
    ''' Accepting licence codes of the older format goes through VerifyLicense like any other code.
    ''' </summary>
    Public Sub EnableOldLicense() Implements SolveTia.Interfaces.ILansaZo.EnableOldLicense
    End Sub

    ''' <summary>
    ''' The shared store behind every FeatureX property and behind License.
    ''' </summary>
    Private Property Feature(ByVal Name As String) As Boolean
        Get
            Dim b As Boolean = False
            ' TryGetValue leaves b False when the key is absent.
            m_Features.TryGetValue(Name, b)
            Return b
        End Get
        Set(ByVal value As Boolean)
            ' False is stored as an entry too, but the License getter still lists only True flags.
            m_Features(Name) = value
        End Set
    End Property

    ''' <summary>
    ''' Each named feature property uses the same key as its entry in s_FeatureNames, which lets the
    ''' flag survive a round trip through License.
    ''' </summary>
    Public Property FeatureDeluxe As Boolean Implements SolveTia.Interfaces.ILansaZo.FeatureDeluxe
        Get
            Return Feature("Deluxe")
        End Get
        Set(ByVal value As Boolean)
            Feature("Deluxe") = value
        End Set
    End Property

    Public Property FeatureMobile As Boolean Implements SolveTia.Interfaces.ILansaZo.FeatureMobile
        Get
            Return Feature("Mobile")
        End Get
        Set(ByVal value As Boolean)
            Feature("Mobile") = value
        End Set
    End Property

    Public Property FeatureMapping As Boolean Implements SolveTia.Interfaces.ILansaZo.FeatureMapping
        Get
            Return Feature("Mapping")
        End Get
        Set(ByVal value As Boolean)
            Feature("Mapping") = value
        End Set
    End Property

    Public Property FeaturePeachtree As Boolean Implements SolveTia.Interfaces.ILansaZo.FeaturePeachtree
        Get
            Return Feature("Peachtree")
        End Get
        Set(ByVal value As Boolean)
            Feature("Peachtree") = value
        End Set
    End Property

    Public Property FeatureCallerID As Boolean Implements SolveTia.Interfaces.ILansaZo.FeatureCallerID
        Get
            Return Feature("CallerID")
        End Get
        Set(ByVal value As Boolean)
            Feature("CallerID") = value
        End Set
    End Property

    Public Property FeatureFrontOffice As Boolean Implements SolveTia.Interfaces.ILansaZo.FeatureFrontOffice
        Get
            Return Feature("FrontOffice")
        End Get
        Set(ByVal value As Boolean)
            Feature("FrontOffice") = value
        End Set
    End Property

    Public Property FeatureBribeDor As Boolean Implements SolveTia.Interfaces.ILansaZo.FeatureBribeDor
        Get
            Return Feature("BribeDor")
        End Get
        Set(ByVal value As Boolean)
            Feature("BribeDor") = value
        End Set
    End Property

    Public Property FeatureSageQuest As Boolean Implements SolveTia.Interfaces.ILansaZo.FeatureSageQuest
        Get
            Return Feature("SageQuest")
        End Get
        Set(ByVal value As Boolean)
            Feature("SageQuest") = value
        End Set
    End Property

    Public Property FeaturePayroll As Boolean Implements SolveTia.Interfaces.ILansaZo.FeaturePayroll
        Get
            Return Feature("Payroll")
        End Get
        Set(ByVal value As Boolean)
            Feature("Payroll") = value
        End Set
    End Property

    Public Property FeatureESCAccounting As Boolean Implements SolveTia.Interfaces.ILansaZo.FeatureESCAccounting
        Get
            Return Feature("ESCAccounting")
        End Get
        Set(ByVal value As Boolean)
            Feature("ESCAccounting") = value
        End Set
    End Property

    ''' <summary>
    ''' Numbered features use the digits as the key, matching the 2 to 20 loop in the License
    ''' getter.
    ''' </summary>
    Public Property Feature2 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature2
        Get
            Return Feature("2")
        End Get
        Set(ByVal value As Boolean)
            Feature("2") = value
        End Set
    End Property

    Public Property Feature3 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature3
        Get
            Return Feature("3")
        End Get
        Set(ByVal value As Boolean)
            Feature("3") = value
        End Set
    End Property

    Public Property Feature4 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature4
        Get
            Return Feature("4")
        End Get
        Set(ByVal value As Boolean)
            Feature("4") = value
        End Set
    End Property

    Public Property Feature5 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature5
        Get
            Return Feature("5")
        End Get
        Set(ByVal value As Boolean)
            Feature("5") = value
        End Set
    End Property

    Public Property Feature7 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature7
        Get
            Return Feature("7")
        End Get
        Set(ByVal value As Boolean)
            Feature("7") = value
        End Set
    End Property

    Public Property Feature8 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature8
        Get
            Return Feature("8")
        End Get
        Set(ByVal value As Boolean)
            Feature("8") = value
        End Set
    End Property

    Public Property Feature9 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature9
        Get
            Return Feature("9")
        End Get
        Set(ByVal value As Boolean)
            Feature("9") = value
        End Set
    End Property

    Public Property Feature10 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature10
        Get
            Return Feature("10")
        End Get
        Set(ByVal value As Boolean)
            Feature("10") = value
        End Set
    End Property

    Public Property Feature12 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature12
        Get
            Return Feature("12")
        End Get
        Set(ByVal value As Boolean)
            Feature("12") = value
        End Set
    End Property

    Public Property Feature13 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature13
        Get
            Return Feature("13")
        End Get
        Set(ByVal value As Boolean)
            Feature("13") = value
        End Set
    End Property

    Public Property Feature14 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature14
        Get
            Return Feature("14")
        End Get
        Set(ByVal value As Boolean)
            Feature("14") = value
        End Set
    End Property

    Public Property Feature15 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature15
        Get
            Return Feature("15")
        End Get
        Set(ByVal value As Boolean)
            Feature("15") = value
        End Set
    End Property

    Public Property Feature16 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature16
        Get
            Return Feature("16")
        End Get
        Set(ByVal value As Boolean)
            Feature("16") = value
        End Set
    End Property

    Public Property Feature17 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature17
        Get
            Return Feature("17")
        End Get
        Set(ByVal value As Boolean)
            Feature("17") = value
        End Set
    End Property

    Public Property Feature18 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature18
        Get
            Return Feature("18")
        End Get
        Set(ByVal value As Boolean)
            Feature("18") = value
        End Set
    End Property

    Public Property Feature19 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature19
        Get
            Return Feature("19")
        End Get
        Set(ByVal value As Boolean)
            Feature("19") = value
        End Set
    End Property

    ''' <summary>
    ''' "20" is the highest numbered key the License getter writes out.
    ''' </summary>
    Public Property Feature20 As Boolean Implements SolveTia.Interfaces.ILansaZo.Feature20
        Get
            Return Feature("20")
        End Get
        Set(ByVal value As Boolean)
            Feature("20") = value
        End Set
    End Property
End Class

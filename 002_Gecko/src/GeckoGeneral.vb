' Named integer values shared by this partial class and its callers. Alignment chooses the padding
' side in PadString. EmailType values select correspondence templates and log types. EmailType
' defines only four members, so PaymentNotificationsSend casts 6 directly.
Option Explicit On

Partial Public Class GeckoGeneral

#Region "Enums"

    Public Enum Alignment
        LeftToRight = 1
        RightToLeft = 2
    End Enum

    Public Enum ArrangementType
        Manual = 0
        DirectDebit = 1
        DD_Recurring = 2
    End Enum

    Public Enum BankAccountType
        SavingsAccount = 0
        MasterCard = 1
        VisaCard = 2
        AMEX = 3
    End Enum

    Public Enum EmailType
        UpcomingPayment = 1
        FailedPayment = 2
        ArrangementCompleted = 3
        CreditCardExpiry = 4
    End Enum

    Public Enum PaymentFrequency
        Unknown = 0
        Daily = 1
        Weekly = 2
        Fortnightly = 3
        Monthly = 4
    End Enum

    Public Enum AccountStatus
        NewAccount = 1
        Arrangement_Active = 2
        Arrangement_Arrears = 3
        Arrangement_Suspended = 4
        Closed = 5
    End Enum

    Public Enum TransactionType
        Payment = 1
        Reversed_Payment = 2
        Dishonour_Charge = 3
    End Enum

#End Region

End Class

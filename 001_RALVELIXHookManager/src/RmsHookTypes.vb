' Numeric codes for a hook's event and for the argument it receives. The manager stores each one
' as its integer value, so renumbering a member changes what saved registry entries mean.
Option Strict On
Option Explicit On
Option Infer Off

Public Enum HookType As Integer
    ''' <summary>
    ''' Negative, so a missing registry value, which reads as 0, can never produce it.
    ''' </summary>
    Disabled = -1
    PostTransaction = 0
    PrintReceipt = 1
    TenderBegin = 2
    ExportAccounting = 3
    AddItem = 4
    RefreshDisplay = 5
    InitializeTransaction = 6
    StartPos = 7
    QuitPos = 8
    SavePurchaseOrder = 9
    SaveSupplier = 10
    SaveCustomer = 11
    StartManager = 12
    QuitManager = 13
    SaveItem = 14
    TenderEnd = 15
End Enum

Public Enum ParameterType
    [Default] = 0
    SessionObject = 1
    DigitalReceiptSms = 2
    DigitalReceiptArts = 3
    NoParameter = 4
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1706:ShortAcronymsShouldBeUppercase", MessageId:="Member", Justification:="Design choice.")> _
    RecordID = 5
End Enum

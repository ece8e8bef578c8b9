''' <summary>
''' Named integer codes for stock movement kind, finance direction, item status, product kind and
''' store action, each with an explicit stored number.
''' </summary>
Public Enum TIOType
    Facture = 0
    IOForm = 1
    Packing = 2
    Produce = 3
End Enum

Public Enum TFinanceType
    input = 0
    output = 1
    none = 2
End Enum



Public Enum TStatus
    input = 0
    output = 1
    pack = 2
    open = 3
End Enum

Public Enum TProductType
    componet = 1
    product = 3
End Enum

Public Enum TAction
    pack = 0
    open = 1
    IO = 2
    produce = 3
End Enum

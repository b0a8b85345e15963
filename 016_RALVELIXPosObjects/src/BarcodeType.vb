''' <summary>
''' The barcode format printed on an item's labels (Item.BarcodeFormat). Members run from 0 in
''' the order of the formats' captions in the resources.
''' </summary>
Public Enum BarcodeType
    None
    _2of5
    Interleaved2of5
    _3of9
    Codabar
    _3of9Extended
    Code128A
    Code128B
    Code128C
    UPCA
    MSI
    Code93
    ExtendedCode93
    EAN13
    EAN8
    PostNet
End Enum

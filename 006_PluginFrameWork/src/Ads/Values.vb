Namespace Ads


''' <summary>
''' Undefined comes first in each of these enums, so it is value 0 and the default.
''' </summary>
Public Enum Condition
    Undefined
    [New]
    Used
    AsGoodAsNew
End Enum

Public Enum DeliveryOption
    Undefined
    Recieve
    Send
    SendOrRecieve
End Enum

Public Enum PriceOption
    Undefined
    Bid
    Fixed
    Other
    BidFrom
End Enum

Public Enum Transport
    Undefined
    PostNlOrDHL
    PostNL
    DHL
    Self
End Enum

Public Enum PacketSize
    Undefined
    Small
    Medium
    Large
    LetterBox
End Enum


End Namespace

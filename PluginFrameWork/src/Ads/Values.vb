Namespace Ads


''' <summary>
''' Undefined comes first in each of these enums, so it is value 0 and the default.
''' </summary>
Public Enum Condition
    Undefined
    [New]
    Used
    AsGoodAsNew
    ''' <summary>
    ''' Aliases reuse existing values, so Mint or AsNew equals AsGoodAsNew (3), and ToString on a
    ''' shared value may return any of its names.
    ''' </summary>
    None = Undefined
    AlmostNew = AsGoodAsNew
    AsNew = AsGoodAsNew
    Mint = AsGoodAsNew
    Used_like_new = AsGoodAsNew
End Enum

Public Enum DeliveryOption
    Undefined
    ''' <summary>
    ''' Recieve is 1, Send 2 and SendOrRecieve 3; Pickup, Ship and Both parse to these same values.
    ''' </summary>
    Recieve
    Send
    SendOrRecieve
    None = Undefined
    Unknown = Undefined
    Pickup = Recieve
    Shipping = Send
    Ship = Send
    Both = SendOrRecieve
    PickupOrShipping = SendOrRecieve
    PickupOrShip = SendOrRecieve
End Enum

Public Enum PriceOption
    Undefined
    Bid
    Fixed
    Other
    BidFrom
    Donate
    None = Undefined
    Bidding = Bid
    Price_bestoffer = Bid
    Fixed_Bid_Possible = Bid
    FixedPrice = Fixed
    Price_fixed = Fixed
    AskingPrice = Fixed
    SeeDescription = Other
    PriceInfo = Other
    Iom = Other
    On_Demand = Other
    ''' <summary>
    ''' From and Price_fromprice both equal BidFrom, which is 4.
    ''' </summary>
    From = BidFrom
    Price_fromprice = BidFrom
End Enum

Public Enum Transport
    Undefined
    PostNlOrDHL
    PostNL
    DHL
    Self
    ''' <summary>
    ''' Unknown is 0, the same value as Undefined.
    ''' </summary>
    Unknown = Undefined
    BothCarriers = PostNlOrDHL
    OwnShipping = Self
End Enum

Public Enum PacketSize
    Undefined
    Small
    Medium
    Large
    ''' <summary>
    ''' LetterBox is 4 and has no alias.
    ''' </summary>
    LetterBox
    Unknown = Undefined
    SmallPackage = Small
    MediumPackage = Medium
    LargePackage = Large
End Enum


End Namespace

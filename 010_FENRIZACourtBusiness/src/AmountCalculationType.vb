''' <summary>
''' Values of the SendToCollectionsAmountCalculation setting (tblSetting): how the amount sent to
''' collections is worked out. SendToCollectionsMinusStcFee stores the header amount less the
''' collection (STC) fee; any other value leaves the amount as it is.
''' </summary>
Public Enum AmountCalculationType
    SendToCollectionsMinusStcFee = 1
End Enum

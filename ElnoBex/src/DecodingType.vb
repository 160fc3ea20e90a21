''' <summary>
''' How GenericCard decodes its raw data. Unknown_NoDecode is 0, the value the parameterless
''' GenericCard leaves in DataType.
''' </summary>
Public Enum DecodingType
    Unknown_NoDecode = 0
    Decode_MagneticTracks
    Decode_Code39_Barcode
    Decode_Code128_Barcode
End Enum

''' <summary>
''' The price book screen a history form was opened from, handed to the history presenter as the
''' price book type it lists (1 the handset price books, 2 the selling price books).
''' </summary>
Public Enum PriceBookFormType
    PriceBookSetup = 1
    SellingPriceBookSetup = 2
End Enum

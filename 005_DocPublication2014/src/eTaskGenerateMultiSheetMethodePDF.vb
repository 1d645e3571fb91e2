''' <summary>
''' How the sheets of a document go to PDF (PDF_MultipleSheets), the values GetOptionMultiSheets
''' gives for SeparateSheet. Serialized by underlying value.
''' </summary>
Public Enum eTaskGenerateMultiSheetMethodePDF
    GeneratePDF_MultiSheet_MultipleFile = 1
    GeneratePDF_MultiSheet_OneFile = 2
End Enum

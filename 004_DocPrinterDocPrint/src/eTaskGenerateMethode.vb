''' <summary>
''' Serializable enumeration of four task generation methods with fixed integer values.
''' </summary>
<Serializable>
Public Enum eTaskGenerateMethode
    ''' <summary>
    ''' Explicit values keep stored numbers stable if members are reordered.
    ''' </summary>
    SolidWorks = 0
    Word = 1
    Excel = 2
    DrafSight = 3
End Enum

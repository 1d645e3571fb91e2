' Empty abstract base class; PDMDictionaryItemContext derives from it.
Namespace PDMMessage.Common.Data.Context
    Public MustInherit Class DataContext

    End Class
End Namespace

' Wraps a 32-bit window handle so it can be passed where WinForms needs an IWin32Window, and
' provides a generic manager that creates a configuration object of type T and exposes it through
' its base type.
Imports Talsaro.MyPDMSW.API
Imports myPDMStandard2013.Talsaro.ePDMCore.Library

Imports Talsaro.ePDMCore



Namespace RevisionTable
Public Class Win32Window
    Implements System.Windows.Forms.IWin32Window

    Private vsipHandle As System.IntPtr

    Public Sub New(ByVal iHandle As System.Int32)

        ' Turns the 32-bit handle into an IntPtr, which Handle returns unchanged.
        vsipHandle = New System.IntPtr(iHandle)

    End Sub

    ReadOnly Property Handle As System.IntPtr Implements System.Windows.Forms.IWin32Window.Handle

        Get

            Return vsipHandle

        End Get

    End Property
End Class

<Serializable()>
Public Class RevisionTableTaskConfigurationManagement(Of T As {New, RevisionTableTaskConfigData})
    Inherits LoadSaveConverter(Of T)

    Public Sub New()
        MyBase.New()
        _cdConfiguration = New T
    End Sub

    Public Property Configuration As RevisionTableTaskConfigData
        Get
            Return _cdConfiguration
        End Get
        Set(value As RevisionTableTaskConfigData)
            ' The cast to T throws InvalidCastException when value is a
            ' RevisionTableTaskConfigData that is not a T.
            _cdConfiguration = CType(value, T)
        End Set
    End Property

End Class
End Namespace

' Holds shared state for the whole add-in: product constants, a SolidWorks application handle, a
' translation standard loaded from the NLS resource, a log writer and a dictionary of option
' streams. The SolidWorks handle and the standard are both created lazily on first read and then
' reused. The swApp getter also rebuilds its handle when the cached one stops responding, so
' callers can read it each time instead of keeping their own copy.
Imports System.IO
Imports myPDMSWManager.myPDMSolidWorks.SolidWorks
Imports myPDMSWManager.myPDMSolidWorks.Application
Imports System.Linq.Expressions
Imports System.Threading.Thread
Imports SolidWorks.Interop.swconst
Imports SolidWorks.Interop.sldworks

Namespace myPDMSWManager

Public Class rd_Global
    ''' <summary>
    ''' This value is passed as the first argument to both the SolidWorks wrapper and the Standard
    ''' constructor.
    ''' </summary>
    Public Const RD_PASSWORD As String = "RD_PASSWORD_PLACEHOLDER"
    Public Const VERSION = "2025"
    Public Const PRODUCT_NAME = "myPDMtools"
    ''' <summary>
    ''' This resource is loaded into mcmyCAD each time a Standard is created or assigned.
    ''' </summary>
    Public Const NLS_RESSOURCE = "myPDMSWManager.NLSTraduction.xml"


    '###################################################################################################################
    '###          SOL  IDW  ORKS              #########################################################################
    '###################################################################################################################

    'Permet de verifier s'il faut rechercher les templates dans un folder propre au locale (ex:fr-fr) ou pas ( ex: v24)
    Public Shared Property NewVersion As Boolean = False
    Public Shared Property versionSW As e_swVersion = e_swVersion.Unknow


    Private Shared swAppLocal As SolidWorks.Interop.sldworks.SldWorks

    Public Shared Property swApp As SolidWorks.Interop.sldworks.SldWorks
        Get
            ' On first access the handle is obtained through GetSolidWorks3, with NewVersion and
            ' versionSW passed along.
            If swAppLocal Is Nothing Then

                swAppLocal = New myPDMSolidWorks.SolidWorks(RD_PASSWORD, Nothing, "").mcSolidWorks.GetSolidWorks3(CType(-1, e_swVersion), swDocTemplateTypes_e.swDocTemplateTypeInContext, False, False, True, Nothing, NewVersion, Nothing, versionSW)
            Else
                Try
                    ' Reading Visible only serves as a probe: if the cached COM object no longer
                    ' answers, the access throws and the handle is rebuilt.
                    Dim bRes As Boolean = swAppLocal.Visible
                Catch ex As Exception
                    swAppLocal = Nothing
                    swAppLocal = New myPDMSolidWorks.SolidWorks(RD_PASSWORD, Nothing, "").mcSolidWorks.GetSolidWorks3(CType(-1, e_swVersion), swDocTemplateTypes_e.swDocTemplateTypeInContext, False, False, True, Nothing, NewVersion, Nothing, versionSW)

                End Try
            End If
            Return swAppLocal
        End Get
        Set(ByVal value As SolidWorks.Interop.sldworks.SldWorks)
            swAppLocal = value
        End Set
    End Property


    Private Shared myPDMstandardLocal As myPDMStandard2013.Standard
    ''' <summary>
    ''' intLanguage only matters on the first read; after that the cached instance is returned
    ''' whatever language is given.
    ''' </summary>
    Public Shared Property GetRDStandard(Optional intLanguage As Integer = 0) As myPDMStandard2013.Standard
        Get
            If myPDMstandardLocal Is Nothing Then
                myPDMstandardLocal = New myPDMStandard2013.Standard(RD_PASSWORD, intLanguage, "")
                myPDMstandardLocal.mcmyCAD.LoadXml(NLS_RESSOURCE)
            End If
            Return myPDMstandardLocal
        End Get
        Set(ByVal value As myPDMStandard2013.Standard)
            myPDMstandardLocal = value
            ' An assigned instance also gets the NLS resource loaded, so it matches one built by
            ' the getter.
            myPDMstandardLocal.mcmyCAD.LoadXml(NLS_RESSOURCE)
        End Set
    End Property

    Public Shared Property pLogFile As StreamWriter

    Private Shared sOptionSWLocal As Dictionary(Of String, Stream)
    Public Shared Property sOptionSW As Dictionary(Of String, Stream)
        Get
            Return sOptionSWLocal
        End Get
        Set(ByVal value As Dictionary(Of String, Stream))
            sOptionSWLocal = value
        End Set
    End Property

    Shared Function ShowAlloptions() As Boolean
        ' Only the major number before the first dot counts, e.g. "25.1.0" gives 25 and returns
        ' True, while "24.5.0" gives 24 and returns False. Reading swApp here may start the
        ' SolidWorks connection.
        Dim ThisSwVersion As Double = Val(swApp.RevisionNumber().Split("."c)(0))
        Select Case ThisSwVersion
            Case Is > 24
                Return True
            Case Else
                Return False

        End Select
    End Function


End Class
End Namespace

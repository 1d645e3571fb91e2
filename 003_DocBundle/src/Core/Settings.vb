' Holds the options for one bundle generation and is persisted through both binary serialization
' and XmlSerializer. Most members are plain stored values. A few getters derive an effective value
' instead of returning what was stored. The flyleaf, and a watermark of type IMAGE, count as
' enabled only when their EDM id is positive. The redirect and intercalaire HTML getters fall back
' to the shared defaults in _Shared when nothing usable was stored. ConvertedFlyLeaf and
' FlyLeafPageCount are runtime-only fields excluded from both serializers.
Imports System.IO
Imports System.IO.Compression
Imports System.Xml.Serialization
Imports DocBundle.Tools.Pdf
Imports DocBundle.Data
Imports iTextSharp.text.pdf
Imports DocBundle.ViewModels
Imports myPDMStandard2013.myPDMReport
Imports Syncfusion.Pdf.Parsing
Imports DocBundle.Core
Imports DocPublication.Doc
Imports myPDMSWManager


Namespace Core



    ''' <summary>
    ''' Serializable enables binary serialization. Members marked NonSerialized and XmlIgnore are
    ''' skipped by both the binary and the XML serializer, so they are empty again after a reload.
    ''' </summary>
    <Serializable>
    Public Class Settings
        Inherits Entity

        Public Property BundleName As String
        Public Property GenerationName As String
        Public Property GenerationPath As String
        Public Property BundleCreationType As BundleCreationType
        Public Property NumberPages As Boolean
        Public Property AddSummaryPage As Boolean
        Public Property FolderSummary As FolderSummaryType


        Private _addFlyLeaf As Boolean
        ''' <summary>
        ''' The getter returns True only when the stored flag is set and FlyLeafEdmId is above zero.
        ''' For example, a flag of True with id 0 reads as False. The setter keeps the raw flag, so
        ''' it takes effect as soon as a positive id is assigned.
        ''' </summary>
        Public Property AddFlyLeaf As Boolean
            Get
                Return FlyLeafEdmId > 0 AndAlso _addFlyLeaf
            End Get
            Set(value As Boolean)
                _addFlyLeaf = value
            End Set
        End Property

        Public Property FlyLeafEdmId As Integer
        'Parent of the flyleaf on edm
        Public Property FlyLeafEdmParentFolderId As Integer

        'Set for its own callop
        <NonSerialized, XmlIgnore>
        Public ConvertedFlyLeaf As String

        Private _addWaterMark As Boolean
        ''' <summary>
        ''' An id is required only for WaterMarkType.IMAGE. For IMAGE, a flag of True with
        ''' WaterMarkImageEdmId 0 reads as False. For any other type the stored flag is returned as
        ''' is, whatever the id.
        ''' </summary>
        Public Property AddWaterMark As Boolean
            Get
                If Me.WaterMarkType <> WaterMarkType.IMAGE Then Return _addWaterMark
                Return WaterMarkImageEdmId > 0 AndAlso _addWaterMark
            End Get
            Set(value As Boolean)
                _addWaterMark = value
            End Set
        End Property
        Public Property WaterMarkType As WaterMarkType
        Public Property WaterMarkText As String
        Public Property WaterMarkImageEdmId As Integer
        'Parent of the watermark img on edm
        Public Property WaterMarkImageEdmParentId As Integer
        Public Property Zip As Boolean


        Public Property AddReference As Boolean
        ''' <summary>
        ''' Set after the file has been converted
        ''' </summary>
        ''' <returns></returns>
        <NonSerialized, XmlIgnore>
        Public FlyLeafPageCount As Integer

        Public Property RedirectToOriginalPage As Boolean

        Private _redirectHtmlContent As String
        'FORCE PBLM REDIRECT WITH DEFAULT VALUE
        Public Property RedirectHtmlContent As String
            Set(value As String)
                _redirectHtmlContent = value
            End Set
            Get
                ' Null, empty or whitespace-only content is replaced by
                ' _Shared.DefaultRedirectHtmlContent on every read. Because XmlSerializer writes
                ' through this getter, saved XML holds the default text rather than a blank value.
                If String.IsNullOrWhiteSpace(_redirectHtmlContent) Then Return _Shared.DefaultRedirectHtmlContent
                Return _redirectHtmlContent
            End Get
        End Property

        Public Property RedirectType As Integer

        Public Property RedirectWord As String

        ''' <summary>
        ''' Ex : DOC_NAME = [OLE_FILE]|DUPLIC.A
        ''' </summary>
        ''' <returns></returns>
        Public Property RedirectVars As List(Of String)
        '--------------- INTERCALAIRE

        Public Property InsertIntercalaire As Boolean
        Private _intercalaireHtml As String 'Intercalaire html file path

        'FORCE PBLM REDIRECT WITH DEFAULT VALUE
        Public Property IntercalaireHtml As String
            Set(value As String)
                _intercalaireHtml = value
            End Set
            Get
                ' Uses the same fallback as RedirectHtmlContent, here to
                ' _Shared.DefaultIntercalaireHtml, and so has the same effect on saved XML.
                If String.IsNullOrWhiteSpace(_intercalaireHtml) Then Return _Shared.DefaultIntercalaireHtml
                Return _intercalaireHtml
            End Get
        End Property
        Public Property IntercalaireType As Integer
        Public Property DocPublicationOptions As String

        '' Ex : FOLIO = [RdFile]|FOLIO, TITLE = [RdFileTitle]|TITLE
        Public Property IntercalaireVars As List(Of String)

        Public Property IntercalaireWord As String

        '------- Common ----------
        Public Property Language As Integer

    End Class


End Namespace

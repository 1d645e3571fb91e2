''' <summary>
''' Dialog that lets the user pick export formats from a fixed list and, for each format, the
''' document types the export applies to, then writes those choices into a task configuration
''' object. The caller passes the standard object to the constructor. It must then call loadData
''' with the configuration before the form is shown, because the Shown handler reads that
''' configuration to pre-check items. Each list item carries two digit strings: Item.Tag lists the
''' digits the format allows, and SubItems(1).Tag lists the digits the user has chosen, filled from
''' Item.Tag the first time it is needed. The context menu toggles digits in the chosen string,
''' limited to what the allowed string enables. Reading getOptionsFormat writes the checked items
''' back into the configuration.
''' </summary>
Public Class swfAddFormat

    ''' <summary>
    ''' Source of every translated caption, label and tooltip through its mcmyCAD member; it is set
    ''' only in the constructor, and loadData, ListFormatExport and GetInfoDoc all dereference it.
    ''' </summary>
    Private myPDMStandard As myPDMStandard2013.Standard
    ''' <summary>
    ''' Configuration shared with the caller: read when the form is shown to pre-check items, and
    ''' written by StoreData. It stays Nothing until loadData is called, yet both the Shown handler
    ''' and StoreData dereference it.
    ''' </summary>
    Private rtcmTaskConfigMng As DocPublication.DocPublicationTaskConfigurationManagement(Of DocPublication.DocPublicationTaskConfigData)
    Private myCADStandard As myPDMStandard2013.Standard

    ''' <summary>
    ''' Stores the standard needed for every translation; the configuration is not known yet and
    ''' arrives later through loadData.
    ''' </summary>
    Public Sub New(ByVal _myPDMStandard As myPDMStandard2013.Standard)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

        myPDMStandard = _myPDMStandard

    End Sub

    ''' <summary>
    ''' Reading this property changes state: it first copies the current check states into the
    ''' configuration through StoreData, then returns the same object loadData received, so the
    ''' caller sees its own instance updated. This happens whether the dialog ended with OK or
    ''' Cancel.
    ''' </summary>
    Public ReadOnly Property getOptionsFormat() As DocPublication.DocPublicationTaskConfigurationManagement(Of DocPublication.DocPublicationTaskConfigData)
        Get

            StoreData()

            Return rtcmTaskConfigMng

        End Get
    End Property

    Private Sub swfAddFormat_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Writes the checked items into the configuration in two shapes: one pipe-joined string of
    ''' item texts, and a list of name-plus-types entries. Both loops walk the items in list order
    ''' and skip unchecked ones.
    ''' </summary>
    Public Sub StoreData()

        ' Starts empty so the first checked text is taken alone and each later one gets a leading
        ' pipe; with nothing checked, the stored string stays empty. Example: PDF and Dxf checked
        ' gives "PDF (*.pdf)|Dxf (*.dxf)".
        Dim StExport As String = ""

        For Each Item As ListViewItem In swflvExportFormats.Items
            If Item.Checked Then
                If StExport = "" Then
                    StExport = Item.Text
                Else
                    StExport = StExport & "|" & Item.Text
                End If
            End If
        Next

        ' Stored before the list form below; both come from the same check states, so they match
        ' when written together.
        rtcmTaskConfigMng.Configuration.StListExportSW = StExport

        ''Sauvegarde dans la tache 0.9.7
        Dim loListExport As New List(Of String)

        For Each Item As ListViewItem In swflvExportFormats.Items
            If Item.Checked Then

                Dim stNameFormat As String = Item.Text
                ' An item whose type menu was never opened has no chosen types yet, so it defaults
                ' to the full allowed set in Item.Tag; this default is also written back onto the
                ' sub-item.
                If Item.SubItems(1).Tag Is Nothing Then
                    Item.SubItems(1).Tag = Item.Tag
                End If
                Dim stTypeExport As String = Item.SubItems(1).Tag
                ' Entry format is the item text, the ¤ separator, then the chosen digits, e.g.
                ' "Dxf (*.dxf)¤1,3"; CheckFormatExport splits on the same character, so both must
                ' change together.
                loListExport.Add(stNameFormat & "¤" & stTypeExport)

            End If
        Next
        ' Replaces the previous list with a new one rather than updating it, so formats that are
        ' now unchecked disappear from the saved configuration.
        rtcmTaskConfigMng.Configuration.loListExportSW = loListExport

    End Sub

    ''' <summary>
    ''' Must run before the form is shown: it stores the configuration, fills the list, then applies
    ''' translated captions. The list has to exist by then because the Shown handler looks items up
    ''' by name.
    ''' </summary>
    Public Sub loadData(ByVal _rtcmTaskConfigMng As DocPublication.DocPublicationTaskConfigurationManagement(Of DocPublication.DocPublicationTaskConfigData))
        rtcmTaskConfigMng = _rtcmTaskConfigMng

        ListFormatExport()

        ' The form-wide translation call comes first, so the caption and the two labels assigned
        ' below are set last and keep these specific texts.
        myPDMStandard.mcmyCAD.TraductionsForm(CType(Me, Windows.Forms.Control), CType(Me, Windows.Forms.Control), Nothing)

        Me.Text = myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg088", "", "", "", "", "", "")
        Label1.Text = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg072-1", "", "", "", "", "", "")
        Label2.Text = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg071-1", "", "", "", "", "", "")

    End Sub

    ''' <summary>
    ''' Restores saved choices into the list: each entry is checked by name, and when it carries its
    ''' own type digits, those replace the default chosen set and the sub-item caption. A Nothing
    ''' list leaves every item unchecked.
    ''' </summary>
    Private Sub CheckFormatExport(ByVal stExport As List(Of String))

        If stExport IsNot Nothing Then

            For Each Item As String In stExport

                ' Split with First and Last: for "Dxf (*.dxf)¤1" the name is the text and the type
                ' is "1". An entry with no separator yields the whole string for both, so the
                ' later name-versus-type test treats it as name-only.
                Dim stName As String = Item.Split("¤"c).First
                Dim stType As String = Item.Split("¤"c).Last
                If stName <> "" Then

                    Try
                        ' Items(name) looks up by the item's Name key, which ListFormatExport sets
                        ' equal to its text. An unknown name returns Nothing, the property access
                        ' throws, and the empty Catch skips that entry silently.
                        swflvExportFormats.Items(stName).Checked = True

                        ' Only entries that carry a separate type string override the chosen
                        ' types; a name-only entry keeps the default, which is later taken from
                        ' Item.Tag.
                        If stName <> stType Then
                            swflvExportFormats.Items(stName).SubItems(1).Tag = stType
                            swflvExportFormats.Items(stName).SubItems(1).Text = GetInfoDoc(stType)
                        End If


                    Catch ex As Exception

                    End Try

                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Builds the fixed catalog: four groups with translated headers, then one item per format.
    ''' Every item follows the same pattern: Name equals Text (the lookup key used elsewhere),
    ''' sub-item 1 holds a translated label, Tag holds the allowed digit string, and ImageIndex is
    ''' 1. Group one holds a single item and group three holds two.
    ''' </summary>
    Private Sub ListFormatExport()
        Dim group01 As System.Windows.Forms.ListViewGroup = swflvExportFormats.Groups.Add("G01", myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg084", "", "", "", "", "", ""))
        group01.HeaderAlignment = HorizontalAlignment.Right
        Dim group02 As System.Windows.Forms.ListViewGroup = swflvExportFormats.Groups.Add("G02", myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg085", "", "", "", "", "", ""))
        group02.HeaderAlignment = HorizontalAlignment.Right
        Dim group03 As System.Windows.Forms.ListViewGroup = swflvExportFormats.Groups.Add("G03", myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg086", "", "", "", "", "", ""))
        group03.HeaderAlignment = HorizontalAlignment.Right
        Dim group04 As System.Windows.Forms.ListViewGroup = swflvExportFormats.Groups.Add("G04", myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg087", "", "", "", "", "", ""))
        group04.HeaderAlignment = HorizontalAlignment.Right

        ' Items are cleared so the list holds exactly this catalog, in the order added below,
        ' which is also the order StoreData writes them in.
        swflvExportFormats.Items.Clear()

        Dim SolidWork As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("SolidWorks (*.sldprt;*.sldasm;*.slddrw)")
        SolidWork.Name = "SolidWorks (*.sldprt;*.sldasm;*.slddrw)"
        SolidWork.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg045", "", "", "", "", "", ""))
        SolidWork.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg015", "", "", "", "", "", "")
        SolidWork.Group = group01
        ' Allowed digits for this item; the context menu enables a type only if its digit appears
        ' here, and SubItems(1).Tag falls back to this string until the user makes a choice.
        SolidWork.Tag = "1,2,3"
        SolidWork.ImageIndex = 1

        Dim Parasolid_x_t As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("Parasolid (*.x_t)")
        Parasolid_x_t.Name = "Parasolid (*.x_t)"
        Parasolid_x_t.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        Parasolid_x_t.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg016", "", "", "", "", "", "")
        Parasolid_x_t.Group = group02
        Parasolid_x_t.Tag = "1,2"
        Parasolid_x_t.ImageIndex = 1

        Dim Parasolidbinary_x_b As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("Parasolid-binary (*.x_b)")
        Parasolidbinary_x_b.Name = "Parasolid-binary (*.x_b)"
        Parasolidbinary_x_b.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        Parasolidbinary_x_b.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg017", "", "", "", "", "", "")
        Parasolidbinary_x_b.Group = group02
        Parasolidbinary_x_b.Tag = "1,2"
        Parasolidbinary_x_b.ImageIndex = 1

        Dim IGES_igs As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("IGES (*.igs)")
        IGES_igs.Name = "IGES (*.igs)"
        IGES_igs.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        IGES_igs.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg018", "", "", "", "", "", "") & " (Initial Graphics Exchange Specification)"
        IGES_igs.Group = group02
        IGES_igs.Tag = "1,2"
        IGES_igs.ImageIndex = 1

        Dim step03 As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("STEP-AP203 (*.step)")
        step03.Name = "STEP-AP203 (*.step)"
        step03.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        step03.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg018", "", "", "", "", "", "") & "  (STandard for the Exchange of Product model data, application protocole 203)"
        step03.Group = group02
        step03.Tag = "1,2"
        step03.ImageIndex = 1

        Dim step14 As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("STEP-AP214 (*.step)")
        step14.Name = "STEP-AP214 (*.step)"
        step14.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        step14.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg018", "", "", "", "", "", "") & "  (STandard for the Exchange of Product model data, application protocole 214)"
        step14.Group = group02
        step14.Tag = "1,2"
        step14.ImageIndex = 1

        Dim ACIS_sat As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("ACIS (*.sat)")
        ACIS_sat.Name = "ACIS (*.sat)"
        ACIS_sat.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        ACIS_sat.Group = group02
        ACIS_sat.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg019", "", "", "", "", "", "")
        ACIS_sat.Tag = "1,2"
        ACIS_sat.ImageIndex = 1

        Dim VDAFS As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("VDAFS (*.vda)")
        VDAFS.Name = "VDAFS (*.vda)"
        VDAFS.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg043", "", "", "", "", "", ""))
        VDAFS.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg020", "", "", "", "", "", "") & " (Vereinung Deutsche Automobilindustrie Flächen Schnittstelle)"
        VDAFS.Group = group02
        ' Allows digit 1 only, so the context menu disables the other two type entries for this
        ' item.
        VDAFS.Tag = "1"
        VDAFS.ImageIndex = 1

        Dim VRML_wrl As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("VRML (*.wrl)")
        VRML_wrl.Name = "VRML (*.wrl)"
        VRML_wrl.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        VRML_wrl.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg021", "", "", "", "", "", "") & " (Virtual Reality Modeling Language)"
        VRML_wrl.Group = group02
        VRML_wrl.Tag = "1,2"
        VRML_wrl.ImageIndex = 1

        Dim STL_stl As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("STL (*.stl)")
        STL_stl.Name = "STL (*.stl)"
        STL_stl.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        STL_stl.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg021", "", "", "", "", "", "") & " (Stereolithography)"
        STL_stl.Group = group02
        STL_stl.Tag = "1,2"
        STL_stl.ImageIndex = 1

        Dim eDrawings As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("eDrawings (*.eprt;*.easm;*.edrw)")
        eDrawings.Name = "eDrawings (*.eprt;*.easm;*.edrw)"
        eDrawings.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg045", "", "", "", "", "", ""))
        eDrawings.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg022", "", "", "", "", "", "")
        eDrawings.Group = group02
        eDrawings.Tag = "1,2,3"
        eDrawings.ImageIndex = 1

        Dim CatiaGraphics_cgr As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("Catia-Graphics (*.cgr)")
        CatiaGraphics_cgr.Name = "Catia-Graphics (*.cgr)"
        CatiaGraphics_cgr.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        CatiaGraphics_cgr.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg023", "", "", "", "", "", "")
        CatiaGraphics_cgr.Group = group02
        CatiaGraphics_cgr.Tag = "1,2"
        CatiaGraphics_cgr.ImageIndex = 1

        Dim ProE_prt_asm As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("ProE (*.prt;*.asm)")
        ProE_prt_asm.Name = "ProE (*.prt;*.asm)"
        ProE_prt_asm.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        ProE_prt_asm.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg024", "", "", "", "", "", "")
        ProE_prt_asm.Group = group02
        ProE_prt_asm.Tag = "1,2"
        ProE_prt_asm.ImageIndex = 1

        Dim D3D_3dxml As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("3DXML (*.3dxml)")
        D3D_3dxml.Name = "3DXML (*.3dxml)"
        D3D_3dxml.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        D3D_3dxml.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg048", "", "", "", "", "", "") & " (Universal lightweight XML-based format)"
        D3D_3dxml.Group = group02
        D3D_3dxml.Tag = "1,2"
        D3D_3dxml.ImageIndex = 1

        Dim Microsoft_Xaml As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("Microsoft XAML (*.xaml)")
        Microsoft_Xaml.Name = "Microsoft XAML (*.xaml)"
        Microsoft_Xaml.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        Microsoft_Xaml.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg053", "", "", "", "", "", "") & " (Microsoft Transaction Authority Markup Language)"
        Microsoft_Xaml.Group = group02
        Microsoft_Xaml.Tag = "1,2"
        Microsoft_Xaml.ImageIndex = 1

        Dim Universal3DU3D As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("U3D (*.u3d)")
        Universal3DU3D.Name = "U3D (*.u3d)"
        Universal3DU3D.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        Universal3DU3D.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg054", "", "", "", "", "", "") & " (Universal 3D)"
        Universal3DU3D.Group = group02
        Universal3DU3D.Tag = "1,2"
        Universal3DU3D.ImageIndex = 1

        Dim IFCIfc2x3 As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("IFC2x3 (*.ifc)")
        IFCIfc2x3.Name = "IFC2x3 (*.ifc)"
        IFCIfc2x3.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        IFCIfc2x3.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg031", "", "", "", "", "", "") & " Industry Foundation Classes v2x3"
        IFCIfc2x3.Group = group02
        IFCIfc2x3.Tag = "1,2"
        IFCIfc2x3.ImageIndex = 1

        Dim IFCIfc4 As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("IFC4 (*.ifc)")
        IFCIfc4.Name = "IFC4 (*.ifc)"
        IFCIfc4.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        IFCIfc4.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg031", "", "", "", "", "", "") & " Industry Foundation Classes v4"
        IFCIfc4.Group = group02
        IFCIfc4.Tag = "1,2"
        IFCIfc4.ImageIndex = 1

        Dim JPEG_Jpg As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("JPEG (*.jpg)")
        JPEG_Jpg.Name = "JPEG (*.jpg)"
        JPEG_Jpg.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg045", "", "", "", "", "", ""))
        JPEG_Jpg.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg025", "", "", "", "", "", "") & " (Joint Photographic Experts Group)"
        JPEG_Jpg.Group = group04
        JPEG_Jpg.Tag = "1,2,3"
        JPEG_Jpg.ImageIndex = 1

        Dim PNG_Png As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("PNG (*.png)")
        PNG_Png.Name = "PNG (*.png)"
        PNG_Png.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg045", "", "", "", "", "", ""))
        PNG_Png.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg070", "", "", "", "", "", "") & " (Portable Network Graphics)"
        PNG_Png.Group = group04
        PNG_Png.Tag = "1,2,3"
        PNG_Png.ImageIndex = 1

        Dim HCG_hcg As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("HCG (*.hcg)")
        HCG_hcg.Name = "HCG (*.hcg)"
        HCG_hcg.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        HCG_hcg.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg027", "", "", "", "", "", "") & " (Highly Compressed Graphics)"
        HCG_hcg.Group = group02
        HCG_hcg.Tag = "1,2"
        HCG_hcg.ImageIndex = 1

        Dim HOOPSHSFhsf As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("HOOPS HSF (*.hsf)")
        HOOPSHSFhsf.Name = "HOOPS HSF (*.hsf)"
        HOOPSHSFhsf.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        HOOPSHSFhsf.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg028", "", "", "", "", "", "") & " (Hoops Stream File)"
        HOOPSHSFhsf.Group = group02
        HOOPSHSFhsf.Tag = "1,2"
        HOOPSHSFhsf.ImageIndex = 1

        Dim Adobe_Pdf As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("PDF (*.pdf)")
        Adobe_Pdf.Name = "PDF (*.pdf)"
        Adobe_Pdf.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg045", "", "", "", "", "", ""))
        Adobe_Pdf.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg031", "", "", "", "", "", "") & " Adobe (Portable Document Format)"
        Adobe_Pdf.Group = group04
        Adobe_Pdf.Tag = "1,2,3"
        Adobe_Pdf.ImageIndex = 1


        Dim Tif As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("Tif (*.tif)")
        Tif.Name = "Tif (*.tif)"
        Tif.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg045", "", "", "", "", "", ""))
        Tif.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg029", "", "", "", "", "", "") & " (Tagged Image File Format)"
        Tif.Group = group04
        Tif.Tag = "1,2,3"
        Tif.ImageIndex = 1

        Dim Dxf As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("Dxf (*.dxf)")
        Dxf.Name = "Dxf (*.dxf)"
        Dxf.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg065", "", "", "", "", "", ""))
        Dxf.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg030", "", "", "", "", "", "") & " Drawing eXchange Format"
        Dxf.Group = group03
        ' Digits 1 and 3 but not 2: for this item the menu enables only the first and third type
        ' entries.
        Dxf.Tag = "1,3"
        Dxf.ImageIndex = 1

        Dim Autocad_Dwg As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("Dwg (*.dwg)")
        Autocad_Dwg.Name = "Dwg (*.dwg)"
        Autocad_Dwg.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg065", "", "", "", "", "", ""))
        Autocad_Dwg.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg031", "", "", "", "", "", "") & " AutoCad, Drawing"
        Autocad_Dwg.Group = group03
        Autocad_Dwg.Tag = "1,3"
        Autocad_Dwg.ImageIndex = 1

        Dim Illustrator_files_Ai As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("Illustrator files (*.ai)")
        Illustrator_files_Ai.Name = "Illustrator files (*.ai)"
        Illustrator_files_Ai.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg045", "", "", "", "", "", ""))
        Illustrator_files_Ai.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg031", "", "", "", "", "", "") & " Adobe Illustrator files"
        Illustrator_files_Ai.Group = group04
        Illustrator_files_Ai.Tag = "1,2,3"
        Illustrator_files_Ai.ImageIndex = 1

        Dim Photoshop_files_Psd As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("Photoshop files Psd (*.psd)")
        Photoshop_files_Psd.Name = "Photoshop files Psd (*.psd)"
        Photoshop_files_Psd.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg045", "", "", "", "", "", ""))
        Photoshop_files_Psd.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg031", "", "", "", "", "", "") & " Adobe Photoshop files"
        Photoshop_files_Psd.Group = group04
        Photoshop_files_Psd.Tag = "1,2,3"
        Photoshop_files_Psd.ImageIndex = 1

        Dim SOLIDWORKSComposer_smg As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("SOLIDWORKS-Composer (*.smg)")
        SOLIDWORKSComposer_smg.Name = "SOLIDWORKS-Composer (*.smg)"
        SOLIDWORKSComposer_smg.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        SOLIDWORKSComposer_smg.ToolTipText = myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg031", "", "", "", "", "", "") & " SOLIDWORKS-Composer"
        SOLIDWORKSComposer_smg.Group = group02
        SOLIDWORKSComposer_smg.Tag = "1,2"
        SOLIDWORKSComposer_smg.ImageIndex = 1

        Dim MF3D_3mf As System.Windows.Forms.ListViewItem = swflvExportFormats.Items.Add("3D Manufacturing Format (*.3mf)")
        MF3D_3mf.Name = "3D Manufacturing Format (*.3mf)"
        MF3D_3mf.SubItems.Add(myPDMStandard.mcmyCAD.Traduction2("DocPublication.Format.msg044", "", "", "", "", "", ""))
        ' The only tooltip assigned as a fixed string rather than a translated one.
        MF3D_3mf.ToolTipText = "3D Manufacturing Format"
        MF3D_3mf.Group = group02
        MF3D_3mf.Tag = "1,2"
        MF3D_3mf.ImageIndex = 1


    End Sub

    ''' <summary>
    ''' Sets the result before closing so a modal caller can tell OK from Cancel; check states are
    ''' still saved only when getOptionsFormat is read.
    ''' </summary>
    Private Sub swfbOk_Click(sender As Object, e As EventArgs) Handles swfbOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub swfbCancel_Click(sender As Object, e As EventArgs) Handles swfbCancel.Click
        ' Leaves item checks as they are; the configuration changes only if getOptionsFormat is
        ' read afterwards.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub swfAddFormat_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Runs after loadData has filled the list, so saved names can be matched to existing
        ' items; entries are parsed as name, ¤, then types, the shape StoreData writes.
        CheckFormatExport(rtcmTaskConfigMng.Configuration.GetListFormatExport())
    End Sub

    ''' <summary>
    ''' Prepares the type menu for the first selected item: each entry's image shows whether its
    ''' digit is in the chosen set, and its Enabled state shows whether the digit is in the allowed
    ''' set. With no selection, the menu is left as it was.
    ''' </summary>
    Private Sub swfcmsFormat_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles swfcmsFormat.Opening
        Try
            If swflvExportFormats.SelectedItems.Count = 0 Then Exit Sub

            Dim CheckedImage As Image = My.Resources.Checked
            Dim UnCheckedImage As Image = My.Resources.Unchecked

            Dim selectedItem As ListViewItem = swflvExportFormats.SelectedItems(0)

            'Récupération des informations du fichier
            Dim StTypeDoc As String = selectedItem.Tag
            ' Same default as in StoreData: with no choice yet, all allowed digits count as
            ' chosen. Setting it here also means tsmiSelect_Click finds a non-Nothing string once
            ' the menu has opened.
            If selectedItem.SubItems(1).Tag Is Nothing Then selectedItem.SubItems(1).Tag = StTypeDoc
            Dim StTypeExport As String = selectedItem.SubItems(1).Tag

            ' Contains tests single characters; e.g. chosen "1,3" shows the first and third
            ' entries checked and the second unchecked.
            tsmiSelectPart.Image = If(StTypeExport.Contains("1"), CheckedImage, UnCheckedImage)
            tsmiSelectAssembly.Image = If(StTypeExport.Contains("2"), CheckedImage, UnCheckedImage)
            tsmiSelectDraw.Image = If(StTypeExport.Contains("3"), CheckedImage, UnCheckedImage)
            tsmiSelectPart.Enabled = StTypeDoc.Contains("1")
            tsmiSelectAssembly.Enabled = StTypeDoc.Contains("2")
            tsmiSelectDraw.Enabled = StTypeDoc.Contains("3")

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shared handler for the three type entries: toggles one digit in the selected item's chosen
    ''' set, refreshes the sub-item caption, and unchecks the item when no digit is left.
    ''' </summary>
    Private Sub tsmiSelect_Click(sender As Object, e As EventArgs) Handles tsmiSelectPart.Click, tsmiSelectAssembly.Click, tsmiSelectDraw.Click
        Try

            If swflvExportFormats.SelectedItems.Count = 0 Then Exit Sub

            Dim selectedItem As Windows.Forms.ListViewItem = swflvExportFormats.SelectedItems(0)
            Dim StListTypeExport As String = selectedItem.SubItems(1).Tag
            Dim StTypeDocument As String = String.Empty

            ' The clicked menu item's Name picks the digit: tsmiSelectPart gives "1",
            ' tsmiSelectAssembly "2", tsmiSelectDraw "3".
            Select Case CType(sender, ToolStripMenuItem).Name
                Case "tsmiSelectPart"
                    StTypeDocument = "1"
                Case "tsmiSelectAssembly"
                    StTypeDocument = "2"
                Case "tsmiSelectDraw"
                    StTypeDocument = "3"
            End Select

            ' Removing leaves the commas behind and adding appends without one: "1,2" minus 2
            ' gives "1,", adding 2 again gives "1,2", and removing 1 from "1,2" gives ",2".
            ' Contains and GetInfoDoc only look for the digits, so leftover commas do not change
            ' the result.
            If StListTypeExport.Contains(StTypeDocument) Then
                StListTypeExport = StListTypeExport.Replace(StTypeDocument, String.Empty)
            Else
                StListTypeExport = StListTypeExport & StTypeDocument
            End If

            selectedItem.SubItems(1).Tag = StListTypeExport
            selectedItem.SubItems(1).Text = GetInfoDoc(StListTypeExport)

            ' Commas are stripped before the emptiness test, so "," counts as no types and
            ' unchecks the item; any remaining digit checks it, even if the user had not checked
            ' that item before.
            selectedItem.Checked = If(StListTypeExport.Replace(",", String.Empty) = String.Empty, False, True)


            ' Displays the context menu again so another type can be toggled without opening it
            ' again by hand.
            swfcmsFormat.Show()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Turns a digit string into a comma-joined list of translated labels, always in digit order 1,
    ''' 2, 3 whatever the input order. Example: "3,1" gives the label for 1, a comma, then the label
    ''' for 3. A string with none of the digits returns an empty string.
    ''' </summary>
    Friend Function GetInfoDoc(ByVal _Type As String) As String
        GetInfoDoc = String.Empty

        If _Type.Contains("1") Then
            GetInfoDoc = GetInfoDoc & myPDMStandard.mcmyCAD.Traduction("DocPublication.Format.msg043", "", "", "", "", "") & ","
        End If

        If _Type.Contains("2") Then
            GetInfoDoc = GetInfoDoc & myPDMStandard.mcmyCAD.Traduction("DocPublication.Format.msg044-1", "", "", "", "", "") & ","
        End If

        If _Type.Contains("3") Then
            GetInfoDoc = GetInfoDoc & myPDMStandard.mcmyCAD.Traduction("DocPublication.Format.msg046", "", "", "", "", "") & ","
        End If

        ' Each label is appended with a trailing comma; this drops the last one, so "1,3" ends
        ' with the third label rather than a comma.
        If GetInfoDoc.EndsWith(",") Then GetInfoDoc = GetInfoDoc.Substring(0, GetInfoDoc.Length - 1)

    End Function

    ''' <summary>
    ''' Unchecks every item but leaves each chosen type set in place, so checking an item again
    ''' brings back its earlier types.
    ''' </summary>
    Private Sub tsmiDeselectAll_Click(sender As Object, e As EventArgs) Handles tsmiDeselectAll.Click
        Try
            For Each item As ListViewItem In swflvExportFormats.Items
                item.Checked = False
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub swflvExportFormats_SelectedIndexChanged(sender As Object, e As EventArgs) Handles swflvExportFormats.SelectedIndexChanged

    End Sub
End Class

' Groups Windows Forms helpers that save and restore form layout, walk control and tree-node
' hierarchies, show message boxes and refresh Explorer windows. Layout values pass through the
' clmyCAD object given to the constructor. The Save methods write each value under the "FormState"
' section with a key built from the form name, the optional Indice suffix and a property name. The
' Get methods read the same keys back, falling back to the form's current values when nothing is
' stored. GetFormState2, GetFormState3 and SaveFormState2 use GetAllControls to reach nested
' controls, and most methods log errors through ralreTia_WriteErrInLog instead of rethrowing.
Imports EPDM.Interop.epdm

Public Class clControl
    Inherits StandardShared

    ''' <summary>
    ''' Provides GetXMLSetting and SaveXMLSetting for every form-state method. If it is Nothing,
    ''' each of those calls throws, and the exception is caught and logged, so no layout is read or
    ''' written.
    ''' </summary>
    Private mcmyCAD As clmyCAD

    Public Sub New(ByVal omyCAD As clmyCAD)
        mcmyCAD = omyCAD
    End Sub

    ''' <summary>
    ''' Returns True only after a shell window whose location matches FolderPath has been refreshed.
    ''' If no window matches, if the OS major.minor string is "6.1", or if any call throws, the
    ''' function returns False, the default value of an unassigned Boolean result.
    ''' </summary>
    Public Function RefreshWindows(ByVal FolderPath As String) As Boolean
        Try
            Dim myOS As System.OperatingSystem = System.Environment.OSVersion
            Dim sLocationURL As String
            If myOS.Version.Major.ToString() + "." + myOS.Version.Minor.ToString() <> "6.1" Then
                'Refresh des fenêtres explorateur windows ouvertes sur ce dossier
                Dim sdaShellView As Object
                ' Shell.Application is created late-bound, so Windows(), LocationURL and Refresh
                ' are resolved at run time. A failure there lands in the Catch and gives False.
                sdaShellView = Activator.CreateInstance(Type.GetTypeFromProgID("Shell.Application"))
                Dim ofolderURL As New Uri(FolderPath)
                Dim sfolderURL = ofolderURL.AbsoluteUri
                For Each WinView In sdaShellView.Windows()
                    sLocationURL = WinView.LocationURL
                    ' Windows that are not showing a local file location, such as browser views,
                    ' are skipped before the comparison.
                    If sLocationURL.StartsWith("file:///") Then
                        ' The comparison ignores case because both sides are lowered. Only the
                        ' first matching window is refreshed, because the function exits right
                        ' after it.
                        If sLocationURL.ToLower = sfolderURL.ToLower Then
                            WinView.Refresh()
                            RefreshWindows = True
                            Exit Function
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            RefreshWindows = False
        End Try
    End Function

    ''' <summary>
    ''' Searches only the direct children of oControl, not nested containers, and returns the first
    ''' control whose Name matches. It returns Nothing when no control matches or when an error is
    ''' logged.
    ''' </summary>
    Public Function GetControlByName(ByVal stName As String, ByVal oControl As Windows.Forms.Control) As Windows.Forms.Control
        Dim oNewControl As Windows.Forms.Control
        Try
            For Each oNewControl In oControl.Controls
                If oNewControl.Name = stName Then
                    GetControlByName = oNewControl
                    Exit Function
                End If
            Next
            GetControlByName = Nothing
        Catch ex As Exception
            Call ralreTia_WriteErrInLog(ex, Err, Nothing)
            GetControlByName = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills clAllNodes in depth-first pre-order, each node followed by its descendants. The list
    ''' is cleared first, so earlier contents are lost. lgNiveauMax = -1 means no depth limit, 0
    ''' keeps root nodes only, and 1 keeps roots plus their direct children (see GetAllSubNodes).
    ''' </summary>
    Public Function GetAllNodes(ByVal oTreeView As Windows.Forms.TreeView, ByRef clAllNodes As Generic.List(Of Windows.Forms.TreeNode), Optional ByVal lgNiveauMax As Long = -1) As Boolean
        Try
            Dim oTreeNode As Windows.Forms.TreeNode
            clAllNodes.Clear()
            For Each oTreeNode In oTreeView.Nodes
                clAllNodes.Add(oTreeNode)
                ' Root nodes count as depth 0, so their children are collected at level 1.
                Call GetAllSubNodes(oTreeNode, clAllNodes, 1, lgNiveauMax)
            Next
            GetAllNodes = True
        Catch ex As Exception
            Call ralreTia_WriteErrInLog(ex, Err, Nothing)
            GetAllNodes = False
        End Try
    End Function

    ''' <summary>
    ''' Restores position, size, TopMost and WindowState from the stored keys, then clamps the
    ''' rectangle into the box that spans all screens. An empty Version is replaced by a fixed
    ''' default, and SaveFormState applies the same default, so both use the same settings.
    ''' </summary>
    Public Sub GetFormState(ByVal thisForm As Windows.Forms.Form, Optional ByVal Indice As String = "", Optional ByVal Version As String = "", Optional ByVal ProductName As String = "", Optional ByVal XmlPathFolder As String = "")
        Try
            Dim lgLeft, lgTop, lgWidth, lgHeight As Integer
            Dim blTopMost As Boolean
            '                                       taille écran principal
            Dim screenDimension As System.Drawing.Rectangle = Windows.Forms.Screen.PrimaryScreen.Bounds
            If Version = "" Then
                Version = "2025"
            End If
            ' When no value is stored, the form is centred on the primary screen. For example, a
            ' 1920-wide screen and an 800-wide form give a Left of (1920 - 800) / 2 = 560.
            lgLeft = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".Left", (screenDimension.Width - thisForm.Width) / 2, Version, ProductName, XmlPathFolder)
            lgTop = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".Top", (screenDimension.Height - thisForm.Height) / 2, Version, ProductName, XmlPathFolder)
            lgWidth = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".Width", thisForm.Width, Version, ProductName, XmlPathFolder)
            lgHeight = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".Height", thisForm.Height, Version, ProductName, XmlPathFolder)
            blTopMost = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".TopMost", thisForm.TopMost, Version, ProductName, XmlPathFolder)

            '                       coordonnées limites écran
            Dim p1 As New System.Drawing.Point(0, 0)
            ' p1 and p2 become the top-left and bottom-right corners of the union of all screen
            ' bounds. Because both start at (0,0), that box always contains the origin.
            Dim p2 As New System.Drawing.Point(0, 0)
            '                          vérif la position de l'écran primaire
            For Each screen As Windows.Forms.Screen In Windows.Forms.Screen.AllScreens
                If p1.X > screen.Bounds.X Then p1.X = screen.Bounds.X
                If p1.Y > screen.Bounds.Y Then p1.Y = screen.Bounds.Y
                If p2.X < screen.Bounds.Left + screen.Bounds.Width Then p2.X = screen.Bounds.Left + screen.Bounds.Width
                If p2.Y < screen.Bounds.Top + screen.Bounds.Height Then p2.Y = screen.Bounds.Top + screen.Bounds.Height
            Next

            ' Example: with a primary screen 1920x1080 at (0,0) and a second screen 1280x1024 at
            ' (-1280,0), p1 = (-1280,0) and p2 = (1920,1080). A stored Left of 2500 with a Width
            ' of 800 is pulled back to 1920 - 800 = 1120.
            If lgLeft < p1.X Then lgLeft = p1.X
            If lgLeft > p2.X - lgWidth Then lgLeft = p2.X - lgWidth
            ' Moves the form up so its bottom edge lies within the box. For example, Top 900 with
            ' Height 400 gives 1080 - 900 = 180, which is less than 400, so Top becomes 680.
            If p2.Y - lgTop < lgHeight Then lgTop = p2.Y - lgHeight
            ' A Top above the highest screen edge is moved down to that edge.
            If lgTop < p1.Y Then lgTop = p1.Y

            ' The clamped bounds are applied before WindowState, so a form restored as maximized
            ' still keeps these values as its normal bounds. A missing WindowState key defaults to
            ' 0.
            thisForm.Left = lgLeft
            thisForm.Top = lgTop
            thisForm.Width = lgWidth
            thisForm.Height = lgHeight
            thisForm.TopMost = blTopMost
            thisForm.WindowState = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".WindowState", 0, Version, ProductName, XmlPathFolder)

        Catch ex As Exception
            Call ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same restore and clamping as GetFormState. When blInternalControls is True, it also restores
    ''' the splitter distance of every nested SplitContainer and the mcExpand value of every
    ''' SelectFilesAndFolders control, using keys that include the control's Name.
    ''' </summary>
    Public Sub GetFormState2(ByVal thisForm As Windows.Forms.Form, Optional ByVal blInternalControls As Boolean = False, Optional ByVal Indice As String = "", Optional ByVal Version As String = "", Optional ByVal ProductName As String = "", Optional ByVal XmlPathFolder As String = "")
        Try
            Dim lgLeft, lgTop, lgWidth, lgHeight As Integer
            Dim blTopMost As Boolean
            '                                       taille écran principal
            Dim screenDimension As System.Drawing.Rectangle = Windows.Forms.Screen.PrimaryScreen.Bounds
            If Version = "" Then
                Version = "2025"
            End If
            lgLeft = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".Left", (screenDimension.Width - thisForm.Width) / 2, Version, ProductName, XmlPathFolder)
            lgTop = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".Top", (screenDimension.Height - thisForm.Height) / 2, Version, ProductName, XmlPathFolder)
            lgWidth = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".Width", thisForm.Width, Version, ProductName, XmlPathFolder)
            lgHeight = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".Height", thisForm.Height, Version, ProductName, XmlPathFolder)
            blTopMost = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".TopMost", thisForm.TopMost, Version, ProductName, XmlPathFolder)

            '                       coordonnées limites écran
            Dim p1 As New System.Drawing.Point(0, 0)
            Dim p2 As New System.Drawing.Point(0, 0)
            '                          vérif la position de l'écran primaire
            For Each screen As Windows.Forms.Screen In Windows.Forms.Screen.AllScreens
                If p1.X > screen.Bounds.X Then p1.X = screen.Bounds.X
                If p1.Y > screen.Bounds.Y Then p1.Y = screen.Bounds.Y
                If p2.X < screen.Bounds.Left + screen.Bounds.Width Then p2.X = screen.Bounds.Left + screen.Bounds.Width
                If p2.Y < screen.Bounds.Top + screen.Bounds.Height Then p2.Y = screen.Bounds.Top + screen.Bounds.Height
            Next

            If lgLeft < p1.X Then lgLeft = p1.X
            If lgLeft > p2.X - lgWidth Then lgLeft = p2.X - lgWidth
            If p2.Y - lgTop < lgHeight Then lgTop = p2.Y - lgHeight
            If lgTop < p1.Y Then lgTop = p1.Y

            thisForm.Left = lgLeft
            thisForm.Top = lgTop
            thisForm.Width = lgWidth
            thisForm.Height = lgHeight
            thisForm.TopMost = blTopMost
            thisForm.WindowState = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".WindowState", 0, Version, ProductName, XmlPathFolder)

            ' GetAllControls walks the whole control tree, so controls inside panels and split
            ' panels are included, not only direct children.
            If blInternalControls = True Then
                Dim myCollection As New Collection
                Call GetAllControls(thisForm, myCollection)

                For Each Control As Windows.Forms.Control In myCollection
                    Dim mytype As String = Control.GetType.Name
                    ' Matching is done on the exact runtime type name. A derived class with a
                    ' different name falls through and is neither restored nor saved.
                    Select Case mytype
                        Case "SplitContainer"
                            Dim myCtrl As Windows.Forms.SplitContainer = Control
                            myCtrl.SplitterDistance = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & "." & myCtrl.Name & ".SplitterDistance", myCtrl.SplitterDistance, Version, ProductName, XmlPathFolder)

                        Case "SelectFilesAndFolders"
                            ' The control is handled through Object, so mcExpand is resolved by
                            ' late binding at run time. A control of that name without such a
                            ' member throws, and the rest of the loop is abandoned by the Catch.
                            With CObj(Control)
                                .mcExpand = CBool(mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & "." & Control.Name & ".mcExpand", .mcExpand, Version, ProductName, XmlPathFolder))
                            End With
                    End Select
                Next
            End If

        Catch ex As Exception
            Call ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Behaves like GetFormState2 but with an extra NoPosition flag. When it is True, Left and Top
    ''' are still read and clamped but never applied, so only size, TopMost, WindowState and the
    ''' inner controls are restored.
    ''' </summary>
    Public Sub GetFormState3(ByVal thisForm As Windows.Forms.Form, Optional ByVal blInternalControls As Boolean = False, Optional ByVal Indice As String = "", Optional ByVal Version As String = "", Optional ByVal ProductName As String = "", Optional ByVal XmlPathFolder As String = "", Optional ByVal NoPosition As Boolean = False)
        Try
            Dim lgLeft, lgTop, lgWidth, lgHeight As Integer
            Dim blTopMost As Boolean
            '                                       taille écran principal
            Dim screenDimension As System.Drawing.Rectangle = Windows.Forms.Screen.PrimaryScreen.Bounds
            If Version = "" Then
                Version = "2025"
            End If
            lgLeft = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".Left", (screenDimension.Width - thisForm.Width) / 2, Version, ProductName, XmlPathFolder)
            lgTop = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".Top", (screenDimension.Height - thisForm.Height) / 2, Version, ProductName, XmlPathFolder)
            lgWidth = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".Width", thisForm.Width, Version, ProductName, XmlPathFolder)
            lgHeight = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".Height", thisForm.Height, Version, ProductName, XmlPathFolder)
            blTopMost = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".TopMost", thisForm.TopMost, Version, ProductName, XmlPathFolder)

            '                       coordonnées limites écran
            Dim p1 As New System.Drawing.Point(0, 0)
            Dim p2 As New System.Drawing.Point(0, 0)
            '                          vérif la position de l'écran primaire
            For Each screen As Windows.Forms.Screen In Windows.Forms.Screen.AllScreens
                If p1.X > screen.Bounds.X Then p1.X = screen.Bounds.X
                If p1.Y > screen.Bounds.Y Then p1.Y = screen.Bounds.Y
                If p2.X < screen.Bounds.Left + screen.Bounds.Width Then p2.X = screen.Bounds.Left + screen.Bounds.Width
                If p2.Y < screen.Bounds.Top + screen.Bounds.Height Then p2.Y = screen.Bounds.Top + screen.Bounds.Height
            Next

            If lgLeft < p1.X Then lgLeft = p1.X
            If lgLeft > p2.X - lgWidth Then lgLeft = p2.X - lgWidth
            If p2.Y - lgTop < lgHeight Then lgTop = p2.Y - lgHeight
            If lgTop < p1.Y Then lgTop = p1.Y

            If NoPosition = False Then
                thisForm.Left = lgLeft
                thisForm.Top = lgTop
            End If
            thisForm.Width = lgWidth
            thisForm.Height = lgHeight
            thisForm.TopMost = blTopMost
            thisForm.WindowState = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & ".WindowState", 0, Version, ProductName, XmlPathFolder)

            If blInternalControls = True Then
                Dim myCollection As New Collection
                Call GetAllControls(thisForm, myCollection)

                For Each Control As Windows.Forms.Control In myCollection
                    Dim mytype As String = Control.GetType.Name
                    Select Case mytype
                        Case "SplitContainer"
                            Dim myCtrl As Windows.Forms.SplitContainer = Control
                            myCtrl.SplitterDistance = mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & "." & myCtrl.Name & ".SplitterDistance", myCtrl.SplitterDistance, Version, ProductName, XmlPathFolder)

                        Case "SelectFilesAndFolders"
                            With CObj(Control)
                                .mcExpand = CBool(mcmyCAD.GetXMLSetting("FormState", thisForm.Name & Indice & "." & Control.Name & ".mcExpand", .mcExpand, Version, ProductName, XmlPathFolder))
                            End With
                    End Select
                Next
            End If

        Catch ex As Exception
            Call ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' WindowState is always saved. The bounds and TopMost are written only in the Normal state, so
    ''' closing a maximized form keeps the bounds stored from its last normal session.
    ''' </summary>
    Public Sub SaveFormState(ByVal thisForm As Windows.Forms.Form, Optional ByVal Indice As String = "", Optional ByVal Version As String = "", Optional ByVal ProductName As String = "", Optional ByVal XmlPathFolder As String = "")
        Try
            If Version = "" Then
                Version = "2025"
            End If
            mcmyCAD.SaveXMLSetting("FormState", thisForm.Name & Indice & ".WindowState", thisForm.WindowState, Version, ProductName, XmlPathFolder, "")
            If thisForm.WindowState = FormWindowState.Normal Then
                mcmyCAD.SaveXMLSetting("FormState", thisForm.Name & Indice & ".Left", thisForm.Left, Version, ProductName, XmlPathFolder, "")
                mcmyCAD.SaveXMLSetting("FormState", thisForm.Name & Indice & ".Top", thisForm.Top, Version, ProductName, XmlPathFolder, "")
                mcmyCAD.SaveXMLSetting("FormState", thisForm.Name & Indice & ".Width", thisForm.Width, Version, ProductName, XmlPathFolder, "")
                mcmyCAD.SaveXMLSetting("FormState", thisForm.Name & Indice & ".Height", thisForm.Height, Version, ProductName, XmlPathFolder, "")
                mcmyCAD.SaveXMLSetting("FormState", thisForm.Name & Indice & ".TopMost", thisForm.TopMost, Version, ProductName, XmlPathFolder, "")
            End If

        Catch ex As Exception
            Call ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the same keys that GetFormState2 and GetFormState3 read, including the per-control
    ''' SplitterDistance and mcExpand keys when blInternalControls is True.
    ''' </summary>
    Public Sub SaveFormState2(ByVal thisForm As Windows.Forms.Form, Optional ByVal blInternalControls As Boolean = False, Optional ByVal Indice As String = "", Optional ByVal Version As String = "", Optional ByVal ProductName As String = "", Optional ByVal XmlPathFolder As String = "")
        Try
            If Version = "" Then
                Version = "2025"
            End If
            ' Unlike SaveFormState, bounds are written in every window state; outside the Normal
            ' state the normal bounds are stored, and a minimized form is stored as Normal.
            Dim rcBounds As System.Drawing.Rectangle = If(thisForm.WindowState = FormWindowState.Normal, thisForm.Bounds, thisForm.RestoreBounds)
            mcmyCAD.SaveXMLSetting("FormState", thisForm.Name & Indice & ".WindowState", If(thisForm.WindowState = FormWindowState.Minimized, FormWindowState.Normal, thisForm.WindowState), Version, ProductName, XmlPathFolder, "")
            mcmyCAD.SaveXMLSetting("FormState", thisForm.Name & Indice & ".Left", rcBounds.Left, Version, ProductName, XmlPathFolder, "")
            mcmyCAD.SaveXMLSetting("FormState", thisForm.Name & Indice & ".Top", rcBounds.Top, Version, ProductName, XmlPathFolder, "")
            mcmyCAD.SaveXMLSetting("FormState", thisForm.Name & Indice & ".Width", rcBounds.Width, Version, ProductName, XmlPathFolder, "")
            mcmyCAD.SaveXMLSetting("FormState", thisForm.Name & Indice & ".Height", rcBounds.Height, Version, ProductName, XmlPathFolder, "")
            mcmyCAD.SaveXMLSetting("FormState", thisForm.Name & Indice & ".TopMost", thisForm.TopMost, Version, ProductName, XmlPathFolder, "")

            ' The key format here, form name & Indice & "." & control Name & property, must stay
            ' identical to the one in GetFormState2 and GetFormState3, or the stored values will
            ' never be found.
            If blInternalControls Then
                Dim myCollection As New Collection
                Call GetAllControls(thisForm, myCollection)

                For Each Control As Windows.Forms.Control In myCollection
                    Dim mytype As String = Control.GetType.Name
                    Select Case mytype
                        Case "SplitContainer"
                            Dim myCtrl As Windows.Forms.SplitContainer = Control
                            mcmyCAD.SaveXMLSetting("FormState", thisForm.Name & Indice & "." & myCtrl.Name & ".SplitterDistance", myCtrl.SplitterDistance, Version, ProductName, XmlPathFolder, "")

                        Case "SelectFilesAndFolders"
                            With CObj(Control)
                                mcmyCAD.SaveXMLSetting("FormState", thisForm.Name & Indice & "." & Control.Name & ".mcExpand", .mcExpand, Version, ProductName, XmlPathFolder, "")
                            End With
                    End Select
                Next
            End If

        Catch ex As Exception
            Call ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Appends every descendant of oParentControl in depth-first pre-order, each parent before its
    ''' children. The collection is not cleared, so calling this twice on the same collection adds
    ''' each control twice.
    ''' </summary>
    Public Sub GetAllControls(ByRef oParentControl As Windows.Forms.Control, ByRef clAllControls As Collection)
        Try
            Dim oControl As Windows.Forms.Control
            For Each oControl In oParentControl.Controls
                clAllControls.Add(oControl)
                ' Controls without children are added but not recursed into, which avoids empty
                ' recursive calls.
                If oControl.Controls.Count > 0 Then
                    Call GetAllControls(oControl, clAllControls)
                End If
            Next
        Catch ex As Exception
            Call ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Temporarily clears TopMost on oForm so the message box is not kept beneath that form, then
    ''' restores the previous value. An empty Title is replaced by the application's product name.
    ''' If an exception is caught, the function returns the default DialogResult, None.
    ''' </summary>
    Public Function ShowMessage(ByVal Text As String, ByVal Buttons As MessageBoxButtons, Icons As MessageBoxIcon, Optional ByVal oForm As Windows.Forms.Form = Nothing, Optional Title As String = "") As System.Windows.Forms.DialogResult
        Try
            Dim blForm As Boolean
            If oForm IsNot Nothing Then
                blForm = oForm.TopMost
                oForm.TopMost = False
            End If
            If Title = "" Then
                Title = Windows.Forms.Application.ProductName
            End If
            Dim oDialogResult As DialogResult = MessageBox.Show(Text, Title, Buttons, Icons)
            If oForm IsNot Nothing Then
                oForm.TopMost = blForm
            End If
            ShowMessage = oDialogResult

        Catch ex As Exception
            Call ralreTia_WriteErrInLog(ex, Err, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' lgNiveau is the depth of the children being added. Once it exceeds lgNiveauMax, nothing
    ''' further is collected. Exceptions are swallowed without being logged, so a failure leaves
    ''' clAllNodes partly filled while GetAllNodes still reports True.
    ''' </summary>
    Private Sub GetAllSubNodes(ByRef oParentTreeNode As Windows.Forms.TreeNode, ByRef clAllNodes As Generic.List(Of Windows.Forms.TreeNode), ByVal lgNiveau As Long, ByVal lgNiveauMax As Long)
        Try
            'niveau limite atteinte (récursivité)
            If lgNiveauMax <> -1 Then
                If lgNiveau > lgNiveauMax Then Exit Sub
            End If
            Dim oTreeNode As Windows.Forms.TreeNode
            For Each oTreeNode In oParentTreeNode.Nodes
                clAllNodes.Add(oTreeNode)
                If oTreeNode.Nodes.Count > 0 Then
                    ' The level is raised only around the recursive call and lowered afterwards,
                    ' so the following siblings are still treated as being at the current depth.
                    lgNiveau = lgNiveau + 1
                    Call GetAllSubNodes(oTreeNode, clAllNodes, lgNiveau, lgNiveauMax)
                    lgNiveau = lgNiveau - 1
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only builds and returns a configured dialog without showing it, so the caller must display
    ''' it and read the selected folder. The title is fixed in French, and the dialog starts at the
    ''' root of drive C.
    ''' </summary>
    Public Function OpenFolderDialog() As myPDMStandard2013.FolderSelect.FolderSelectDialog
        'Utilisation de la librairie https://www.codeproject.com/Articles/107738/Select-Folder-Dialog
        Return New myPDMStandard2013.FolderSelect.FolderSelectDialog With {
                .Title = "Sélectionnez un dossier",
                .InitialDirectory = "c:\"
            }
    End Function
End Class

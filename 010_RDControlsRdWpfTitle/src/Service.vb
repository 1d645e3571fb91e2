' Shared helpers for the title control: version strings are normalised for display, install and
' help paths are resolved from the local machine registry, a support e-mail is composed from
' translated text plus machine diagnostics and handed to the default mail client, the registration
' tool is launched, and the centre of the host window is found. Translated text, logging and the
' language code come from the lazily built rdStandard object, so its first use loads the language
' resource. The methods keep no state of their own; GetPathCHM builds on GetApplicationFolder, and
' GetCenterPoint builds on FindForm and FindWindow.
Imports system.Drawing
Imports System.IO
Imports Microsoft.Win32
Imports System.Windows
Imports System.Diagnostics
Imports myPDMStandard2013
Imports RD.Controls.RdWpfTitle.TT_Global

Public NotInheritable Class Service

#Region "Format"

   Public Shared Function FormatVersion(_Version As String) As String
      If _Version = "" Then
         Return ""
      End If

      _Version = _Version.ToUpper.Replace(" ", String.Empty).Replace("V", String.Empty)
      Dim tab() As String = Split(_Version, ".")

      If tab.Length >= 3 Then
         Return String.Format(Format:="v{0}.{1}.{2}", tab(0), tab(1), tab(2))
      End If

      Return String.Format(Format:="v{0}", arg0:=_Version)
   End Function
   ''' <summary>
   ''' Same cleaning, but only two parts are kept, and the second loses leading zeros when its Val
   ''' is positive or becomes 0 otherwise: "2025.03" gives "SP 2025.3", "2025.00" gives "SP 2025.0",
   ''' and "2025" gives "SP 2025".
   ''' </summary>
   Public Shared Function FormatSPVersion(_Version As String) As String
      If _Version = "" Then
         Return ""
      End If

      _Version = _Version.ToUpper.Replace(" ", String.Empty).Replace("V", String.Empty)
      Dim tab() As String = Split(_Version, ".")

      If tab.Length >= 2 Then
         Dim SP_version As String
         If Val(tab(1)) > 0 Then
            SP_version = tab(1).TrimStart("0"c)
         Else
            SP_version = "0"
         End If
         Return String.Format(Format:="SP {0}.{1}", tab(0), SP_version)
      End If

      Return String.Format(Format:="SP {0}", arg0:=_Version)
   End Function

#End Region

#Region "Chemin vers les applications"

   ''' <summary>
   ''' Répertoire de l'outil appelant
   ''' </summary>
   ''' <param name="_ToolName"></param>
   ''' <param name="_Version"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Shared Function GetApplicationFolder(_ToolName As String, Optional _Version As String = "2025") As String
      Try
         Dim pPath As String = String.Empty

         ' The key's default value is read, and the version text is part of the key path, so each
         ' version has its own entry.
         Dim regKeySysaza As RegistryKey = Registry.LocalMachine.OpenSubKey(String.Format("SOFTWARE\Sysaza\solteMex {0}\App Paths", _Version))
         If regKeySysaza IsNot Nothing Then
            pPath = CStr(regKeySysaza.GetValue(""))
         End If

         ' A missing key leaves pPath empty, which Directory.Exists rejects; the startup folder is
         ' then returned without the tool name, while a registered folder gets the tool name as a
         ' subfolder.
         If Not IO.Directory.Exists(pPath) Then
            pPath = System.Windows.Forms.Application.StartupPath 'application courante
         Else
            pPath = Path.Combine(pPath, _ToolName) ' application demandé
         End If

         Return pPath
      Catch ex As Exception
         Return ""
      End Try
   End Function

   ''' <summary>
   ''' Chemin de l'aide CHM
   ''' </summary>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Shared Function GetPathCHM(_ToolName As String, Optional _Version As String = "2025") As String
      Try
         Dim pApp As String = GetApplicationFolder(_ToolName, _Version)

         ' With folder F, tool T and language L the template expands to F\T_L.chm; if the folder
         ' lookup returned empty, the result starts with a backslash.
         Return "%App%\%Title%_%Lang%.chm".Replace("%App%", pApp).Replace("%Lang%", rdStandard.pLanguage).Replace("%Title%", _ToolName)
      Catch ex As Exception
         Return ""
      End Try
   End Function

#End Region

#Region "Support"

   ''' <summary>
   ''' Transmet le message au support technique
   ''' </summary>
   ''' <param name="_ToolName"></param>
   ''' <param name="_ToolVersion"></param>
   ''' <param name="_SuiteName"></param>
   ''' <param name="_SuiteVersion"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Shared Function CreateRequest(_ToolName As String, _ToolVersion As String, _SuiteName As String, _SuiteVersion As String) As Boolean
      Try
         rdStandard.myCAD_WriteInLog("Send email to support", False, Nothing)

         ' First throws when the link list is empty, which ends in the Catch below.
         Dim mailSupport As String = rdStandard.mcmyCAD.GetWebSiteLink(clmyCAD.e_SiteWebLink.mailSupport_PDM_EE).First
         Dim objet As String = String.Format("Request ''{0}'' {1}", _ToolName, _ToolVersion)

         Dim demande As String = String.Empty
         ' "%0D" is the percent-encoded carriage return and serves as the line break inside the
         ' mailto body.
         Dim retourTxt As String = "%0D"

         demande &= rdStandard.mcmyCAD.Traduction2("msg061", _SuiteName, "", "", "", "", "") & retourTxt
         demande &= rdStandard.mcmyCAD.Traduction("msg014", "", "", "", "", "") & retourTxt
         demande &= "------------------------------------------------------------------------------------------------------------------------------------------------ " & retourTxt
         demande &= retourTxt & retourTxt & retourTxt & retourTxt & retourTxt & retourTxt
         demande &= "------------------------------------------------------------------------------------------------------------------------------------------------ " & retourTxt

         ' msg015 is appended without a break, so the first diagnostic line follows it directly.
         demande &= rdStandard.mcmyCAD.Traduction("msg015", "", "", "", "", "")
         demande &= "ProductName = " & _ToolName & retourTxt
         demande &= "ProductVersion = " & _ToolVersion & retourTxt
         demande &= "SuiteName = " & _SuiteName & retourTxt
         demande &= "SuiteVersion = " & _SuiteVersion & retourTxt
         demande &= "OSVersion = " & Environment.OSVersion.ToString & retourTxt
         demande &= "CurrentCultureName = " & Globalization.CultureInfo.CurrentCulture.DisplayName & retourTxt
         demande &= "MachineName NetBIOS = " & Environment.MachineName & retourTxt
         demande &= "Login = " & Environment.UserName & retourTxt

         ' Confirme la présence de SolidWorks
         If Process.GetProcessesByName("SLDWORKS").Count > 0 Then
            Dim app As Process = Process.GetProcessesByName("SLDWORKS").First
            demande &= "SolidWorks running = True" & retourTxt
            demande &= "SolidWorks Title = " & app.MainWindowTitle & retourTxt
            ' Reading MainModule can raise Win32Exception; it is swallowed so the body keeps the
            ' lines already added and the mail is still opened.
            Try
               demande &= "SolidWorks FileName = " & app.MainModule.FileName & retourTxt
               demande &= "SolidWorks Version = " & app.MainModule.FileVersionInfo.ProductVersion & retourTxt
            Catch ex As System.ComponentModel.Win32Exception
            End Try
         Else
            demande &= "SolidWorks running = False" & retourTxt
         End If

         Dim keySolidWorks As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\SolidWorks\Security", False)
         If keySolidWorks IsNot Nothing Then
            ' If the value is absent, the default 0 becomes "0" through CStr.
            Dim SldWorks_Serial As String = CStr(keySolidWorks.GetValue("Serial Number", 0))
            keySolidWorks.Close()

            demande &= "SldWorks Serial = " & SldWorks_Serial & retourTxt
         End If

         ' Open mail client with subject and body contained
         Process.Start("mailto:" & mailSupport & "?subject=" & objet & "&Body=" & demande, String.Empty)

         ' True only means that Process.Start opened the mailto link without throwing.
         Return True
      Catch ex As Exception
         ' Any failure, such as an empty link list or no handler for mailto, is logged, shown in a
         ' stop box captioned with the tool name, and reported as False.
         rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
         System.Windows.MessageBox.Show(ex.Message, _ToolName, MessageBoxButton.OK, MessageBoxImage.Stop)
         Return False
      End Try
   End Function

#End Region

#Region "Registrations"

   ''' <summary>
   ''' Affiche gestion de enregistrement des licences
   ''' </summary>
   ''' <param name="_SuiteName">Suite win l'outil est déclaré</param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Shared Function RegistrationsShow(_SuiteName As String, Optional _Silence As Boolean = False) As Boolean
      Try
         Dim pPath As String = String.Empty

         ' A missing key or value leaves the path empty or Nothing, which File.Exists rejects.
         Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Raldelix")
         If key IsNot Nothing Then
            pPath = CStr(key.GetValue("Registrations"))
         End If

         If Not File.Exists(pPath) Then
            ' _Silence only suppresses the translated message; the result is False either way.
            If Not _Silence Then
               System.Windows.MessageBox.Show(rdStandard.mcmyCAD.Traduction("msg009", "", "", "", "", ""), "Sysaza", MessageBoxButton.OK, MessageBoxImage.Stop)
            End If

            Return False
         End If

         With New Process
            .StartInfo.FileName = pPath
            ' For suite S the arguments are SuiteName:="S" ApplicationName:="*"
            ' ToolsVersion:="2025"; only the suite varies.
            .StartInfo.Arguments = String.Format("SuiteName:=""{0}"" ApplicationName:=""{1}"" ToolsVersion:=""{2}""", _SuiteName, "*", "2025")

            ' Start returns True when a new process was started; launch errors are logged and give
            ' False.
            Return .Start
         End With
      Catch ex As Exception
         rdStandard.myCAD_WriteErrInLog(ex, Err, Nothing)
         Return False
      End Try
   End Function

#End Region

#Region "Registry"

   ''' <summary>
   ''' Return SolidWorks Serial
   ''' </summary>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Shared Function GetSolidWorksSerial() As String
      ' Delegates the HKLM "Serial Number" read to the shared register helper instead of opening
      ' the key directly.
      Return rdStandard.mcRegister.GetValue(clRegister.e_RootRegistry.HKEY_LOCAL_MACHINE, "SOFTWARE\SolidWorks\Security", "Serial Number")
   End Function

#End Region

#Region "Calcul de Windows"

   ''' <summary>
   ''' A WinForms form on the calling thread wins over the WPF main window, and with neither the
   ''' default point (0,0) is returned. Example: a form at Left 100, Top 50, sized 800×600, gives
   ''' (500, 350); / divides as floating point, so a width of 801 gives a .5 coordinate.
   ''' </summary>
   Public Shared Function GetCenterPoint() As System.Windows.Point
      Dim WindowCenterLocation As New System.Windows.Point

      Dim frm As System.Windows.Forms.Form = FindForm()
      If frm IsNot Nothing Then
         ' Windows.Forms
         WindowCenterLocation = New System.Windows.Point(frm.Width / 2 + frm.Left, frm.Top + frm.Height / 2)
      Else
         Dim wnd As System.Windows.Window = FindWindow()
         If wnd IsNot Nothing Then
            ' WPF
            WindowCenterLocation = New System.Windows.Point(wnd.Width / 2 + wnd.Left, wnd.Top + wnd.Height / 2)
         End If
      End If

      Return WindowCenterLocation
   End Function

   Public Shared Function FindWindow() As System.Windows.Window
      Try
         ' Application.Current is Nothing when no WPF Application exists, and MainWindow throws
         ' when read from a thread other than the application's; both end in the Catch and give
         ' Nothing.
         Return System.Windows.Application.Current.MainWindow
      Catch ex As Exception
         Return Nothing
      End Try
   End Function
   ''' <summary>
   ''' Takes the first open form that needs no Invoke from the calling thread; ret stays Nothing
   ''' when none qualifies, and an error while enumerating gives Nothing too.
   ''' </summary>
   Public Shared Function FindForm() As System.Windows.Forms.Form
      Dim ret As System.Windows.Forms.Form
      Try
         For Each frm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
            If Not frm.InvokeRequired Then
               ret = frm
               Exit For
            End If
         Next frm
         Return ret
      Catch ex As Exception
         Return Nothing
      End Try
   End Function

#End Region

End Class

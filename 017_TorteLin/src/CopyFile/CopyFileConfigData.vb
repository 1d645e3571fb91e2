Imports EPDM.Interop.epdm
Imports myPDMStandard2013
Imports myPDMStandard2013.Talsaro.ePDMCore
Imports TorteLin.CopyFile

Namespace CopyFile

    <Serializable>
    Class CopyFileConfigData
        'L'utilisation des propriétés est nécessaire pour la sauvegarde de configuration système
        ''' <summary>
        ''' Nouveau nom
        ''' </summary>
        Public Property NewName As String
        ''' <summary>
        ''' Nouveau répertoire
        ''' </summary>
        Public Property NewPath As String
        ''' <summary>
        ''' Caractère spécial
        ''' </summary>
        Public Property Path_SpecialChar As Char
        ''' <summary>
        ''' Recupèration des configurations de la pièces. True si se sont les configurations que l'on doit utiliser
        ''' </summary>
        Public Property UsedConfiguration As Boolean
        ''' <summary>
        ''' Liste des configurations
        ''' </summary>
        Public Property ListConfig As String
        ''' <summary>
        ''' Ecrase la copie déja éxistante
        ''' </summary>
        Public Property OverwriteCopy As Boolean

        Public Sub New()
            ' By default the |...| variables give the source folder and name.
            NewPath = "|I#absolutedirectory|"
            NewName = "|I#name|"
            Path_SpecialChar = "-"c
        End Sub

        'Si retour d'erreur alors retour vide
        Public Function GetFinallyPath(edmFieldSource As Library.FieldConverter2, myPDMStandard As myPDMStandard2013.Standard) As String
            ' Any failure is logged and returns "", so callers must treat an empty result as no
            ' copy path.
            Try
                Dim newPath As String
                Dim newName As String
                Dim newPathWithName As String
                Dim oldFileExtension = edmFieldSource.getFieldValue("|I#fileextension|")

                'Calcul du chemin
                newPath = Text.RegularExpressions.Regex.Replace(Me.NewPath, "[|]{1}([^|]*)[|]{1}", AddressOf edmFieldSource.matchEvaluatorFunction)
                'Calcul du nom
                newName = Text.RegularExpressions.Regex.Replace(Me.NewName, "[|]{1}([^|]*)[|]{1}", AddressOf edmFieldSource.matchEvaluatorFunction)

                newPath = System.IO.Path.GetFullPath(newPath)
                ' The path keeps "\", "/" and ":" because they separate folders and the drive, while
                ' the name below also treats them as forbidden.
                If newPath <> myPDMStandard.mcIO.RemoveProhibitedCharacters(newPath, Path_SpecialChar, "*?""<>|") Then
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg053") & newPath, False)
                    newPath = myPDMStandard.mcIO.RemoveProhibitedCharacters(newPath, Path_SpecialChar, "*?""<>|")
                End If

                'Supression des caractères inccorect dans le nom de la pièce/assemblage
                If newName <> myPDMStandard.mcIO.RemoveProhibitedCharacters(newName, Path_SpecialChar, "\/:*?""<>|") Then
                    myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg054") & " " & newName, False)
                    newName = myPDMStandard.mcIO.RemoveProhibitedCharacters(newName, Path_SpecialChar, "\/:*?""<>|")
                End If

                ' Keeps only non-blank folder levels, so "C:\out\ \parts" becomes "C:\out\parts";
                ' a kept level is not trimmed.
                Dim newPathSimple As String = ""
                Dim lPathSplit = newPath.Split("\"c, "/"c)
                For Each lPath In lPathSplit
                    If lPath.Trim <> "" Then
                        If newPathSimple = "" Then
                            newPathSimple = lPath
                        Else
                            newPathSimple &= "\" & lPath
                        End If
                    End If
                Next
                ' Splitting drops the leading empty parts of a network or rooted path, so the "\\"
                ' or "/" prefix is restored here; without it "\\srv\share" would become the relative
                ' "srv\share".
                If newPath.StartsWith("\\") Then
                    newPath = "\\" & newPathSimple
                ElseIf newPath.StartsWith("/") Then
                    newPath = "/" & newPathSimple
                Else
                    newPath = newPathSimple
                End If

                newPathWithName = System.IO.Path.Combine(newPath, newName)
                ' The source extension is appended after the path is resolved, so the configured
                ' name cannot change it: "C:\out", "part1", "sldprt" give "C:\out\part1.sldprt".
                newPathWithName = System.IO.Path.GetFullPath(newPathWithName) & "." & oldFileExtension

                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg120") & newPathWithName, False)
                Return newPathWithName
            Catch ex As Exception
                myPDMStandard.myCAD_WriteInLog(myPDMStandard.mcmyCAD.Traduction2("DocPublication.msg056") & ex.Message, False)
                Return ""
            End Try
        End Function


    End Class


End Namespace

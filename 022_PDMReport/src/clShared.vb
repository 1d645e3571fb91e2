' Builds two lookup tables keyed by SQL query file name: one maps each file name to a translated
' display title, the other to translated tooltip text. Both tables are filled once by the
' constructor, which receives the standard object and then runs the two private initializers in
' turn. The initializers read the message catalogue through the stored object's Traduction2, so
' that field has to be set before either runs. Both tables hold the same 28 file names, and
' callers look up a query's title and tooltip by that name.
Imports myPDMStandard2013

''' <summary>
''' Shared class for PDMReport.
''' </summary>
Public Class clShared
    ''' <summary>
    ''' The PDMStandard object.
    ''' </summary>
    Private myPDMStandard As myPDMStandard2013.Standard

    ''' <summary>
    ''' Dictionnary of translated query title.
    ''' </summary>
    Public DcQuery As New Dictionary(Of String, String)

    ''' <summary>
    ''' Dictionnary of translated query ToolTipText.
    ''' </summary>
    Public DcQueryToolTipText As New Dictionary(Of String, String)

    ''' <summary>
    ''' Initializes a new instance of the <see cref="clShared"/> class.
    ''' </summary>
    ''' <param name="_myPDMStandard">The PDMStandard.</param>
    Public Sub New(ByVal _myPDMStandard As myPDMStandard2013.Standard)
        ' The stored object must be assigned first, because both initializers below call
        ' Traduction2 through it; running them earlier would throw a NullReferenceException.
        myPDMStandard = _myPDMStandard
        ' Titles are filled before tooltips, but the two tables do not depend on each other, so
        ' this order could be swapped.
        InitializeDcQuery()
        ' Once the constructor returns, both tables hold the same set of keys, so a file name
        ' found in DcQuery is also found in DcQueryToolTipText.
        InitializeDcQueryToolTipText()
    End Sub

    ''' <summary>
    ''' Initializes the DC query dictionnary to get the correct title.
    ''' </summary>
    Private Sub InitializeDcQuery()
        ' Dictionary.Add throws ArgumentException on a duplicate key, so emptying the table first
        ' lets this method run again on the same instance without failing on the existing entries.
        DcQuery.Clear()
        ' Keys are the full file names with the ".sql" extension. The default string comparer is
        ' ordinal and case-sensitive, so a lookup must match each name exactly, for example
        ' "Find_checkedout_files.sql" and not "Find_CheckedOut_Files.sql".
        DcQuery.Add("QueryToDetermineIfReorderRebuildShrinkAreRequired.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg001", "", "", "", "", "", ""))
        DcQuery.Add("ListVariableMappings.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg002", "", "", "", "", "", ""))
        DcQuery.Add("EPDM_AllOperationsWithDocumentsDetailsForASpecificDateAndUser.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg003", "", "", "", "", "", ""))
        DcQuery.Add("Find_checkedout_files.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg004", "", "", "", "", "", ""))
        DcQuery.Add("RolledBackDocuments.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg005", "", "", "", "", "", ""))
        DcQuery.Add("ShowDuplicateFilenames.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg006", "", "", "", "", "", ""))
        DcQuery.Add("ShowAllDeletedFilesInVault.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg007", "", "", "", "", "", ""))
        DcQuery.Add("ListWhereAllVariablesAreUsed.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg008", "", "", "", "", "", ""))
        ' From here on, title keys are no longer a simple run. ShowRevisionHistory uses msg065 and
        ' its tooltip uses msg066; SystemHistory uses msg084 with tooltip msg085.
        DcQuery.Add("ShowRevisionHistory.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg065", "", "", "", "", "", ""))
        DcQuery.Add("QueryDocumentsWasInState.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg080", "", "", "", "", "", ""))
        DcQuery.Add("SystemHistory.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg084", "", "", "", "", "", ""))
        DcQuery.Add("SizeOfProject.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg087", "", "", "", "", "", ""))
        DcQuery.Add("ShowInheritedAndExplicitGroupFolderPermissions_PDMReport.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg089", "", "", "", "", "", ""))
        DcQuery.Add("ShowInheritedAndExplicitUserFolderPermissions_v2_PDMReport.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090", "", "", "", "", "", ""))
        ' The later entries use hyphenated keys, with odd suffixes for titles and the next even
        ' suffix for tooltips. For example, ShowTasks.sql gets its title from "PDMReport.msg090-1"
        ' and its tooltip from "PDMReport.msg090-2".
        DcQuery.Add("ShowTasks.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-1", "", "", "", "", "", ""))
        DcQuery.Add("PDMCheck_BomDelete.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-3", "", "", "", "", "", ""))
        DcQuery.Add("PDMCheck_EmptyFolders.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-5", "", "", "", "", "", ""))
        DcQuery.Add("PDMCheck_BomLatest.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-7", "", "", "", "", "", ""))
        DcQuery.Add("PDMCheck_CharProhibited.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-9", "", "", "", "", "", ""))
        DcQuery.Add("PDMCheck_Drw3D.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-11", "", "", "", "", "", ""))
        DcQuery.Add("PDMCheck_3Din3D.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-13", "", "", "", "", "", ""))
        DcQuery.Add("PDMCheck_BomBadStatus.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-15", "", "", "", "", "", ""))
        DcQuery.Add("PDMCheck_VerifyNames.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-17", "", "", "", "", "", ""))
        DcQuery.Add("QueryGoToState.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-19", "", "", "", "", "", ""))
        DcQuery.Add("ShowVariableValue.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-21", "", "", "", "", "", ""))
        DcQuery.Add("DRW_Without_3D.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-23", "", "", "", "", "", ""))
        DcQuery.Add("RefsOutVault.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-25", "", "", "", "", "", ""))
        ' SQLCustomQuery.sql is the last of 28 entries. A new query file needs an entry here and a
        ' matching entry in InitializeDcQueryToolTipText, or a tooltip lookup for it will throw
        ' KeyNotFoundException.
        DcQuery.Add("SQLCustomQuery.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-27", "", "", "", "", "", ""))

    End Sub

    ''' <summary>
    ''' Initializes the DC query ToolTipText dictionnary to get the correct title.
    ''' </summary>
    Private Sub InitializeDcQueryToolTipText()
        ' Uses the same clear-then-add pattern as InitializeDcQuery, so repeating the call
        ' rebuilds the table rather than hitting a duplicate-key exception.
        DcQueryToolTipText.Clear()
        ' For the first eight files, tooltip keys run msg009 to msg016 in the same order that the
        ' titles run msg001 to msg008. Each tooltip key is therefore its title key plus eight, for
        ' example msg001 and msg009 for this file.
        DcQueryToolTipText.Add("QueryToDetermineIfReorderRebuildShrinkAreRequired.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg009", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("ListVariableMappings.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg010", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("EPDM_AllOperationsWithDocumentsDetailsForASpecificDateAndUser.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg011", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("Find_checkedout_files.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg012", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("RolledBackDocuments.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg013", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("ShowDuplicateFilenames.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg014", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("ShowAllDeletedFilesInVault.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg015", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("ListWhereAllVariablesAreUsed.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg016", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("ShowRevisionHistory.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg066", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("QueryDocumentsWasInState.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg081", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("SystemHistory.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg085", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("SizeOfProject.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg088", "", "", "", "", "", ""))
        ' The two permission queries do not follow the title-plus-one rule. The group query pairs
        ' title msg089 with tooltip msg091, and the user query pairs title msg090 with tooltip
        ' msg092.
        DcQueryToolTipText.Add("ShowInheritedAndExplicitGroupFolderPermissions_PDMReport.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg091", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("ShowInheritedAndExplicitUserFolderPermissions_v2_PDMReport.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg092", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("ShowTasks.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-2", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("PDMCheck_BomDelete.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-4", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("PDMCheck_EmptyFolders.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-6", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("PDMCheck_BomLatest.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-8", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("PDMCheck_CharProhibited.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-10", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("PDMCheck_Drw3D.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-12", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("PDMCheck_3Din3D.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-14", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("PDMCheck_BomBadStatus.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-16", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("PDMCheck_VerifyNames.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-18", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("QueryGoToState.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-20", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("ShowVariableValue.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-22", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("DRW_Without_3D.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-24", "", "", "", "", "", ""))
        DcQueryToolTipText.Add("RefsOutVault.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-26", "", "", "", "", "", ""))
        ' Every key added in InitializeDcQuery has exactly one entry here, in the same order, so
        ' the two tables stay aligned one-to-one.
        DcQueryToolTipText.Add("SQLCustomQuery.sql", myPDMStandard.mcmyCAD.Traduction2("PDMReport.msg090-28", "", "", "", "", "", ""))

    End Sub

End Class

' Backs the condition editor view. It fills the view with the sections a user may pick and with
' the property rules and their translated labels. It adds new sections to the shared context data
' and copies edited values from the view back onto the view's condition. LoadView fills both
' lists, so it should run before the view is used. AddSection refreshes the section list itself
' and then selects the section it created. All state lives in the inherited _View and _Context,
' and the class keeps none of its own.
Imports DocBundle.Core.Extension
Imports DocBundle.Tools.Extension

Namespace Services

    Public Class ConditionService
        Inherits Service(Of Core.Condition, View.IConditionView)

        Sub New()
        End Sub

        Sub New(ByVal view As View.IConditionView)
            _View = view
        End Sub

        Public Sub LoadView()
            LoadSections()
            ' Each defined PropertyRule value becomes a pair of value and display label. A value
            ' with no case in GetPropertyRuleName makes this call throw NotSupportedException.
            _View.PropertiesRules = [Enum].GetValues(GetType(Core.PropertyRule)).OfType(Of Core.PropertyRule).Select(Function(propertyRule)
                                                                                                                         Return New Tuple(Of Core.PropertyRule, String)(propertyRule, GetPropertyRuleName(propertyRule))
                                                                                                                     End Function).ToList
        End Sub

        Private Sub LoadSections()
            ' Generated sections and generated children of auto-grouping sections are hidden. Each
            ' remaining section is offered as its Id paired with its name resolved through the
            ' context.
            _View.Sections = _Context.Data.Sections.Where(Function(s) Not s.IsGenerated AndAlso Not s.IsGeneratedChildOfAutoGroupingSection).Select(Function(s) New KeyValuePair(Of Integer, String)(s.Id, s.GetName(_Context))).ToList
        End Sub

        Public Sub AddSection(ByVal sectionName As String)
            If String.IsNullOrEmpty(sectionName) Then Throw New ArgumentNullException("sectionName")
            ' The duplicate check ignores case, so an existing "Intro" blocks adding "intro".
            Dim newSection = _Context.Data.Sections.FirstOrDefault(Function(s) sectionName.ToLower.Equals(s.Name.ToLower))
            If Not newSection Is Nothing Then Throw New Core.DocBundleException(Core.DocBundleErrorCode.SECTION_NAME_EXIST)
            ' New sections always join the first bundle, and an empty Bundles list throws here.
            Dim bundle As Core.Bundle = _Context.Data.Bundles(0)
            ' The Id comes from GenerateId over the existing sections, so it is computed before
            ' the new section is inserted.
            newSection = New Core.Section() With {
                .Id = GenerateId(Of Core.Section)(_Context.Data.Sections),
                .Name = sectionName,
                .BundleId = bundle.Id}
            AddNewSection(newSection)
            ' Default settings with file name and location templates are appended only when no
            ' settings for this Id exist yet.
            Dim ss As Core.SectionSettings = _Context.Data.SectionSettings.FirstOrDefault(Function(s) s.SectionId.Equals(newSection.Id))
            If ss Is Nothing Then

                _Context.Data.SectionSettings.Insert(_Context.Data.SectionSettings.Count, New Core.SectionSettings() With {
                                                                                             .SectionId = newSection.Id,
                                                                                             .FileName = "|I#name|",
                                                                                             .Location = "|I#absolutedirectory|\PDF"})
            End If
            ' The list is reloaded before SectionId is set, so the view can find the new Id among
            ' its entries.
            LoadSections()
            _View.SectionId = newSection.Id
        End Sub

        Private Sub AddNewSection(ByVal newSection As Core.Section)
            ' Places the new section ahead of trailing generated sections. With both kinds of
            ' generated section present it goes two from the end (5 sections gives index 3), and
            ' with one kind it goes one from the end. Otherwise it is appended. The offsets treat
            ' those generated sections as the last entries of the list.
            If _Context.Data.Sections.Exists(Function(s) s.IsGenerated AndAlso Not s.IsAdvancedAddSettings) Then
                If _Context.Data.Sections.Exists(Function(s) s.IsGenerated AndAlso s.IsAdvancedAddSettings) Then
                    _Context.Data.Sections.Insert(_Context.Data.Sections.Count - 2, newSection)
                    Exit Sub
                End If
            End If
            If _Context.Data.Sections.Exists(Function(s) s.IsGenerated AndAlso Not s.IsAdvancedAddSettings) OrElse
                _Context.Data.Sections.Exists(Function(s) s.IsGenerated AndAlso s.IsAdvancedAddSettings) Then
                _Context.Data.Sections.Insert(_Context.Data.Sections.Count - 1, newSection)
                Exit Sub
            End If
            _Context.Data.Sections.Insert(_Context.Data.Sections.Count, newSection)
        End Sub


        Public Sub UpdateViewConditionFromView()

            Dim viewConditionProperty As System.Reflection.PropertyInfo
            Dim value As Object
            ' Copies values by name. Each Condition property that has a same-named property on
            ' IConditionView receives the view's value, and properties without a match stay
            ' untouched. GetProperty on an interface type finds only members declared on that
            ' interface itself, and a value whose type does not fit the Condition property makes
            ' SetValue throw.
            For Each conditionProperty In GetType(Core.Condition).GetProperties
                viewConditionProperty = GetType(View.IConditionView).GetProperty(conditionProperty.Name)
                If Not viewConditionProperty Is Nothing Then
                    value = viewConditionProperty.GetValue(_View, Nothing)
                    conditionProperty.SetValue(_View.Condition, value, Nothing)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns the translated label for a rule by looking up its message key. With no declared
        ''' return type, the result is typed Object.
        ''' </summary>
        Friend Function GetPropertyRuleName(ByVal propertyRule As Core.PropertyRule)
            Select Case propertyRule
                Case Core.PropertyRule.EQUALS
                    'Equals
                    Return _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg053", "", "", "", "", "", "")
                Case Core.PropertyRule.NOT_EQUALS
                    'Not equals
                    Return _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg054", "", "", "", "", "", "")
                Case Core.PropertyRule.CONTAINS
                    'Contains
                    Return _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg055", "", "", "", "", "", "")
                Case Core.PropertyRule.NOT_CONTAINS
                    'Not contains
                    Return _Shared.Standard.mcmyCAD.Traduction2("DocBundle.msg056", "", "", "", "", "", "")
                ' Any rule not listed, including enum members added later, raises
                ' NotSupportedException.
                Case Else
                    Throw New NotSupportedException
            End Select
        End Function

    End Class

End Namespace

' Translates the program's interface phrases and output-parameter captions between English and the
' languages offered in the Options menu. Translations come either from a prebuilt XML data set for
' a built-in language or from a sectioned text file for a user-specified language. The text file
' is parsed line by line into two keyed DataTables: one for general phrases keyed by group heading
' and English phrase, and one for output captions keyed by output group heading and English
' control name. BeginTranslation decides whether the tables must be rebuilt, then
' TranslateLanguageStrings rewrites the caption fields of the shared COMPDATA output-parameter
' arrays or puts their English values back. GetLangString serves single phrase lookups with
' placeholder substitution. A missing or unreadable language file shows a message and switches the
' language back to English.
Option Explicit On

Imports System.IO
Imports System.Text

''' <summary>
''' One instance holds the current and previous language and the loaded tables. The constructor
''' loads translations at once unless it is created in startup mode. UpdateLanguage is the entry
''' point for refreshing the language menu and reapplying a changed language.
''' </summary>
Friend Class CLanguage
    ''' <summary>
    ''' When set, GetLangString returns the trimmed English phrase and construction loads no tables,
    ''' so the instance can be used before any language file is available.
    ''' </summary>
    Private StartupFlag As Boolean
    ''' <summary>
    ''' Name of the user-specified language text file. GetLanguageFileName returns it unchanged for
    ''' language number 99, and UpdateLanguage enables the user language menu item only when this
    ''' name is non-empty and the file exists.
    ''' </summary>
    Friend UserFileName As String
    ''' <summary>
    ''' Controls whether the OutputLanguage setter records the old language in
    ''' mvarPrevOutputLanguage. UpdateLanguage clears it for a moment, so that re-assigning the same
    ''' language can keep the earlier previous value.
    ''' </summary>
    Friend SetPreviousLanguage As Boolean = True
    ''' <summary>
    ''' Language in effect before the last recorded change. TranslateLanguageStrings compares it
    ''' with the current language to know when captions must be put back to English.
    ''' </summary>
    Private mvarPrevOutputLanguage As languageNames = languageNames.English
    Private mvarOutputLanguage As languageNames = languageNames.English
    ''' <summary>
    ''' Raw lines of a language text file, filled by OpenLangFile and scanned by the two ReadAndAdd
    ''' methods. Lines are appended, so the list must be cleared before each reload.
    ''' </summary>
    Private LanguageFileFullContents As New List(Of String)
    ''' <summary>
    ''' Messages collected while parsing and applying translations, such as duplicate phrases or
    ''' malformed lines. The list is cleared when the tables are rebuilt and is written to the
    ''' console only in language debug mode.
    ''' </summary>
    Private Errors As New List(Of String)
    ''' <summary>
    ''' Holds both translation tables. BeginTranslation reads the name of its first table to decide
    ''' whether the loaded data belongs to the current language.
    ''' </summary>
    Private LanguageData As New DataSet
    ''' <summary>
    ''' General phrase table keyed by group heading and English phrase. Its columns are addressed by
    ''' position through TranslationTableColEnum.
    ''' </summary>
    Private LanguageTranslationTable As New DataTable
    ''' <summary>
    ''' Output caption table keyed by output group heading and English control name. Each row
    ''' carries the control name, header text, visual report text and description for one parameter.
    ''' </summary>
    Private OutputParameterTranslationTable As New DataTable

    ''' <summary>
    ''' Identifies the output parameter groups, which GetOutputParamGroupHeaderString turns into
    ''' file section headings and table keys. The load loops run from HeadingJct to
    ''' HeadingJctTransient, so HeadingInternalPipes must stay after that range; it is loaded
    ''' separately.
    ''' </summary>
    Friend Enum OutputParamHeadingEnum
        HeadingJct
        HeadingPmpSmry
        HeadingHexSmry
        HeadingValveSmry
        HeadingTankSmry
        HeadingCostReport
        HeadingPipe
        HeadingSlurry
        HeadingPipeSizing
        HeadingHTOutput
        HeadingPipeTransient
        HeadingForceSmry
        HeadingJctTransient
        HeadingInternalPipes

    End Enum


    ''' <summary>
    ''' Column positions of the phrase table, used as column indexes. The order here must match the
    ''' order in which InitializeTranslationTables adds the columns and in which they are stored in
    ''' the XML files.
    ''' </summary>
    Private Enum TranslationTableColEnum
        colLanguageGroup
        colEnglishPhrase
        colTranslatedPhrase

    End Enum

    ''' <summary>
    ''' Column positions of the output caption table, used as indexes when rows are read. The parser
    ''' builds each row in this same order: heading, English name, control name, header, visual
    ''' report, description.
    ''' </summary>
    Private Enum OutputParamTranslationTableColEnum
        colGroupHeading
        colEnglishPhrase
        colTranslatedOutputCtrlPhrase
        colTranslatedHeaderTextPhrase
        colTranslatedVisualReportPhrase
        colTranslatedDescriptionPhrase
    End Enum

    ''' <summary>
    ''' Exposed as Integer so callers can assign raw language numbers, such as the 0 used after a
    ''' failed load or the loop counter in ReadLanguageDATFileAndGenerateXML. Because the type is
    ''' Integer, OutputLanguage.ToString gives the number as text, and that text is what the tables
    ''' are named with.
    ''' </summary>
    Friend Property OutputLanguage() As Integer
        Get
            Return mvarOutputLanguage
        End Get
        Set(ByVal value As Integer)
            ' Recording the old value lets TranslateLanguageStrings detect a switch back to
            ' English. For example, going from French to English leaves previous French and
            ' current English, which triggers the restore.
            If SetPreviousLanguage Then
                mvarPrevOutputLanguage = mvarOutputLanguage
            End If
            mvarOutputLanguage = CType(value, languageNames)
        End Set
    End Property

    ''' <summary>
    ''' The message is looked up in the General group through the global LanguageObj. It tells the
    ''' user that a restart is needed for every language option to take effect.
    ''' </summary>
    Friend Sub GiveUpdateMessage()
        COMMON.ShowMessage(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "To have all language options implemented, you will need to restart AFT Arrow."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    ''' <summary>
    ''' The language is assigned through the property, so the previous language starts as English.
    ''' The startup flag must be stored before Class_Initialize_Renamed runs, because it decides
    ''' whether tables are loaded.
    ''' </summary>
    Friend Sub New(ByVal OutputLanguageIn As languageNames, Optional ByVal StartupFlagIn As Boolean = False, Optional ByVal UserFileNameIn As String = "")

        Me.OutputLanguage = CType(OutputLanguageIn, languageNames)
        Me.UserFileName = UserFileNameIn
        Me.StartupFlag = StartupFlagIn

        Class_Initialize_Renamed()

    End Sub


    Private Sub Class_Initialize_Renamed()

        ' In startup mode nothing is loaded and GetLangString serves English only.
        If Not StartupFlag Then
            BeginTranslation()
        End If

    End Sub

    ''' <summary>
    ''' Chooses whether the tables must be rebuilt before captions are reapplied. For a user
    ''' language, a phrase table already named with the current language number means the text file
    ''' was parsed before, so only the captions are reapplied. For an XML language, tables are
    ''' reloaded when none exist or when the first table carries another number; for example, tables
    ''' named "1" with the current language 3 force a reload.
    ''' </summary>
    Private Sub BeginTranslation()

        If OutputLanguage = languageNames.UserSpecified Then
            If LanguageTranslationTable.TableName <> OutputLanguage.ToString Then
                'Generate new tables because user specified new file
                InitializeTranslationTables()
                ' The tables are initialized before loading because LoadTranslationTables adds
                ' them to the data set, and the row parsers rely on the primary keys set there.
                TranslateLanguageStrings(True)
            Else
                TranslateLanguageStrings(False)
            End If
        ElseIf LanguageData.Tables.Count = 0 Then
            ' No tables means nothing has been loaded yet, including when the language is English.
            ' TranslateLanguageStrings then decides whether any load is needed.
            TranslateLanguageStrings(True)
        Else
            TranslateLanguageStrings(LanguageData.Tables(0).TableName <> OutputLanguage.ToString)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds both tables empty, with their columns and keys, before a user language file is
    ''' parsed. The data set is emptied first so the same table objects can be added to it again.
    ''' </summary>
    Private Sub InitializeTranslationTables()

        ' Errors from a previous parse would otherwise be reported again.
        Errors.Clear()

        'Create a table of phrase translations, including added colums
        '     for the group intended to help identify unique string
        LanguageData.Tables.Clear()

        'the language translation table
        LanguageTranslationTable.Clear()
        LanguageTranslationTable.PrimaryKey = New DataColumn() {Nothing}
        ' Columns are removed and added again so their positions match the column enums even when
        ' the table object is reused.
        LanguageTranslationTable.Columns.Clear()
        LanguageTranslationTable.Columns.Add(TranslationTableColEnum.colLanguageGroup)
        LanguageTranslationTable.Columns.Add(TranslationTableColEnum.colEnglishPhrase)
        LanguageTranslationTable.Columns.Add(TranslationTableColEnum.colTranslatedPhrase)
        ' Named with the language number as text. BeginTranslation compares this name to decide
        ' whether the user file needs parsing again.
        LanguageTranslationTable.TableName = OutputLanguage.ToString
        ' Case-sensitive, so phrases that differ only in capitals are separate keys and lookups
        ' must match case exactly.
        LanguageTranslationTable.CaseSensitive = True

        'the output parameter translation table
        OutputParameterTranslationTable.Clear()
        OutputParameterTranslationTable.PrimaryKey = New DataColumn() {Nothing}
        OutputParameterTranslationTable.Columns.Clear()
        OutputParameterTranslationTable.Columns.Add(OutputParamTranslationTableColEnum.colGroupHeading)
        OutputParameterTranslationTable.Columns.Add(OutputParamTranslationTableColEnum.colEnglishPhrase)
        OutputParameterTranslationTable.Columns.Add(OutputParamTranslationTableColEnum.colTranslatedOutputCtrlPhrase)
        OutputParameterTranslationTable.Columns.Add(OutputParamTranslationTableColEnum.colTranslatedHeaderTextPhrase)
        OutputParameterTranslationTable.Columns.Add(OutputParamTranslationTableColEnum.colTranslatedVisualReportPhrase)
        OutputParameterTranslationTable.Columns.Add(OutputParamTranslationTableColEnum.colTranslatedDescriptionPhrase)
        OutputParameterTranslationTable.TableName = "OutParams"
        OutputParameterTranslationTable.CaseSensitive = True

        ' Keys are set last because they need the columns just added. A duplicate key later makes
        ' Rows.Add throw ConstraintException, which the parsers report and skip.
        SetTranslationTablePrimaryKeys()

    End Sub

    ''' <summary>
    ''' Composite keys of group heading and English text make Rows.Find work. They also let the same
    ''' English phrase have different translations in different groups.
    ''' </summary>
    Private Sub SetTranslationTablePrimaryKeys()

        LanguageTranslationTable.PrimaryKey = New DataColumn() {LanguageTranslationTable.Columns(TranslationTableColEnum.colLanguageGroup),
                                                                LanguageTranslationTable.Columns(TranslationTableColEnum.colEnglishPhrase)}
        OutputParameterTranslationTable.PrimaryKey = New DataColumn() {OutputParameterTranslationTable.Columns(OutputParamTranslationTableColEnum.colGroupHeading),
                                                                       OutputParameterTranslationTable.Columns(OutputParamTranslationTableColEnum.colEnglishPhrase)}

    End Sub
    ''' <summary>
    ''' Looks up one phrase by group heading and English text. A missing row, or a translation
    ''' stored as the literal text NULL, falls back to the trimmed English phrase so untranslated
    ''' entries still show something. A found translation is returned as stored, and the text parser
    ''' has already trimmed it.
    ''' </summary>
    Private Function GetTranslatedPhrase(ByVal LanguageGroup As LangGroupEnum,
                                         ByVal EnglishPhrase As String) As String

        Dim DataRow As DataRow

        'Find the first field which should match the header enn
        DataRow = LanguageTranslationTable.Rows.Find(New Object() {GetLanguageGroupHeaderString(LanguageGroup),
                                                                   EnglishPhrase})
        If DataRow Is Nothing Then
            Return EnglishPhrase.Trim
        ElseIf DataRow(TranslationTableColEnum.colTranslatedPhrase) = "NULL" Then
            Return EnglishPhrase.Trim
        Else
            Return CStr(DataRow(TranslationTableColEnum.colTranslatedPhrase))
        End If

    End Function

    ''' <summary>
    ''' Main phrase lookup. After choosing English or a table lookup, each non-empty replacement
    ''' argument fills its four-letter marker; for example, "Pipe xxxx is closed" with XXReplace
    ''' "12" becomes "Pipe 12 is closed". An empty argument leaves its marker in place, and a
    ''' Nothing phrase returns an empty string.
    ''' </summary>
    Friend Function GetLangString(ByRef LangGroup As LangGroupEnum, ByRef EnglishPhrase As String, Optional ByRef XXReplace As String = "", Optional ByRef YYReplace As String = "", Optional ByRef ZZReplace As String = "", Optional ByRef AAReplace As String = "") As String

        Dim StringOut As String

        If EnglishPhrase Is Nothing Then Return ""
        ' Startup mode and English both bypass the tables, which may not be loaded in those
        ' states.
        If StartupFlag Then
            StringOut = EnglishPhrase.Trim
        ElseIf OutputLanguage = languageNames.English Then
            StringOut = EnglishPhrase.Trim
        Else
            'Assumes translation table present if a language is selected
            StringOut = GetTranslatedPhrase(LangGroup, EnglishPhrase.Trim)
        End If

        ' Replacements run in the order xxxx, yyyy, zzzz, aaaa, so a replacement value that
        ' contains a later marker is itself replaced.
        If Not String.IsNullOrEmpty(XXReplace) Then StringOut = StringOut.Replace("xxxx", XXReplace)
        If Not String.IsNullOrEmpty(YYReplace) Then StringOut = StringOut.Replace("yyyy", YYReplace)
        If Not String.IsNullOrEmpty(ZZReplace) Then StringOut = StringOut.Replace("zzzz", ZZReplace)
        If Not String.IsNullOrEmpty(AAReplace) Then StringOut = StringOut.Replace("aaaa", AAReplace)

        Return StringOut

    End Function

    ''' <summary>
    ''' Copies translated captions into a 1-based array of output parameters, elements 1 to
    ''' NumParamsInGroup. Each parameter's English control name is the lookup key under
    ''' GroupHeading. A found row sets control name, header, visual report text and description; a
    ''' missing row restores the English fields, so captions from an earlier language do not linger.
    ''' </summary>
    Private Sub SetOutputParameterGroupPhrases(ByVal GroupHeading As String,
                                               ByVal NumParamsInGroup As Integer,
                                               ByRef OutputParamGroup() As COutputParam,
                                               Optional ByVal JctReplaceString As String = "",
                                               Optional ByVal PipeHeaderText As Boolean = False)
        Dim ENGLISH_Phrase As String
        Dim PARAM_CONST As Integer
        Dim DataRow As DataRow
        Dim JctReplacePhrase As String

        ' The junction type is translated once, before the loop, and then replaces the jjjj marker
        ' in each translated description.
        If Not String.IsNullOrEmpty(JctReplaceString) Then
            JctReplacePhrase = GetLangString(LangGroupEnum.langgroupJCT_TYPE, JctReplaceString)
        End If

        For PARAM_CONST = 1 To NumParamsInGroup

            With OutputParamGroup(PARAM_CONST)
                ' Each parameter has its own Try, so one bad element or row only adds to Errors
                ' and the rest of the group is still translated.
                Try

                    ENGLISH_Phrase = .OutputCtrlNameENGLISH
                    'Find the first field which should match the header enn
                    DataRow = OutputParameterTranslationTable.Rows.Find(New Object() {GroupHeading, ENGLISH_Phrase})
                    If DataRow IsNot Nothing Then
                        .OutputCtrlName = CStr(DataRow(OutputParamTranslationTableColEnum.colTranslatedOutputCtrlPhrase))
                        ' Parameter 39 gets a direction suffix on a new line under the translated
                        ' header. The pipe group passes PipeHeaderText and gets "(Up, Down)" in
                        ' translated words; other groups get "(+ = In, - = Out)".
                        If PARAM_CONST = 39 Then 'PipeGraphBranchCtrl
                            If PipeHeaderText Then
                                .SetHeaderText(DataRow(OutputParamTranslationTableColEnum.colTranslatedHeaderTextPhrase) & vbNewLine & "(" &
                                               GetLangString(LangGroupEnum.langgroupGENERAL, "Up") & ", " &
                                               GetLangString(LangGroupEnum.langgroupGENERAL, "Down") & ")")
                            Else
                                .SetHeaderText(DataRow(OutputParamTranslationTableColEnum.colTranslatedHeaderTextPhrase) & vbNewLine & "(+ = " &
                                                GetLangString(LangGroupEnum.langgroupGENERAL, "In") & ", - = " &
                                               GetLangString(LangGroupEnum.langgroupGENERAL, "Out") & ")")
                            End If
                        Else
                            .SetHeaderText(DataRow(OutputParamTranslationTableColEnum.colTranslatedHeaderTextPhrase))

                        End If
                        .VRText = CStr(DataRow(OutputParamTranslationTableColEnum.colTranslatedVisualReportPhrase))
                        .Description = CStr(DataRow(OutputParamTranslationTableColEnum.colTranslatedDescriptionPhrase))
                        ' Only descriptions taken from the table get the substitution; the English
                        ' fallback branch keeps its text as stored.
                        If Not String.IsNullOrEmpty(JctReplaceString) Then .Description = .Description.Replace("jjjj", JctReplacePhrase)
                    Else
                        'set to ENGLISH
                        .OutputCtrlName = .OutputCtrlNameENGLISH
                        .SetHeaderText(.HeaderTextENGLISH)
                        .VRText = .VRTextENGLISH
                        .Description = .DescriptionTextENGLISH

                    End If
                Catch ex As Exception
                    Errors.Add(ex.ToString)
                End Try

            End With

        Next PARAM_CONST

    End Sub

    ''' <summary>
    ''' Does the same as SetOutputParameterGroupPhrases for the 29 internal pipe parameters under
    ''' the fixed heading "[Internal Pipes]". These rows are loaded with three phrases, so visual
    ''' report text is neither set nor restored here.
    ''' </summary>
    Private Sub SetOutputParameterInternalPipePhrases()
        Dim ENGLISH_Phrase As String
        Dim DataRow As DataRow

        For PARAM_CONST = 1 To 29

            With COMPDATA.PipeInternalParams(PARAM_CONST)
                Try

                    ENGLISH_Phrase = .OutputCtrlNameENGLISH
                    'Find the first field which should match the header enn
                    DataRow = OutputParameterTranslationTable.Rows.Find(New Object() {"[Internal Pipes]", ENGLISH_Phrase})
                    If DataRow IsNot Nothing Then
                        .OutputCtrlName = CStr(DataRow(OutputParamTranslationTableColEnum.colTranslatedOutputCtrlPhrase))
                        If PARAM_CONST = 39 Then
                            .SetHeaderText(DataRow(OutputParamTranslationTableColEnum.colTranslatedHeaderTextPhrase) & vbNewLine & "(" &
                                                GetLangString(LangGroupEnum.langgroupGENERAL, "Up") & ", " &
                                                GetLangString(LangGroupEnum.langgroupGENERAL, "Down") & ")")
                        Else
                            .SetHeaderText(DataRow(OutputParamTranslationTableColEnum.colTranslatedHeaderTextPhrase))
                        End If
                        .Description = CStr(DataRow(OutputParamTranslationTableColEnum.colTranslatedDescriptionPhrase))

                    Else
                        'set to ENGLISH
                        .OutputCtrlName = .OutputCtrlNameENGLISH
                        .SetHeaderText(.HeaderTextENGLISH)
                        .Description = .DescriptionTextENGLISH

                    End If
                Catch ex As Exception
                    Errors.Add(ex.ToString)
                End Try

            End With

        Next PARAM_CONST

    End Sub

    ''' <summary>
    ''' Translates one parameter of one group. It returns True only when a row was found and
    ''' applied. English, an unknown heading, a missing row or an exception all return False, the
    ''' last through Exit Function leaving the default value. Unlike the group method, a missing row
    ''' leaves the parameter's current captions untouched.
    ''' </summary>
    Friend Function SetOutputParameterGroupPhrasesForSingleParameter(ByVal GroupHeadingNumber As OutputParamHeadingEnum,
                                                                     ByVal ParamName As String,
                                                                     ByVal PARAM_CONST As Integer,
                                                                     ByRef OutputParamGroup() As COutputParam,
                                                                     Optional ByVal JctReplaceString As String = "",
                                                                     Optional ByVal PipeHeaderText As Boolean = False) As Boolean

        Dim GroupHeading As String
        Dim JctReplacePhrase As String
        Dim DataRow As DataRow

        If OutputLanguage = languageNames.English Then
            'no need to translate; English is stored
            Return False
        End If
        GroupHeading = GetOutputParamGroupHeaderString(GroupHeadingNumber)
        If String.IsNullOrEmpty(GroupHeading) Then
            Return False
        End If

        If Not String.IsNullOrEmpty(JctReplaceString) Then
            JctReplacePhrase = GetLangString(LangGroupEnum.langgroupJCT_TYPE, JctReplaceString)
        End If

        'the one parameter to translate
        With OutputParamGroup(PARAM_CONST)
            Try

                ' The lookup key is the English control name of the element at PARAM_CONST, so the
                ' value passed as ParamName does not affect the lookup.
                ParamName = .OutputCtrlNameENGLISH
                'Find the first field which should match the header enn
                DataRow = OutputParameterTranslationTable.Rows.Find(New Object() {GroupHeading, ParamName})
                If DataRow IsNot Nothing Then
                    .OutputCtrlName = CStr(DataRow(OutputParamTranslationTableColEnum.colTranslatedOutputCtrlPhrase))
                    If PARAM_CONST = 39 Then 'PipeGraphBranchCtrl
                        If PipeHeaderText Then
                            .SetHeaderText(DataRow(OutputParamTranslationTableColEnum.colTranslatedHeaderTextPhrase) & vbNewLine & "(" &
                                           GetLangString(LangGroupEnum.langgroupGENERAL, "Up") & ", " &
                                           GetLangString(LangGroupEnum.langgroupGENERAL, "Down") & ")")
                        Else
                            .SetHeaderText(DataRow(OutputParamTranslationTableColEnum.colTranslatedHeaderTextPhrase) & vbNewLine & "(+ = " &
                                            GetLangString(LangGroupEnum.langgroupGENERAL, "In") & ", - = " &
                                           GetLangString(LangGroupEnum.langgroupGENERAL, "Out") & ")")
                        End If
                    Else
                        .SetHeaderText(DataRow(OutputParamTranslationTableColEnum.colTranslatedHeaderTextPhrase))
                    End If

                    .VRText = CStr(DataRow(OutputParamTranslationTableColEnum.colTranslatedVisualReportPhrase))
                    .Description = CStr(DataRow(OutputParamTranslationTableColEnum.colTranslatedDescriptionPhrase))
                    If Not String.IsNullOrEmpty(JctReplaceString) Then
                        .Description = .Description.Replace("jjjj", JctReplacePhrase)

                    End If
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Errors.Add(ex.ToString)
                Exit Function
            End Try

        End With

    End Function
    ''' <summary>
    ''' Applies or removes translations on the shared COMPDATA arrays. Switching to English from
    ''' another language restores English captions, and staying in English does nothing. For any
    ''' other language the tables are loaded first when requested, then each group is translated;
    ''' the element counts here must match the array sizes and the loops in
    ''' RestoreOutputParametersToEnglish.
    ''' </summary>
    Private Sub TranslateLanguageStrings(ByVal CallLoadTranslationTables As Boolean)
        'it should do the following:
        '   1) check that the language files exists.  If is does...there is no need to generate a phrase translation table
        '   2) If the file exists,
        '       a)  if the language has already been set, there is no need to generate a file translation table
        '       b) if the langauge has not been set, it should generate a translation table for that language
        '       c) it should pass this table to all calls to GetLangPhrase
        '   3) If the disk file does not exist OR there is no path given in the REGISTRY ... Then it is assumed no language translation is desired and 'English' should be returned
        If mvarOutputLanguage = languageNames.English And (Not mvarPrevOutputLanguage = languageNames.English) Then
            RestoreOutputParametersToEnglish()
        ElseIf mvarOutputLanguage <> languageNames.English Then

            If CallLoadTranslationTables Then
                Dim LanguageTableLoadSuccess As Boolean = LoadTranslationTables() 'Needed to load IF it has not been loaded OR language change OR  loaded but not for the current language
                ' A failed load leaves no usable table. The language number is reset and all
                ' captions go back to English before leaving, rather than translating against
                ' empty tables.
                If Not LanguageTableLoadSuccess Then
                    'reset langauge to 0 because we aren't successful
                    OutputLanguage = 0
                    RestoreOutputParametersToEnglish()
                    Exit Sub
                End If
            End If

            ' Junction output has no junction-type substitution, while the pump and tank summaries
            ' pass a type name that fills the jjjj marker in their descriptions.
            SetOutputParameterGroupPhrases(GetOutputParamGroupHeaderString(OutputParamHeadingEnum.HeadingJct), 66, COMPDATA.JctOutputParams)
            SetOutputParameterGroupPhrases(GetOutputParamGroupHeaderString(OutputParamHeadingEnum.HeadingPmpSmry), 47, COMPDATA.PumpSumOutputParams, "Compressor/Fan")
            SetOutputParameterGroupPhrases(GetOutputParamGroupHeaderString(OutputParamHeadingEnum.HeadingHexSmry), 22, COMPDATA.HexSumOutputParams)
            SetOutputParameterGroupPhrases(GetOutputParamGroupHeaderString(OutputParamHeadingEnum.HeadingValveSmry), 24, COMPDATA.ValveSumOutputParams)
            SetOutputParameterGroupPhrases(GetOutputParamGroupHeaderString(OutputParamHeadingEnum.HeadingTankSmry), 14, COMPDATA.TankSumOutputParams, "Tank")
            SetOutputParameterGroupPhrases(GetOutputParamGroupHeaderString(OutputParamHeadingEnum.HeadingCostReport), 23, COMPDATA.CostReportOutputParams)
            ' Only the pipe group asks for the Up/Down form of the parameter 39 header.
            SetOutputParameterGroupPhrases(GetOutputParamGroupHeaderString(OutputParamHeadingEnum.HeadingPipe), 172, COMPDATA.PipeOutputParams, , True)
            SetOutputParameterGroupPhrases(GetOutputParamGroupHeaderString(OutputParamHeadingEnum.HeadingPipeSizing), 19, COMPDATA.PipeOptOutputParams)
            SetOutputParameterGroupPhrases(GetOutputParamGroupHeaderString(OutputParamHeadingEnum.HeadingHTOutput), 30, COMPDATA.PipeHTOutputParams)
            ' Internal pipe parameters are handled last by their own method, because their rows
            ' hold three phrases.
            SetOutputParameterInternalPipePhrases()

        End If

    End Sub

    ''' <summary>
    ''' Copies each parameter's stored English fields back into its displayed fields for every group
    ''' that TranslateLanguageStrings translates. Internal pipe parameters have no visual report
    ''' text to restore.
    ''' </summary>
    Private Sub RestoreOutputParametersToEnglish()

        'Restore output parameters to English
        Dim PARAM_CONST As Integer

        ' Each loop bound equals the element count passed to SetOutputParameterGroupPhrases, for
        ' example 172 pipe parameters. Changing an array size means changing both places.
        For PARAM_CONST = 1 To 172
            With COMPDATA.PipeOutputParams(PARAM_CONST)
                .OutputCtrlName = .OutputCtrlNameENGLISH
                .SetHeaderText(.HeaderTextENGLISH)
                .VRText = .VRTextENGLISH
                .Description = .DescriptionTextENGLISH
            End With
        Next

        For PARAM_CONST = 1 To 66
            With COMPDATA.JctOutputParams(PARAM_CONST)
                .OutputCtrlName = .OutputCtrlNameENGLISH
                .SetHeaderText(.HeaderTextENGLISH)
                .VRText = .VRTextENGLISH
                .Description = .DescriptionTextENGLISH
            End With
        Next

        For PARAM_CONST = 1 To 47
            With COMPDATA.PumpSumOutputParams(PARAM_CONST)
                .OutputCtrlName = .OutputCtrlNameENGLISH
                .SetHeaderText(.HeaderTextENGLISH)
                .VRText = .VRTextENGLISH
                .Description = .DescriptionTextENGLISH
            End With
        Next

        For PARAM_CONST = 1 To 22
            With COMPDATA.HexSumOutputParams(PARAM_CONST)
                .OutputCtrlName = .OutputCtrlNameENGLISH
                .SetHeaderText(.HeaderTextENGLISH)
                .VRText = .VRTextENGLISH
                .Description = .DescriptionTextENGLISH
            End With
        Next

        For PARAM_CONST = 1 To 24
            With COMPDATA.ValveSumOutputParams(PARAM_CONST)
                .OutputCtrlName = .OutputCtrlNameENGLISH
                .SetHeaderText(.HeaderTextENGLISH)
                .VRText = .VRTextENGLISH
                .Description = .DescriptionTextENGLISH
            End With
        Next

        For PARAM_CONST = 1 To 14
            With COMPDATA.TankSumOutputParams(PARAM_CONST)
                .OutputCtrlName = .OutputCtrlNameENGLISH
                .SetHeaderText(.HeaderTextENGLISH)
                .VRText = .VRTextENGLISH
                .Description = .DescriptionTextENGLISH
            End With
        Next

        For PARAM_CONST = 1 To 19
            With COMPDATA.PipeOptOutputParams(PARAM_CONST)
                .OutputCtrlName = .OutputCtrlNameENGLISH
                .SetHeaderText(.HeaderTextENGLISH)
                .VRText = .VRTextENGLISH
                .Description = .DescriptionTextENGLISH
            End With
        Next

        For PARAM_CONST = 1 To 23
            With COMPDATA.CostReportOutputParams(PARAM_CONST)
                .OutputCtrlName = .OutputCtrlNameENGLISH
                .SetHeaderText(.HeaderTextENGLISH)
                .VRText = .VRTextENGLISH
                .Description = .DescriptionTextENGLISH
            End With
        Next

        For PARAM_CONST = 1 To 30
            With COMPDATA.PipeHTOutputParams(PARAM_CONST)
                .OutputCtrlName = .OutputCtrlNameENGLISH
                .SetHeaderText(.HeaderTextENGLISH)
                .VRText = .VRTextENGLISH
                .Description = .DescriptionTextENGLISH
            End With
        Next

        For PARAM_CONST = 1 To 29
            With COMPDATA.PipeInternalParams(PARAM_CONST)
                .OutputCtrlName = .OutputCtrlNameENGLISH
                .SetHeaderText(.HeaderTextENGLISH)
                .Description = .DescriptionTextENGLISH
            End With
        Next

    End Sub


    ''' <summary>
    ''' Fills the translation tables for the current language and reports success. A user language
    ''' is parsed from its text file section by section; any other language is read from its
    ''' prebuilt XML file. A missing file or a failed parse returns False, so the caller falls back
    ''' to English.
    ''' </summary>
    Private Function LoadTranslationTables() As Boolean

        Dim ErrLocation As String

        'If data translation table is not generated for the current language, initialize and 
        '      create a translation table
        If OutputLanguage = languageNames.UserSpecified Then

            ' OpenLangFile appends to this list, so it is cleared to avoid mixing in lines from an
            ' earlier file.
            LanguageFileFullContents.Clear()
            OpenLangFile(ErrLocation)

            ' OpenLangFile clears ErrLocation only after reading at least one line. An empty,
            ' missing or unreadable file therefore stops here.
            If Not String.IsNullOrEmpty(ErrLocation) Then
                Return False
            End If

            ' Walks the group enum values up to 26. Values without a heading map to an empty
            ' string and are skipped, so gaps in the enum do no harm.
            For I As LangGroupEnum = LangGroupEnum.langgroupCONSTRAINTS To CType(26, LangGroupEnum)
                Dim Heading As String = GetLanguageGroupHeaderString(I)
                If Not String.IsNullOrEmpty(Heading) Then
                    ReadAndAddPhraseTranslationsForGroup(Heading, I)
                End If
            Next I

            ' HeadingInternalPipes lies after HeadingJctTransient, so it is outside this loop and
            ' is read below with three phrases per line.
            For J As CLanguage.OutputParamHeadingEnum = CLanguage.OutputParamHeadingEnum.HeadingJct To CLanguage.OutputParamHeadingEnum.HeadingJctTransient
                Dim GroupHeading As String = GetOutputParamGroupHeaderString(J)
                If Not String.IsNullOrEmpty(GroupHeading) Then
                    ReadAndAddOutputPhraseTranslationsForGroup(GroupHeading)
                End If
            Next J

            ReadAndAddOutputPhraseTranslationsForGroup("[Internal Pipes]", 3)

            ' BeginTranslation later counts and names these tables in the data set.
            ' InitializeTranslationTables removed them beforehand, so adding them again does not
            ' clash.
            LanguageData.Tables.Add(LanguageTranslationTable)
            LanguageData.Tables.Add(OutputParameterTranslationTable)
            If GeneralDebugFlag = gendebugEnum.gendebugLanguage Then
                'print error list
                For Each Err As String In Errors
                    Console.WriteLine(Err)
                Next
            End If
            ' A missing section heading calls FileReadErrorEncountered, which switches the
            ' language to English. This check turns that into a failed load even though the file
            ' itself was read.
            If OutputLanguage <> languageNames.UserSpecified Then Return False
            Return True
        Else
            Dim ErrLoc As String
            ErrLoc = "Reading" & GetLanguageFileName(OutputLanguage, ".xml")
            ' A new data set replaces the old one so ReadXml does not merge into tables from
            ' another language.
            LanguageData = New DataSet
            If CommonFiles.FileExists(CommonFiles.BuildFilePath(GetLanguageFileName(OutputLanguage, ".xml"), 1, 0)) Then
                LanguageData.ReadXml(CommonFiles.BuildFilePath(GetLanguageFileName(OutputLanguage, ".xml"), 1, 0))
                ' The first and second tables must be the phrase table and the output table, in
                ' the order ReadLanguageDATFileAndGenerateXML adds them before writing.
                LanguageTranslationTable = LanguageData.Tables(0)
                ' WriteXml in ReadLanguageDATFileAndGenerateXML uses the default mode, which
                ' writes no schema. ReadXml therefore restores neither case sensitivity nor
                ' primary keys, and they are set again here; without the keys, Rows.Find would
                ' fail.
                LanguageTranslationTable.CaseSensitive = True
                ' Renaming the table to the language number lets BeginTranslation recognise the
                ' loaded language next time.
                LanguageTranslationTable.TableName = OutputLanguage.ToString
                OutputParameterTranslationTable = LanguageData.Tables(1)
                OutputParameterTranslationTable.CaseSensitive = True
                SetTranslationTablePrimaryKeys()

                Return True
            Else
                ' The message names the missing XML file and forces English. Returning False then
                ' makes the caller restore English captions.
                FileReadErrorEncountered("Loading " & CommonFiles.BuildFilePath(GetLanguageFileName(OutputLanguage, ".xml"), 1, 0), True)
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Refreshes the language menu from the files present, settles the current language, reapplies
    ''' translations and, when asked, refreshes menu text. Each built-in language item is enabled
    ''' only if its XML file exists. Every item is unchecked before the current language is checked,
    ''' and the status bar text is saved and restored around the work.
    ''' </summary>
    Friend Sub UpdateLanguage(Optional ByVal ResetMenus As Boolean = True, Optional ByVal SuppressSetPreviousLanguage As Boolean = False)
        Dim FileName As String
        Dim FileSuccess As Boolean
        Dim FileNum As Integer

        Dim SaveStatusBarText As String
        Dim LangFileName As String

        SaveStatusBarText = FORMMDI.GetCurrentStatusBarText
        FORMMDI.displayStatus("Updating Language Information")

        'always set may need to add a language file if it exists to the first tblOptionsLanguage menu? yes
        FORMMenus.tb_Options_language_English.Enabled = True
        FORMMenus.tb_Options_language_English.Checked = False


        ' File numbers and names follow the same order as GetLanguageFileName; for example, 3 is
        ' the German file. Adding a language means extending both Select blocks and that method.
        For FileNum = 1 To 7
            Select Case FileNum
                Case 1
                    LangFileName = "FRENCH.XML"

                Case 2
                    LangFileName = "SPANISH LATIN.XML"

                Case 3
                    LangFileName = "GERMAN.XML"

                Case 4
                    LangFileName = "ITALIAN.XML"

                Case 5
                    LangFileName = "PORTUGUESE.XML"

                Case 6
                    LangFileName = "CHINESE.XML"

                Case 7
                    LangFileName = "SPANISH IBERIAN.XML"

            End Select
            FileName = CommonFiles.BuildFilePath(LangFileName, 1, 0)
            FileSuccess = CommonFiles.FileExists(FileName)
            Select Case FileNum
                Case 1
                    FORMMenus.tb_Options_language_French.Enabled = FileSuccess
                    FORMMenus.tb_Options_language_French.Checked = False
                Case 2
                    FORMMenus.tb_Options_language_Spanish.Enabled = FileSuccess
                    FORMMenus.tb_Options_language_Spanish.Checked = False
                Case 3
                    FORMMenus.tb_Options_language_German.Enabled = FileSuccess
                    FORMMenus.tb_Options_language_German.Checked = False
                Case 4
                    FORMMenus.tb_Options_language_Italian.Enabled = FileSuccess
                    FORMMenus.tb_Options_language_Italian.Checked = False
                Case 5
                    FORMMenus.tb_Options_language_Portuguese.Enabled = FileSuccess
                    FORMMenus.tb_Options_language_Portuguese.Checked = False
                Case 6
                    FORMMenus.tb_Options_language_Chinese.Enabled = FileSuccess
                    FORMMenus.tb_Options_language_Chinese.Checked = False
                Case 7
                    FORMMenus.tb_options_language_SpanishIberian.Enabled = FileSuccess
                    FORMMenus.tb_options_language_SpanishIberian.Checked = False

            End Select
        Next FileNum

        'Reset everything
        FORMMenus.tb_Options_language_UserSpecified.Checked = False
        FORMMenus.tb_Options_language_UserSpecified.Enabled = False
        'Checks if an user language can be used.  If it cannot be used, a boolean is still set to ensure that
        '   the look up table is blanked
        If Not String.IsNullOrEmpty(UserFileName) Then
            If CommonFiles.FileExists(CommonFiles.BuildFilePath(UserFileName, 1, 0)) Then

                FORMMenus.tb_Options_language_UserSpecified.Enabled = True
                FORMMenus.tb_Options_language_UserSpecified.Text = GetUserLanguage()
                FORMMenus.tb_Options_language_UserSpecified.Checked = False

            Else
                OutputLanguage = languageNames.English
            End If

        ElseIf mvarOutputLanguage = languageNames.UserSpecified Then
            OutputLanguage = languageNames.English
        ElseIf OutputLanguage = languageNames.UserSpecified Then
            OutputLanguage = languageNames.English
        Else
            ' The current language is assigned to itself only to update the previous language.
            ' Normally previous becomes equal to current, so TranslateLanguageStrings sees no
            ' switch. With SuppressSetPreviousLanguage, the previous value recorded by the
            ' caller's own change is kept; for example, previous French and current English still
            ' trigger the restore to English.
            SetPreviousLanguage = Not SuppressSetPreviousLanguage
            OutputLanguage = CType(mvarOutputLanguage, languageNames)
            ' Restored so later assignments record the previous language again.
            SetPreviousLanguage = True
        End If

        ' The checked item is chosen after the fallbacks above, so it shows the language that will
        ' actually be applied.
        If mvarOutputLanguage = languageNames.UserSpecified Then
            FORMMenus.tb_Options_language_UserSpecified.Checked = True
        Else
            Select Case mvarOutputLanguage
                Case languageNames.English
                    FORMMenus.tb_Options_language_English.Checked = True
                Case languageNames.French
                    FORMMenus.tb_Options_language_French.Checked = True
                Case languageNames.Spanish
                    FORMMenus.tb_Options_language_Spanish.Checked = True
                Case languageNames.German
                    FORMMenus.tb_Options_language_German.Checked = True
                Case languageNames.Italian
                    FORMMenus.tb_Options_language_Italian.Checked = True
                Case languageNames.Portuguese
                    FORMMenus.tb_Options_language_Portuguese.Checked = True
                Case languageNames.Chinese
                    FORMMenus.tb_Options_language_Chinese.Checked = True
                Case languageNames.SpanishIberian
                    FORMMenus.tb_options_language_SpanishIberian.Checked = True
            End Select
        End If

        ' Loads or reuses tables and reapplies output captions for the language settled above.
        BeginTranslation()

        If ResetMenus Then FORMMDI.UpdateMenuTextAndLanguage()

        FORMMDI.displayStatus(SaveStatusBarText)

    End Sub

    ''' <summary>
    ''' Reads the display name of a user language from the "[Language Info]" section of the user
    ''' file. It falls back to "User" when the section or its Language entry is missing, and removes
    ''' surrounding quotes from the value.
    ''' </summary>
    Friend Function GetUserLanguage() As String
        Dim ErrLocation As String
        Dim TempString As String
        Dim StartPos As Integer
        Dim LinePos As Integer
        Dim EndPos As Integer
        Dim Result As String
        Const DefaultName As String = "User"
        ErrLocation = "Opening user language file"
        Dim FileNumber As Integer = newFreeFile()
        ' Opened for input in shared mode through a numbered file handle; both return paths close
        ' it.
        Dim FileName As String = NewFileOpen(FileNumber, UserFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, Nothing)  ' Open file.

        'Validate user specified language file version and the existence of "[Language Info]" header
        NEWLoadHeadingData(FileNumber, "[Language Info]", EndPos, False, False, True)
        ' EndPos stays zero when the heading search does not find the section.
        If EndPos = 0 Then
            'The header was not found
            ErrLocation = "Can't find [Language Info] language heading"
        Else
            StartPos = 0
            Result = "User"
            GetInputLine("Language", LinePos, TempString, ErrLocation)
            ' A LinePos above zero means the Language entry was found and TempString holds its
            ' value; otherwise the default set just above stays.
            If LinePos > 0 Then Result = TempString.Trim
            'Valid user language.  The name of this will be contained in DataButton
            Result = CommonStrings.StripQuotes(Result)
            NewFileClose(FileNumber, Nothing, Nothing, Nothing, Nothing)
            Return Result
        End If
        Result = DefaultName
        'Communicate to user that file is not a language file and exit subroutine
        FileClose(FileNumber)
        Return Result
    End Function


    ''' <summary>
    ''' Reads the whole text file for the current language into LanguageFileFullContents.
    ''' ErrLocation starts non-empty and is cleared only when the file has at least one line, so the
    ''' caller treats English, a missing file, an empty file and a read failure alike as errors.
    ''' Missing and unreadable files also show a message and switch to English.
    ''' </summary>
    Private Sub OpenLangFile(ByRef ErrLocation As String)

        ErrLocation = "Opening user language file"
        Dim FileNumber As Integer = newFreeFile()
        Dim FileName As String  ' Open file.

        '  Verify the language file can be found
        If mvarOutputLanguage = languageNames.English Then
            'Return empty file contents
            Exit Sub
        Else
            ' For language number 99 this yields UserFileName unchanged; built-in languages get
            ' their name with the .DAT extension.
            FileName = GetLanguageFileName(mvarOutputLanguage, ".DAT")
            FileName = CommonFiles.BuildFilePath(FileName, 1, 0)
            If CommonFiles.FileExists(FileName) Then
                Try
                    'Open File using vb.net file system object for better reading and writing capabilities
                    Dim FileData() As String = System.IO.File.ReadAllLines(FileName)
                    If FileData.Length > 0 Then
                        ErrLocation = ""
                        'Parse out available group file data
                        For I As Integer = 0 To FileData.Length - 1
                            LanguageFileFullContents.Add(FileData(I))
                        Next
                    End If
                Catch ex As Exception
                    FileReadErrorEncountered(ErrLocation)
                    OutputLanguage = languageNames.English
                End Try
            Else
                FileReadErrorEncountered(ErrLocation)
                OutputLanguage = languageNames.English

            End If
        End If

    End Sub

    ''' <summary>
    ''' Parses one general section of a user file into the phrase table. The section starts at the
    ''' first line exactly equal to Heading and runs until the next line starting with "[" or the
    ''' end of file. Each line is split at its first "=" into trimmed English and translated text;
    ''' for example, " Open = Ouvrir " adds ("[General]", "Open", "Ouvrir"). Blank lines and lines
    ''' without "=" are skipped.
    ''' </summary>
    Private Sub ReadAndAddPhraseTranslationsForGroup(ByRef Heading As String, ByVal LangGroup As LangGroupEnum)

        Dim IndexEqual As Integer
        ' The match is on the whole line, so a heading with extra spaces or other capitals is not
        ' found and the section is reported missing.
        If LanguageFileFullContents.Contains(Heading) Then
            'Pick up translations for all associated parameters until end of file or beginning of this new 'Heading'
            Dim FileLoc As Integer = LanguageFileFullContents.IndexOf(Heading) + 1

            While FileLoc < LanguageFileFullContents.Count AndAlso Not LanguageFileFullContents(FileLoc).StartsWith("[")
                'Ensure not an empty line
                If String.IsNullOrWhiteSpace(LanguageFileFullContents(FileLoc)) Then
                    FileLoc += 1
                    Continue While
                End If

                'get rid of extra spaces and eliminate return line character
                IndexEqual = LanguageFileFullContents(FileLoc).IndexOf("=")
                If IndexEqual < 0 Then
                Else
                    Try
                        LanguageTranslationTable.Rows.Add(New Object() {GetLanguageGroupHeaderString(LangGroup),
                                                                        LanguageFileFullContents(FileLoc).Substring(0, IndexEqual).Trim,
                                                                        LanguageFileFullContents(FileLoc).Substring(IndexEqual + 1).Trim})
                    Catch ex As Exception
                        ' A repeated English phrase in the same group violates the primary key.
                        ' The later line is skipped and the first translation is kept.
                        If TypeOf ex Is ConstraintException Then
                            Errors.Add("Language Translation Error - '" & LanguageFileFullContents(FileLoc).Substring(0, IndexEqual).Trim & "' (" & Heading & "): Phrase already translated. Please delete the duplicate from " & GetLanguageFileName(CInt(mvarOutputLanguage), ".DAT") & ". Phrase will be skipped and translation will resume...")
                        Else
                            Errors.Add(ex.Message)
                        End If

                    End Try
                End If
                FileLoc += 1
            End While
        Else
            'Print error message because language file is corrupted. Use as debug
            Dim ErrMsg As String = "Can't find " & Heading & " language file heading"
            ' A missing section shows a message and switches the language to English, which
            ' LoadTranslationTables then treats as a failed load.
            FileReadErrorEncountered(ErrMsg)
        End If

    End Sub

    ''' <summary>
    ''' Parses one output section into the caption table. The right side of each "=" is split on
    ''' commas into NumExpectedTranlsatedPhrases fields. Four fields fill control name, header,
    ''' visual report and description; three fill the same with the placeholder "Dummy" for visual
    ''' report; two fill only control name and header. Fewer fields than expected is recorded as an
    ''' error and the line is skipped.
    ''' </summary>
    Private Sub ReadAndAddOutputPhraseTranslationsForGroup(ByVal Heading As String, Optional NumExpectedTranlsatedPhrases As Integer = 4)

        Dim IndexEqual As Integer

        Dim HeaderKey As String = ""
        Dim DataArray() As String
        IndexEqual = -1
        If LanguageFileFullContents.Contains(Heading) Then
            'Pick up translations for all associated parameters until end of file or beginning of this new 'Heading'
            Dim FileLoc As Integer = LanguageFileFullContents.IndexOf(Heading) + 1

            'Ensure END of File or beginning of next heading
            While FileLoc < LanguageFileFullContents.Count AndAlso Not LanguageFileFullContents(FileLoc).StartsWith("[")
                'Ensure not an empty line
                If String.IsNullOrWhiteSpace(LanguageFileFullContents(FileLoc)) Then
                    FileLoc += 1
                    Continue While
                End If
                'Begin reading and adding a translated phrase

                'get rid of extra spaces and eliminate return line character
                IndexEqual = LanguageFileFullContents(FileLoc).IndexOf("=")
                If IndexEqual < 0 Then
                Else
                    Try
                        'Take apart string and find the number of elements
                        HeaderKey = LanguageFileFullContents(FileLoc).Substring(0, IndexEqual).Trim
                        ' Splitting on every comma means only the last expected field can itself
                        ' contain commas.
                        DataArray = LanguageFileFullContents(FileLoc).Substring(IndexEqual + 1).Split(","c)
                        ' The thrown message begins with the text that the Catch below tests for,
                        ' so it is recorded exactly as written.
                        If DataArray.Length < NumExpectedTranlsatedPhrases Then Throw New Exception("Language Translation Error - '" & HeaderKey & "' (" & Heading & "): Invalid number of phrases on translated (right) side. There should be exactly " & NumExpectedTranlsatedPhrases & " comma(s) to the right of the '='. Phrase will be skipped and translation will resume...")
                        ' Surplus fields are joined back into the last one. For example, with four
                        ' expected, "V=A,B,C,D,E" gives the description "D, E".
                        If DataArray.Length > NumExpectedTranlsatedPhrases Then
                            For J As Integer = NumExpectedTranlsatedPhrases To DataArray.Length - 1
                                'ADD all parts together and overwrite last element
                                DataArray(NumExpectedTranlsatedPhrases - 1) = DataArray(NumExpectedTranlsatedPhrases - 1) & ", " & DataArray(J)
                            Next
                        End If
                        If NumExpectedTranlsatedPhrases = 4 Then
                            OutputParameterTranslationTable.Rows.Add(New Object() {Heading, HeaderKey, DataArray(0).Trim, DataArray(1).Trim, DataArray(2).Trim, DataArray(3).Trim})
                        ElseIf NumExpectedTranlsatedPhrases = 3 Then
                            OutputParameterTranslationTable.Rows.Add(New Object() {Heading, HeaderKey, DataArray(0).Trim, DataArray(1).Trim, "Dummy", DataArray(2).Trim})
                        ElseIf NumExpectedTranlsatedPhrases = 2 Then
                            OutputParameterTranslationTable.Rows.Add(New Object() {Heading, HeaderKey, DataArray(0).Trim, DataArray(1).Trim, "Dummy", "Dummy"})
                        End If

                    Catch ex As Exception
                        ' Duplicate English names within the same output heading break the primary
                        ' key; the later line is skipped.
                        If TypeOf ex Is ConstraintException Then
                            Errors.Add("Language Translation Error - '" & LanguageFileFullContents(FileLoc).Substring(0, IndexEqual).Trim & "' (" & Heading & "): Phrase already translated. Please delete the duplicate from " & GetLanguageFileName(CInt(mvarOutputLanguage), ".DAT") & ". Phrase will be skipped and translation will resume...")
                        ElseIf ex.Message.StartsWith("Language Translation Error - '" & LanguageFileFullContents(FileLoc).Substring(0, IndexEqual).Trim & "' (" & Heading & "): Invalid number") = True Then
                            'Communicate the Error Message that is currently named
                            Errors.Add(ex.Message)
                        Else
                            Errors.Add(ex.Message)
                        End If

                    End Try
                End If
                FileLoc += 1
            End While
        Else
            'Print error message because language file is corrupted. Use as debug
            Dim ErrMsg As String = "Can't find " & Heading & " language file heading"
            FileReadErrorEncountered(ErrMsg)
        End If

    End Sub

    ''' <summary>
    ''' Shows one message naming the language file being read: the XML name when FileNotFound is
    ''' set, the text file name otherwise. It then forces English. Missing files, read failures and
    ''' missing sections all pass through here, which is why such a failure ends with English
    ''' selected.
    ''' </summary>
    Private Sub FileReadErrorEncountered(ByVal ErrLocation As String, Optional ByVal FileNotFound As Boolean = False)

        Dim MsgBoxStringBuilder As New StringBuilder

        If FileNotFound Then
            ' The file name comes from mvarOutputLanguage, so the message must be built before the
            ' language is reset below.
            MsgBoxStringBuilder.Append("The following file was not found in the application directory: '").Append(GetLanguageFileName(CInt(mvarOutputLanguage), ".XML")).AppendLine("'")
            MsgBoxStringBuilder.Append("While ").AppendLine(ErrLocation)
            MsgBoxStringBuilder.AppendLine("English will be used.")
        Else
            MsgBoxStringBuilder.Append("The following error occurred reading the file '").Append(GetLanguageFileName(CInt(mvarOutputLanguage), ".DAT")).AppendLine("'")
            MsgBoxStringBuilder.Append("While ").AppendLine(ErrLocation)
            MsgBoxStringBuilder.AppendLine("English will be used.")
        End If
        COMMON.ShowMessage(MsgBoxStringBuilder, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        OutputLanguage = languageNames.English
    End Sub

    ''' <summary>
    ''' Maps a phrase group to its section heading, used both to find the section in a user file and
    ''' as the group key in the phrase table. Groups without a heading return an empty string: the
    ''' load loop skips them and lookups find no row, so their phrases stay English.
    ''' </summary>
    Private Function GetLanguageGroupHeaderString(ByVal LanguageGroup As LangGroupEnum) As String

        'Returns the translated phrase
        Dim HeadingString As String
        Select Case LanguageGroup
            Case LangGroupEnum.langgroupCONSTRAINTS
                HeadingString = "[Constraints]"
            Case LangGroupEnum.langgroupCOST_INFO
                HeadingString = "[Cost Info]"
            Case LangGroupEnum.langgroupGENERAL
                HeadingString = "[General]"
            Case LangGroupEnum.langgroupGRAPH_INFO
                HeadingString = "[Graph Info]"
            Case LangGroupEnum.langgroupHEX_INFO
                HeadingString = "[Hex Info]"
            Case LangGroupEnum.langgroupJCT_STATUS
                HeadingString = "[Junction Status]"
            Case LangGroupEnum.langgroupJCT_TYPE
                HeadingString = "[Junction Type]"
            Case LangGroupEnum.langgroupOPTIMIZATION
                HeadingString = "[Sizing]"    'language files aren't changed until new language files are created
            Case LangGroupEnum.langgroupOVERALL_VALUES
                HeadingString = "[Overall Values]"
            Case LangGroupEnum.langgroupPIPE_SPECS
                HeadingString = "[Pipe Specs]"
            Case LangGroupEnum.langgroupPUMP_INFO
                HeadingString = "[Pump Info]"
            Case LangGroupEnum.langgroupSOLUTION_INFO
                HeadingString = "[Solution Info]"
            Case LangGroupEnum.langgroupSPECIAL_VALVE_INFO
                HeadingString = "[Special Valve Info]"
            Case LangGroupEnum.langgroupSYSTEM_CHECKS
                HeadingString = "[System Checks]"
            Case LangGroupEnum.langgroupSYSTEM_PROPERTIES
                HeadingString = "[System Properties]"
            Case LangGroupEnum.langgroupVALVE_INFO
                HeadingString = "[Valve Info]"
            Case LangGroupEnum.langgroupTANK_INFO
                HeadingString = "[Tank Info]"
            Case LangGroupEnum.langgroupEVENT_MESSAGES
                HeadingString = "[Event Messages]"
            Case LangGroupEnum.langgroupSTARTUP_CONTROL
                HeadingString = "[Startup Control]"
            Case LangGroupEnum.langgroupMENUS
                HeadingString = "[Menus]"
            Case LangGroupEnum.langgroupRESULTS_DIAGRAM
                HeadingString = "[Results Diagram]"
            Case LangGroupEnum.langgroupRIGHTS_MANAGEMENT
                HeadingString = "[Rights Management]"
            Case LangGroupEnum.langgroupEXCEL_INFO
                HeadingString = "[Excel Info]"
            Case LangGroupEnum.langgroupUNDO
                HeadingString = "[Undo]"
            Case Else
                HeadingString = ""

        End Select

        Return HeadingString

    End Function


    ''' <summary>
    ''' Maps an output group to its section heading, which is both the section to parse and the
    ''' first key of the caption table. An unmapped value returns an empty string, which
    ''' SetOutputParameterGroupPhrasesForSingleParameter treats as nothing to translate.
    ''' </summary>
    Private Function GetOutputParamGroupHeaderString(ByVal OutputParamGroup As OutputParamHeadingEnum) As String

        'Returns the translated phrase
        Dim HeadingString As String
        Select Case OutputParamGroup
            Case OutputParamHeadingEnum.HeadingJct
                HeadingString = "[Junction Output]"
            Case OutputParamHeadingEnum.HeadingPmpSmry
                HeadingString = "[Pump Summary]"
            Case OutputParamHeadingEnum.HeadingHexSmry
                HeadingString = "[HEX Summary]"
            Case OutputParamHeadingEnum.HeadingValveSmry
                HeadingString = "[Valve Summary]"
            Case OutputParamHeadingEnum.HeadingTankSmry
                HeadingString = "[Tank Summary]"
            Case OutputParamHeadingEnum.HeadingCostReport
                HeadingString = "[Cost Report]"
            Case OutputParamHeadingEnum.HeadingPipe
                HeadingString = "[Pipe Output]"
            Case OutputParamHeadingEnum.HeadingSlurry
                HeadingString = "[Slurry Output]"
            Case OutputParamHeadingEnum.HeadingPipeSizing
                HeadingString = "[Pipe Sizing]"
            Case OutputParamHeadingEnum.HeadingHTOutput
                HeadingString = "[HT Output]"
            Case OutputParamHeadingEnum.HeadingPipeTransient
                HeadingString = "[Pipe Transient Output]"
            Case OutputParamHeadingEnum.HeadingForceSmry
                HeadingString = "[Force Summary]"
            Case OutputParamHeadingEnum.HeadingJctTransient
                HeadingString = "[Junction Transient Output]"
            Case OutputParamHeadingEnum.HeadingInternalPipes
                HeadingString = "[Internal Pipes]"

            Case Else
                HeadingString = ""
        End Select

        Return HeadingString

    End Function

    ''' <summary>
    ''' Builds a language file name from its number. Numbers 1 to 7 are the built-in languages with
    ''' the extension appended, 99 returns UserFileName unchanged and ignores the extension, and any
    ''' other number returns Nothing.
    ''' </summary>
    Private Function GetLanguageFileName(ByVal LanguageFileNum As Integer, ByVal Extension As String) As String
        Select Case LanguageFileNum
            Case 1
                Return "FRENCH" & Extension
            Case 2
                Return "SPANISH LATIN" & Extension
            Case 3
                Return "GERMAN" & Extension
            Case 4
                Return "ITALIAN" & Extension
            Case 5
                Return "PORTUGUESE" & Extension
            Case 6
                Return "CHINESE" & Extension
            Case 7
                Return "SPANISH IBERIAN" & Extension
            Case 99
                Return UserFileName
        End Select

        Return Nothing

    End Function

    ''' <summary>
    ''' Writes each phrase table row to the console as comma-separated values.
    ''' </summary>
    Private Sub dbgPrintTranslationTable()
        Dim ShowSeperator As Boolean
        ' The empty branch skips printing only for an executable run without language debugging;
        ' every other run prints.
        If EXE_Mode And Not GeneralDebugFlag = gendebugEnum.gendebugLanguage Then
        Else
            For Each DataRow As DataRow In LanguageTranslationTable.Rows
                Dim RowString As String = ""
                ShowSeperator = True
                For Each Col As DataColumn In LanguageTranslationTable.Columns
                    ' The first column is written without a separator, so rows do not start with a
                    ' comma.
                    RowString += If(ShowSeperator, DataRow(Col), " , " & DataRow(Col))
                    ShowSeperator = False
                Next
                Console.WriteLine(RowString)
            Next
        End If
    End Sub

#Region " DEBUG Subroutines "
    'Below are subroutines that can be used as testing or debugging purposes or to input text files into XML files for simplicity.
    Friend Sub ReadAllLanguageDATFilesAndGenerateXML()
        ' Converts the built-in language text files to XML. Number 4, the Italian file in
        ' GetLanguageFileName, is left out.
        For I As Integer = 1 To 7
            If I = 4 Then Continue For
            ReadLanguageDATFileAndGenerateXML(I)
        Next
        COMMON.ShowMessage("Language XMLs generated. Check \bin to retrieve.", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    ''' <summary>
    ''' Parses one built-in language text file the way a user file is parsed, then writes both
    ''' tables to the XML file that LoadTranslationTables reads. The order of the Add calls below
    ''' decides which table becomes Tables(0) and which Tables(1) when the file is read later.
    ''' </summary>
    Private Sub ReadLanguageDATFileAndGenerateXML(ByVal Language As Integer)

        'must be first because language can be changed later
        OutputLanguage = Language
        Dim ErrLocation As String = ""
        LanguageFileFullContents.Clear()
        ' OpenLangFile and GetLanguageFileName both use the language set above, so the matching
        ' text file is read.
        OpenLangFile(ErrLocation)

        If Not String.IsNullOrEmpty(ErrLocation) Then
            'In this debugging function, it is assumed all files exist.  If they don't some error must have occurred.  Exit early.
            Exit Sub
        End If

        ' Tables are rebuilt for each language, so rows from the previous conversion do not carry
        ' over.
        InitializeTranslationTables()

        For I As LangGroupEnum = LangGroupEnum.langgroupCONSTRAINTS To CType(26, LangGroupEnum)
            Dim Heading As String = GetLanguageGroupHeaderString(I)
            If Not String.IsNullOrEmpty(Heading) Then
                ReadAndAddPhraseTranslationsForGroup(Heading, I)
            End If
        Next I

        For J As CLanguage.OutputParamHeadingEnum = CLanguage.OutputParamHeadingEnum.HeadingJct To CLanguage.OutputParamHeadingEnum.HeadingJctTransient
            Dim GroupHeading As String = GetOutputParamGroupHeaderString(J)
            If Not String.IsNullOrEmpty(GroupHeading) Then
                ReadAndAddOutputPhraseTranslationsForGroup(GroupHeading)
            End If
        Next J

        ReadAndAddOutputPhraseTranslationsForGroup("[Internal Pipes]", 3)

        ' This section, with two phrases per line, is converted here but not read by
        ' LoadTranslationTables for a user language.
        ReadAndAddOutputPhraseTranslationsForGroup("[Pipe Transient Graph Info]", 2)

        LanguageData.Tables.Add(LanguageTranslationTable)
        LanguageData.Tables.Add(OutputParameterTranslationTable)
        ' Written without a schema, which is why LoadTranslationTables sets keys and case
        ' sensitivity again after reading.
        LanguageData.WriteXml(CommonFiles.BuildFilePath(GetLanguageFileName(Language, ".xml"), 1, 0))
        If GeneralDebugFlag = gendebugEnum.gendebugLanguage Then
            'print error list
            For Each Err As String In Errors
                Console.WriteLine(Err)
            Next
        End If
    End Sub
#End Region
End Class

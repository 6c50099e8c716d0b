Imports SpchGateLib
''' <summary>
''' Options keeps each user preference in one Ini object, which is opened on the application
''' settings file in its General section. Each property getter reads one key and falls back to a
''' default when the key is missing, and each setter writes that key back at once. Nothing is
''' cached, so every get and set goes to the file through mIni, and values always match the file
''' at the moment of access. Because mIni holds a single current key, every accessor assigns Key
''' just before its GetValue or SetValue call. Construction opens the file and then builds the
''' speech engine list, which also rewrites the stored default engine. A few properties check
''' product flags on gProduct to force a value or refuse a write, and the view helpers turn the
''' stored view number into labels.
''' </summary>
Public Class Options
    ''' <summary>
    ''' The one settings accessor that every property uses. It carries a mutable current key, so
    ''' each property must set Key and then call GetValue or SetValue with no other access in
    ''' between. Otherwise it would read or write whatever key the previous accessor left
    ''' behind.
    ''' </summary>
    Private mIni As Ini
    ''' <summary>
    ''' Filled only by GetAvailableEngines during construction. It stays Nothing when speech
    ''' engines are ignored, so EngineCount, not the array itself, tells a caller whether there
    ''' is anything to index.
    ''' </summary>
    Private mEngineChoice() As MemoryCountedText 'inherits from CountedText, for use w/ CountedTextCollection
    ''' <summary>
    ''' Number of filled slots in mEngineChoice. With the shown engine list it is only 0 or 1,
    ''' and GetAvailableEngines uses it to choose which default engine it writes.
    ''' </summary>
    Private miEngineCount As Integer
    Private mfRemoteScopist As Boolean
    Private mfTranscriptionist As Boolean

    '***************************************************************************************************
    'Properties
    '***************************************************************************************************

    Public Sub New()
        ' gProduct must already be assigned, because its settings file path is read here. mIni
        ' has to exist before the next call, since GetAvailableEngines writes EngineDefault
        ' through it.
        mIni = New Ini(gProduct.FileApplicationINI, "General", "")
        ' Runs on every construction. The stored default speech engine is therefore rewritten
        ' each time an Options object is created, which replaces whatever value was saved
        ' earlier.
        Call GetAvailableEngines()
    End Sub

    Public Property File() As String
        Get
            ' Reports the file that mIni currently points at, which is the application
            ' settings file unless the setter below has changed it.
            File = mIni.File
        End Get
        Set(ByVal Value As String)
            ' Retargets mIni, so every later read and write of every property goes to the new
            ' file. The section stays the General section given at construction.
            mIni.File = Value
        End Set
    End Property
    Public Property PromptToSaveSpeechFiles() As Boolean
        Get
            ' Most properties follow this pattern: Key names the entry, then GetValue fills
            ' the property's own return variable by reference, using the second argument when
            ' the file has no value. Here a missing key reads as True.
            mIni.Key = "PromptToSaveSpeechFiles"
            mIni.GetValue(PromptToSaveSpeechFiles, True)
        End Get
        Set(ByVal Value As Boolean)
            ' Setters write straight to the file under the same key text the getter reads. The
            ' two strings must stay identical, or a saved value would never be read back.
            mIni.Key = "PromptToSaveSpeechFiles"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property LastSanityCheck() As String
        Get
            ' The sentinel is assigned before the read so the return variable starts from a
            ' known string. GetValue then replaces it with the stored text or, if the key is
            ' missing, with today's short date.
            LastSanityCheck = "1/1/1900"
            mIni.Key = "LastSanityCheck"
            mIni.GetValue(LastSanityCheck, Date.Now.ToShortDateString, False)
            ' Only a stored value equal to the sentinel reaches this branch, because the
            ' fallback is the current date and never the sentinel. For example, a key holding
            ' 1/1/1900 is written again as 1/1/1900 with the same final False the setter
            ' passes, and the getter returns that text.
            If LastSanityCheck = "1/1/1900" Then
                mIni.Key = "LastSanityCheck"
                mIni.SetValue("1/1/1900", False)
            End If
        End Get
        Set(ByVal Value As String)
            mIni.Key = "LastSanityCheck"
            ' Dates are stored as plain strings in whatever form the caller supplies. The
            ' getter compares against the sentinel as text, so the same date written in
            ' another format would not match it.
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property AsynchronousOpening() As Boolean
        Get
            mIni.Key = "AsynchronousOpening"
            ' A missing key reads as True, so asynchronous opening is on until a False is
            ' saved.
            mIni.GetValue(AsynchronousOpening, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "AsynchronousOpening"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property JobSpeakersUpdateCase() As Boolean
        Get
            mIni.Key = "JobSpeakersUpdateCase"
            mIni.GetValue(JobSpeakersUpdateCase, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "JobSpeakersUpdateCase"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property WordEarlyBinding() As Boolean
        Get
            mIni.Key = "WordEarlyBinding"
            mIni.GetValue(WordEarlyBinding, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "WordEarlyBinding"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property GarrozoLiteDataPath() As Boolean
        Get
            mIni.Key = "GarrozoLiteDataPath"
            ' Despite the name, this is a Boolean flag and not a path string. A missing key
            ' reads as False.
            mIni.GetValue(GarrozoLiteDataPath, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "GarrozoLiteDataPath"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property UseSlowMethod() As Boolean
        Get
            mIni.Key = "UseSlowMethod"
            mIni.GetValue(UseSlowMethod, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseSlowMethod"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property NoPresentSet() As Boolean
        Get
            mIni.Key = "NoPresentSet"
            mIni.GetValue(NoPresentSet, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "NoPresentSet"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property PromptToSaveVoiceData() As Boolean
        Get
            mIni.Key = "PromptToSaveVoiceData"
            mIni.GetValue(PromptToSaveVoiceData, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "PromptToSaveVoiceData"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property UseWordMovement() As Boolean
        Get
            mIni.Key = "UseWordMovement"
            mIni.GetValue(UseWordMovement, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseWordMovement"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property SetVRtoRoom1() As Boolean
        Get
            mIni.Key = "SetVRtoRoom1"
            mIni.GetValue(SetVRtoRoom1, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "SetVRtoRoom1"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property CreateHomeworkFilesBeforeScoping() As Boolean
        Get
            mIni.Key = "CreateHomeworkFilesBeforeScoping"
            mIni.GetValue(CreateHomeworkFilesBeforeScoping, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "CreateHomeworkFilesBeforeScoping"
            mIni.SetValue(Value)
        End Set
    End Property

    Public ReadOnly Property EngineCount() As Integer
        Get
            ' Returns the count fixed by GetAvailableEngines at construction. It is not
            ' recomputed if gProduct's flags change later.
            EngineCount = miEngineCount
        End Get
    End Property
    Public ReadOnly Property EngineChoice() As MemoryCountedText()
        Get
            ' Returns the array reference itself, so changing an element through it changes
            ' the list this object holds. The value is Nothing when no engine was added.
            EngineChoice = mEngineChoice
        End Get
    End Property
    Public Property EngineDefault() As eEngineType
        Get
            Dim iDefault As Integer

            ' Zeroed before the read so the variable has a defined value when passed by
            ' reference.
            iDefault = 0
            mIni.Key = "Default Speech Engine"
            ' A missing key yields 1, which is then cast to the enum.
            mIni.GetValue(iDefault, eEngineType.EngineType_DragonNaturallySpeaking)
            ' CType does not check the integer against the enum's members. Any number found in
            ' the file becomes an eEngineType value, even one with no named member.
            EngineDefault = CType(iDefault, eEngineType)
        End Get
        Set(ByVal Value As eEngineType)
            mIni.Key = "Default Speech Engine"
            ' Stored as the enum's integer value. Renumbering or reordering eEngineType
            ' members would change the meaning of values already saved.
            mIni.SetValue(CInt(Value))
        End Set
    End Property
    Public Property GrowLog() As Boolean
        Get
            mIni.Key = "Grow Log"
            mIni.GetValue(GrowLog, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "Grow Log"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property DisallowLargeDeletions() As Boolean
        Get
            mIni.Key = "DisallowLargeDeletions"
            mIni.GetValue(DisallowLargeDeletions, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "DisallowLargeDeletions"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property RealtimeBacksUpAsScope() As Boolean
        Get
            mIni.Key = "RealtimeBacksUpAsScope"
            mIni.GetValue(RealtimeBacksUpAsScope, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "RealtimeBacksUpAsScope"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property SizeDocumentToScreen() As Boolean
        Get
            mIni.Key = "SizeDocumentToScreen"
            mIni.GetValue(SizeDocumentToScreen, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "SizeDocumentToScreen"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property SizeDocumentToDisplaySet() As Boolean
        Get
            mIni.Key = "SizeDocumentToDisplaySet"
            mIni.GetValue(SizeDocumentToDisplaySet, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "SizeDocumentToDisplaySet"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property IgnoreDocumentSizing() As Boolean
        Get
            mIni.Key = "IgnoreDocumentSizing"
            mIni.GetValue(IgnoreDocumentSizing, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "IgnoreDocumentSizing"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property AutoOpenViewAndPlacement() As Boolean
        Get
            mIni.Key = "AutoOpenViewAndPlacement"
            mIni.GetValue(AutoOpenViewAndPlacement, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "AutoOpenViewAndPlacement"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ArchiveCheck() As Boolean
        Get
            mIni.Key = "ArchiveCheck"
            mIni.GetValue(ArchiveCheck, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ArchiveCheck"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property PromptForNewCase() As Boolean
        Get
            mIni.Key = "PromptForNewCase"
            mIni.GetValue(PromptForNewCase, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "PromptForNewCase"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property AutoPlaybackOnCorrection() As Boolean
        Get
            mIni.Key = "AutoPlaybackOnCorrection"
            mIni.GetValue(AutoPlaybackOnCorrection, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "AutoPlaybackOnCorrection"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property IgnoreSREs() As Boolean
        Get
            ' With no product object yet, speech engines are treated as ignored.
            If gProduct Is Nothing Then
                IgnoreSREs = True
            Else
                ' Engines are ignored in any of these three product modes, or when the CART
                ' options say so. For example, a RemoteScopist product gives True, so
                ' GetAvailableEngines adds no engine and the stored default becomes
                ' EngineType_NoneAvailable.
                mIni.Key = "IgnoreSREs"
                mIni.GetValue(IgnoreSREs, False)
                IgnoreSREs = IgnoreSREs OrElse gProduct.GarrozoLite OrElse gProduct.MediaController OrElse gProduct.RemoteScopist
            End If
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "IgnoreSREs"
            mIni.SetValue(Value)
        End Set
    End Property

    ''' <summary>
    ''' As the class's Default property, it lets callers index an Options object by engine type
    ''' without naming the property.
    ''' </summary>
    Default Public ReadOnly Property IsEngineInstalled(ByVal EngineType As eEngineType) As Boolean
        Get
            ' Returns True whenever speech engines are not ignored. When IgnoreSREs is True,
            ' the getter reaches End Get without a Return and yields the Boolean default,
            ' False.
            If Not IgnoreSREs Then
                Return True
            End If

        End Get
    End Property
    ''' <summary>
    ''' Builds the engine list, then stores the matching default engine. The default is None
    ''' when the list is empty, otherwise the engine that was added.
    ''' </summary>
    Private Sub GetAvailableEngines()
        ' The count restarts at zero before the list is built, so it always reflects only the
        ' engines added by this call.
        miEngineCount = 0
        If Not IgnoreSREs Then
            ' ReDim Preserve with upper bound miEngineCount sizes the array to exactly one
            ' more slot than the current count before that slot is filled. At count 0 this
            ' makes a one-element array, and it works when mEngineChoice is still Nothing.
            ReDim Preserve mEngineChoice(miEngineCount)
            ' Each entry pairs the engine's enum value with the text shown for it.
            mEngineChoice(miEngineCount) = New MemoryCountedText(eEngineType.EngineType_DragonNaturallySpeaking, "Dragon Naturally Speaking")
            ' Incremented after the slot is filled, so miEngineCount always equals the number
            ' of filled slots.
            miEngineCount += 1
        End If
        'the default
        If miEngineCount = 0 Then
            ' Assigning through the property writes to the settings file, so construction
            ' always performs this write.
            EngineDefault = eEngineType.EngineType_NoneAvailable
        Else
            ' With one engine available, it becomes the stored default whatever was saved
            ' before.
            EngineDefault = eEngineType.EngineType_DragonNaturallySpeaking
        End If
    End Sub

    Public Property splitJobInfo() As Integer
        Get
            mIni.Key = "splitJobInfo"
            ' Splitter positions are stored as plain integers with layout defaults. Nothing
            ' here checks them against the current window size, and the setter stores any
            ' number it is given.
            mIni.GetValue(splitJobInfo, 350)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "splitJobInfo"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property splitJobInfoSpeakUntrans() As Integer
        Get
            mIni.Key = "splitJobInfoSpeakUntrans"
            mIni.GetValue(splitJobInfoSpeakUntrans, 350)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "splitJobInfoSpeakUntrans"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property splitMain() As Integer
        Get
            mIni.Key = "splitMain"
            ' A missing key gives 130. Like the other splitter keys, the value is returned
            ' unchanged, with no minimum or maximum applied.
            mIni.GetValue(splitMain, 130)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "splitMain"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property splitSpeakerAndUntrans() As Integer
        Get
            mIni.Key = "splitSpeakerAndUntrans"
            mIni.GetValue(splitSpeakerAndUntrans, 200)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "splitSpeakerAndUntrans"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property splitSpeakerUntransVert() As Integer
        Get
            mIni.Key = "splitSpeakerUntransVert"
            ' A missing key gives 100. This position is kept separately from
            ' SpeakerUntransWidth, which has its own key and default.
            mIni.GetValue(splitSpeakerUntransVert, 100)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "splitSpeakerUntransVert"
            mIni.SetValue(Value)
        End Set
    End Property

    '***************************
    ' New variable to determine the screen seperation x-coordinate between Speakers and Untranslates when Speakers and Untranslates
    ' are not seprated by a horizontal line 
    Public Property SpeakerUntransWidth() As Integer
        Get
            mIni.Key = "SpeakerUntransWidth"
            ' A missing key gives 400. Its key is independent of the split keys, so changing
            ' one does not adjust the other.
            mIni.GetValue(SpeakerUntransWidth, 400)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "SpeakerUntransWidth"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property splitWordsAndGrids() As Integer
        Get
            mIni.Key = "splitWordsAndGrids"
            ' A missing key gives 782, the largest of the splitter defaults.
            mIni.GetValue(splitWordsAndGrids, 782)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "splitWordsAndGrids"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property splitLineNumbersAndText() As Integer
        Get
            mIni.Key = "splitLineNumbersAndText"
            mIni.GetValue(splitLineNumbersAndText, 110)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "splitLineNumbersAndText"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property splitScriptAndText() As Integer
        Get
            mIni.Key = "splitScriptAndText"
            mIni.GetValue(splitScriptAndText, 600)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "splitScriptAndText"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property splitDictationAndGarrozoNotes() As Integer
        Get
            mIni.Key = "splitDictationAndGarrozoNotes"
            ' The Dictation, Garrozo, Media and Notes splitters each have their own key and
            ' default (198, 282, 216, 276), so layouts for the two setups are saved
            ' separately.
            mIni.GetValue(splitDictationAndGarrozoNotes, 198)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "splitDictationAndGarrozoNotes"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property splitGarrozoAndNotes() As Integer
        Get
            mIni.Key = "splitGarrozoAndNotes"
            mIni.GetValue(splitGarrozoAndNotes, 282)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "splitGarrozoAndNotes"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property splitDictationAndMediaNotes() As Integer
        Get
            mIni.Key = "splitDictationAndMediaNotes"
            mIni.GetValue(splitDictationAndMediaNotes, 216)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "splitDictationAndMediaNotes"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property splitMediaAndNotes() As Integer
        Get
            mIni.Key = "splitMediaAndNotes"
            mIni.GetValue(splitMediaAndNotes, 276)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "splitMediaAndNotes"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property LastCaseFile() As String
        Get
            ' String properties prime the return variable before GetValue fills it. They pass
            ' False as the last argument to both GetValue and SetValue, so the getter and
            ' setter of each string key use the same call form.
            LastCaseFile = ""
            mIni.Key = "LastCaseFile"
            mIni.GetValue(LastCaseFile, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "LastCaseFile"
            ' An empty string is written as given, and the getter returns it the same way as a
            ' missing key, so the two cases cannot be told apart from outside.
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property SpellCheckDictionary() As String
        Get
            SpellCheckDictionary = ""
            mIni.Key = "SpellCheckDictionary"
            mIni.GetValue(SpellCheckDictionary, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "SpellCheckDictionary"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property LastStyleFile() As String
        Get
            LastStyleFile = ""
            mIni.Key = "LastStyleFile"
            mIni.GetValue(LastStyleFile, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "LastStyleFile"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property LastDisplaySetFile() As String
        Get
            LastDisplaySetFile = ""
            mIni.Key = "LastDisplaySetFile"
            ' The default path is built by direct concatenation with no separator added, so
            ' the file name sits right after whatever text PathDisplaySet returns. That
            ' default is worked out on every read.
            mIni.GetValue(LastDisplaySetFile, gProduct.PathDisplaySet & "Standard.set", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "LastDisplaySetFile"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property PromptToRunSCAT6Converter() As Boolean
        Get
            mIni.Key = "PromptToRunSCAT6Converter"
            mIni.GetValue(PromptToRunSCAT6Converter, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "PromptToRunSCAT6Converter"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property CARTUsesPresent() As Boolean
        Get
            mIni.Key = "CARTUsesPresent"
            mIni.GetValue(CARTUsesPresent, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "CARTUsesPresent"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property CaptioningUsesPresent() As Boolean
        Get
            mIni.Key = "CaptioningUsesPresent"
            mIni.GetValue(CaptioningUsesPresent, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "CaptioningUsesPresent"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property PromptToOpenSpeechEngineWhenScoping() As Boolean
        Get
            ' The getter returns False without touching the file unless the product is
            ' SpeechCATPro, GarrozoPro or Transcriptionist.
            If Not gProduct.SpeechCATPro AndAlso Not gProduct.GarrozoPro AndAlso Not gProduct.Transcriptionist Then
                PromptToOpenSpeechEngineWhenScoping = False
            Else
                mIni.Key = "PromptToOpenSpeechEngineWhenScoping"
                mIni.GetValue(PromptToOpenSpeechEngineWhenScoping, False)
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' This test is the exact logical opposite of the getter's first test. Writes are
            ' accepted only in the product modes where reads actually use the stored value;
            ' elsewhere the value is silently dropped.
            If gProduct.SpeechCATPro OrElse gProduct.GarrozoPro OrElse gProduct.Transcriptionist Then
                mIni.Key = "PromptToOpenSpeechEngineWhenScoping"
                mIni.SetValue(Value)
            End If
        End Set
    End Property
    Public Property NeverLoadSpeechEngineWhenScoping() As Boolean
        Get
            mIni.Key = "NeverLoadSpeechEngineWhenScoping"
            mIni.GetValue(NeverLoadSpeechEngineWhenScoping, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "NeverLoadSpeechEngineWhenScoping"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property DefaultUnperformedCorrections() As Boolean
        Get
            mIni.Key = "DefaultUnperformedCorrections"
            mIni.GetValue(DefaultUnperformedCorrections, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "DefaultUnperformedCorrections"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ShowUnperformedCorrectionsOption() As Boolean
        Get
            mIni.Key = "ShowUnperformedCorrectionsOption"
            mIni.GetValue(ShowUnperformedCorrectionsOption, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ShowUnperformedCorrectionsOption"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property FootPedalCommPort() As Integer
        Get
            mIni.Key = "FootPedalCommPort"
            ' A missing key gives port 1, the same default as KeypadCommPort. With no saved
            ' values, both devices read the same port number.
            mIni.GetValue(FootPedalCommPort, 1)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "FootPedalCommPort"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property KeypadCommPort() As Integer
        Get
            mIni.Key = "KeypadCommPort"
            mIni.GetValue(KeypadCommPort, 1)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "KeypadCommPort"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property KeypadType() As String
        Get
            ' Primed with the same text that GetValue uses as its default, so the result is
            ' Port 22-Key whether or not the key exists.
            KeypadType = "Port 22-Key"
            mIni.Key = "KeypadType"
            mIni.GetValue(KeypadType, "Port 22-Key", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "KeypadType"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property AutoSaveSeconds() As Integer
        Get
            mIni.Key = "AutoSaveSeconds"
            ' A missing key gives 90. No lower bound is applied, so a stored 0 or negative
            ' value is returned as is.
            mIni.GetValue(AutoSaveSeconds, 90)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "AutoSaveSeconds"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property AutoSaveDefault() As Boolean
        Get
            mIni.Key = "AutoSaveDefault"
            ' A missing key reads as True, so autosave is on by default.
            mIni.GetValue(AutoSaveDefault, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "AutoSaveDefault"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property AutoNoteF10() As String
        Get
            ' F10, F11 and F12 each have their own key, with defaults Alert, Question and
            ' Answer. The primed value matches the default, so a missing key returns that
            ' text.
            AutoNoteF10 = "Alert"
            mIni.Key = "AutoNoteF10"
            mIni.GetValue(AutoNoteF10, "Alert", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "AutoNoteF10"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property AutoNoteF11() As String
        Get
            AutoNoteF11 = "Question"
            mIni.Key = "AutoNoteF11"
            mIni.GetValue(AutoNoteF11, "Question", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "AutoNoteF11"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property AutoNoteF12() As String
        Get
            AutoNoteF12 = "Answer"
            mIni.Key = "AutoNoteF12"
            mIni.GetValue(AutoNoteF12, "Answer", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "AutoNoteF12"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property Speakers(ByVal iIndex As Integer) As String
        Get
            Speakers = ""
            ' The key joins the singular word Speaker with the index, so Speakers(3) reads
            ' Speaker3. No range check is made, and a negative index gives a key such as
            ' Speaker-1.
            mIni.Key = "Speaker" & iIndex.ToString
            mIni.GetValue(Speakers, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "Speaker" & iIndex.ToString
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property Config(ByVal iIndex As Integer) As String
        Get
            Config = ""
            ' The key is Config followed by the index, for example Config0 for index 0. Each
            ' slot is independent, and an unsaved slot reads as an empty string.
            mIni.Key = "Config" & iIndex.ToString
            mIni.GetValue(Config, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "Config" & iIndex.ToString
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property Untranslates(ByVal iIndex As Integer) As String
        Get
            Untranslates = ""
            ' Unlike Speakers, this key keeps the plural word, so Untranslates(2) reads
            ' Untranslates2.
            mIni.Key = "Untranslates" & iIndex.ToString
            mIni.GetValue(Untranslates, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "Untranslates" & iIndex.ToString
            mIni.SetValue(Value, False)
        End Set
    End Property

    '***************************************************************************************************
    'Property - UseDisplaySetFromStyle
    '-Version 6.5R2 (added).
    '
    'Gets and sets a Boolean variable indicating whether or not to use the display set that came from the 
    'CBT or CSSI style 
    '
    'v6.7.1
    '***************************************************************************************************

    Public Property UseDisplaySetFromStyle() As Boolean
        Get
            mIni.Key = "UseDisplaySetFromStyle"
            ' A missing key reads as True, so the display set carried by a style is used
            ' unless a False has been saved.
            mIni.GetValue(UseDisplaySetFromStyle, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseDisplaySetFromStyle"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property OpenInCourtroom() As Boolean
        Get
            mIni.Key = "OpenInCourtroom"
            mIni.GetValue(OpenInCourtroom, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "OpenInCourtroom"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property LastIgnoredText() As String
        Get
            LastIgnoredText = ""
            mIni.Key = "LastIgnoredText"
            mIni.GetValue(LastIgnoredText, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "LastIgnoredText"
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property FootPedalType() As String
        Get
            ' Primed with the same text as the default, so an unsaved pedal type reads as
            ' IN-DB9.
            FootPedalType = "IN-DB9"
            mIni.Key = "FootPedalType"
            mIni.GetValue(FootPedalType, "IN-DB9", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "FootPedalType"
            mIni.SetValue(Value, False)
        End Set
    End Property

    ''' <summary>
    ''' Member names become part of the pedal key names below. Renaming a member orphans the
    ''' values saved under the old name, while reordering members leaves those keys unchanged.
    ''' </summary>
    Public Enum FootPedalOptionSrc
        FromRealtime
        FromRecord
        FromScope
        FromMediaController
    End Enum

    Public Property Up1(ByVal OptionSrc As FootPedalOptionSrc) As String
        Get
            Up1 = "Do Nothing"
            ' ToString gives the member name, so Up1 with FromScope reads the key
            ' Up1FromScope. Each source keeps its own six pedal bindings, and an unsaved
            ' binding reads as Do Nothing.
            mIni.Key = "Up1" & OptionSrc.ToString
            mIni.GetValue(Up1, "Do Nothing", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "Up1" & OptionSrc.ToString
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property Up2(ByVal OptionSrc As FootPedalOptionSrc) As String
        Get
            Up2 = "Do Nothing"
            mIni.Key = "Up2" & OptionSrc.ToString
            mIni.GetValue(Up2, "Do Nothing", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "Up2" & OptionSrc.ToString
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property Up3(ByVal OptionSrc As FootPedalOptionSrc) As String
        Get
            Up3 = "Do Nothing"
            mIni.Key = "Up3" & OptionSrc.ToString
            mIni.GetValue(Up3, "Do Nothing", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "Up3" & OptionSrc.ToString
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property Down1(ByVal OptionSrc As FootPedalOptionSrc) As String
        Get
            Down1 = "Do Nothing"
            ' Down bindings follow the same rule as Up bindings. For example, Down2 with
            ' FromMediaController reads the key Down2FromMediaController.
            mIni.Key = "Down1" & OptionSrc.ToString
            mIni.GetValue(Down1, "Do Nothing", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "Down1" & OptionSrc.ToString
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property Down2(ByVal OptionSrc As FootPedalOptionSrc) As String
        Get
            Down2 = "Do Nothing"
            mIni.Key = "Down2" & OptionSrc.ToString
            mIni.GetValue(Down2, "Do Nothing", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "Down2" & OptionSrc.ToString
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property Down3(ByVal OptionSrc As FootPedalOptionSrc) As String
        Get
            Down3 = "Do Nothing"
            mIni.Key = "Down3" & OptionSrc.ToString
            mIni.GetValue(Down3, "Do Nothing", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "Down3" & OptionSrc.ToString
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property IncludeFileStyleFile(ByVal sFile As String) As String
        Get
            IncludeFileStyleFile = ""
            ' The caller's file name, upper-cased, is the key, so Depo.inc and DEPO.INC share
            ' the key DEPO.INC. These keys sit in the same General section as every option, so
            ' a file name spelled like an option key would share that entry.
            mIni.Key = sFile.ToUpper
            mIni.GetValue(IncludeFileStyleFile, "", False)
        End Get
        Set(ByVal Value As String)
            ' The setter upper-cases the same way as the getter, so a value saved under any
            ' casing is found again under any other casing.
            mIni.Key = sFile.ToUpper
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property DefaultOpenMediaController() As Boolean
        Get
            ' Outside MediaController mode the stored choice is read, and a missing key reads
            ' as True.
            If Not gProduct.MediaController Then
                mIni.Key = "DefaultOpenMediaController"
                mIni.GetValue(DefaultOpenMediaController, True)
            Else
                ' In MediaController mode the result is always True and the file is not
                ' consulted.
                DefaultOpenMediaController = True
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writes are dropped in MediaController mode, matching the getter, which ignores
            ' the stored value there.
            If Not gProduct.MediaController Then
                mIni.Key = "DefaultOpenMediaController"
                mIni.SetValue(Value)
            End If
        End Set
    End Property

    Public Property ShowOpenMediaController() As Boolean
        Get
            If gProduct.MediaController Then
                ' In MediaController mode this always reports False, the opposite of
                ' DefaultOpenMediaController's fixed True, and the file is not read.
                ShowOpenMediaController = False
            Else
                mIni.Key = "ShowOpenMediaController"
                mIni.GetValue(ShowOpenMediaController, True)
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Same gate as the getter, so a value stored earlier stays untouched while running
            ' in MediaController mode.
            If Not gProduct.MediaController Then
                mIni.Key = "ShowOpenMediaController"
                mIni.SetValue(Value)
            End If
        End Set
    End Property

    Public Property Office2013() As Boolean
        Get
            mIni.Key = "Office2013"
            ' A missing key reads as True.
            mIni.GetValue(Office2013, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "Office2013"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property IgnoreDuplicateNotes() As Boolean
        Get
            mIni.Key = "IgnoreDuplicateNotes"
            ' A missing key reads as True, so duplicate notes are ignored unless a False is
            ' saved.
            mIni.GetValue(IgnoreDuplicateNotes, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "IgnoreDuplicateNotes"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property NumericKeypadQAInsertsMacro() As Boolean
        Get
            mIni.Key = "NumericKeypadQAInsertsMacro"
            mIni.GetValue(NumericKeypadQAInsertsMacro, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "NumericKeypadQAInsertsMacro"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property KeyPadText(ByVal iIndex As Integer) As String
        Get
            KeyPadText = ""
            ' The key is KeyPadText plus the index, for example KeyPadText5. An unsaved slot
            ' reads as an empty string.
            mIni.Key = "KeyPadText" & iIndex.ToString
            mIni.GetValue(KeyPadText, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "KeyPadText" & iIndex.ToString
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property KeyPadCommand(ByVal iIndex As Integer) As String
        Get
            KeyPadCommand = ""
            mIni.Key = "KeyPadCommand" & iIndex.ToString
            ' The primed empty string differs from the default passed here. An unsaved slot
            ' comes back as Use Text, not as an empty string.
            mIni.GetValue(KeyPadCommand, "Use Text", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "KeyPadCommand" & iIndex.ToString
            mIni.SetValue(Value, False)
        End Set
    End Property

    'End of Revision 4.22.08.008 
    'start 6.0D
    Public Property RoughDraftDestination() As String
        Get
            RoughDraftDestination = ""
            mIni.Key = "RoughDraftDestination"
            ' The primed value is empty, but a missing key returns the default drive root
            ' given here.
            mIni.GetValue(RoughDraftDestination, "A:\", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "RoughDraftDestination"
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property ColonActsLikePeriod() As Boolean
        Get
            mIni.Key = "ColonActsLikePeriod"
            mIni.GetValue(ColonActsLikePeriod, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ColonActsLikePeriod"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property LogState() As Boolean
        Get
            mIni.Key = "LogState"
            mIni.GetValue(LogState, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "LogState"
            mIni.SetValue(Value)
        End Set
    End Property

    'Autohide option start
    Public Property AutoHideFindBox() As Boolean
        Get
            mIni.Key = "AutoHideFindBox"
            mIni.GetValue(AutoHideFindBox, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "AutoHideFindBox"
            mIni.SetValue(Value)
        End Set
    End Property
    'end

    Public Property MediaVolume(ByVal iChannel As Integer) As Integer
        Get
            ' Starts at zero before GetValue fills it.
            Dim iReturn As Integer

            mIni.Key = "MediaVolume" & iChannel.ToString
            ' A missing key yields 100, so an unsaved channel reads as full volume.
            mIni.GetValue(iReturn, 100)
            ' Only values from 0 to 100 inclusive pass through. For example, a stored 150 or
            ' -5 reads as 100, while a stored 100 reads as 100 and 0 reads as 0.
            If iReturn >= 0 AndAlso iReturn <= 100 Then
                MediaVolume = iReturn
            Else
                MediaVolume = 100
            End If
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "MediaVolume" & iChannel.ToString
            ' The setter stores any integer without clamping. Writing 150 saves 150, but
            ' reading it back gives 100.
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property LastMonthDeleteLogs() As Integer
        Get
            mIni.Key = "LastMonthDeleteLogs"
            ' A missing key gives 0. The value is returned as stored, with no check that it
            ' falls within 1 to 12.
            mIni.GetValue(LastMonthDeleteLogs, 0)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "LastMonthDeleteLogs"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property MediaStep() As Integer
        Get
            mIni.Key = "MediaStep"
            ' A missing key gives 4, returned without range checking.
            mIni.GetValue(MediaStep, 4)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "MediaStep"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property ShowDebugTools() As Boolean
        Get
            mIni.Key = "ShowDebugTools"
            mIni.GetValue(ShowDebugTools, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ShowDebugTools"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ZoomFactor() As Integer
        Get
            Dim iZoom As Integer

            ' The key text is ZoomFactorPercent, which differs from the property name, so a
            ' search for the property name will not find it in the file.
            mIni.Key = "ZoomFactorPercent"
            ' A missing key yields 100.
            mIni.GetValue(iZoom, 100)
            ' Values from 10 to 400 inclusive are kept, and anything else falls back to 100.
            ' For example, a stored 5 reads as 100, 10 reads as 10, and 401 reads as 100.
            If iZoom < 10 OrElse iZoom > 400 Then
                iZoom = 100
            End If
            ZoomFactor = iZoom
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "ZoomFactorPercent"
            ' Written without the range check, so an out-of-range value is saved but read back
            ' as 100.
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property FootPedalWaitTime() As Integer
        Get
            mIni.Key = "FootPedalWaitTime"
            ' A missing key gives 150, returned without range checking.
            mIni.GetValue(FootPedalWaitTime, 150)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "FootPedalWaitTime"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property ExportJobsIncludeAudio() As Boolean
        Get
            mIni.Key = "ExportJobsIncludeAudio"
            mIni.GetValue(ExportJobsIncludeAudio, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ExportJobsIncludeAudio"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property MultipleJobDeletion() As Boolean
        Get
            mIni.Key = "MultipleJobDeletion"
            mIni.GetValue(MultipleJobDeletion, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "MultipleJobDeletion"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property LastFindInJobListText() As String
        Get
            LastFindInJobListText = ""
            mIni.Key = "LastFindInJobListText"
            mIni.GetValue(LastFindInJobListText, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "LastFindInJobListText"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property LastFindInJobListField() As String
        Get
            LastFindInJobListField = ""
            mIni.Key = "LastFindInJobListField"
            ' The primed value is empty, but a missing key returns Both.
            mIni.GetValue(LastFindInJobListField, "Both", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "LastFindInJobListField"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property LastSetDate() As String
        Get
            LastSetDate = ""
            mIni.Key = "LastSetDate"
            ' Holds the date text last produced by GetNextSetName. It is compared there as an
            ' exact string.
            mIni.GetValue(LastSetDate, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "LastSetDate"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property LastSetCount() As Integer
        Get
            mIni.Key = "LastSetCount"
            ' Holds the running count for the date in LastSetDate. A missing key gives 0.
            mIni.GetValue(LastSetCount, 0)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "LastSetCount"
            mIni.SetValue(Value)
        End Set
    End Property
    ''' <summary>
    ''' Hands out the next set name for today, in the form date-count. It also returns the date
    ''' text and the count through the two ByRef arguments, and saves both to the settings file.
    ''' </summary>
    Public Function GetNextSetName(ByRef sToday As String, ByRef i As Integer) As String

        ' The zero-padded year-month-day pattern makes the text fixed-width, so it compares
        ' exactly against the stored LastSetDate.
        sToday = Format(Now, "yyyy-MM-dd")
        ' This reads and writes through the global gOptions instance, not Me, so it acts on
        ' that instance's file even when called on another Options object.
        If gOptions.LastSetDate = sToday Then
            ' The += reads the stored count, adds one and writes the result back, so the file
            ' already holds the new count before i is set.
            gOptions.LastSetCount += 1
        Else
            ' A new day, or a missing or changed LastSetDate, restarts the count at 1.
            gOptions.LastSetCount = 1
        End If
        i = gOptions.LastSetCount
        ' The date is stored after the count, so the next call on the same day finds a match
        ' and keeps counting.
        gOptions.LastSetDate = sToday
        ' For example, a stored count of 2 under today's date gives count 3 and returns
        ' today's date text followed by -3. On the first call of a new day, the result ends in
        ' -1.
        Return sToday & "-" & gOptions.LastSetCount.ToString
    End Function
    Public Property UseStandardAudioPath() As Boolean
        Get
            mIni.Key = "UseStandardAudioPath"
            mIni.GetValue(UseStandardAudioPath, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseStandardAudioPath"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property NewAudioPath() As String
        Get
            NewAudioPath = ""
            mIni.Key = "NewAudioPath"
            ' Stored independently of UseStandardAudioPath. Nothing here clears the path when
            ' the flag changes, so an old path remains saved.
            mIni.GetValue(NewAudioPath, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "NewAudioPath"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property UseStandardVideoPath() As Boolean
        Get
            mIni.Key = "UseStandardVideoPath"
            mIni.GetValue(UseStandardVideoPath, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseStandardVideoPath"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property NewVideoPath() As String
        Get
            NewVideoPath = ""
            mIni.Key = "NewVideoPath"
            ' Like NewAudioPath, kept apart from its UseStandardVideoPath flag and empty by
            ' default.
            mIni.GetValue(NewVideoPath, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "NewVideoPath"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property PlaybackDevice() As String
        Get
            PlaybackDevice = ""
            mIni.Key = "PlaybackDevice"
            mIni.GetValue(PlaybackDevice, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "PlaybackDevice"
            mIni.SetValue(Value, False)
        End Set
    End Property


    Public Property BustOutMinutesBefore() As Integer
        Get
            mIni.Key = "BustOutMinutesBefore"
            ' Before and after each default to 5 and are kept under separate keys, so they can
            ' differ.
            mIni.GetValue(BustOutMinutesBefore, 5)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "BustOutMinutesBefore"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property BustOutMinutesAfter() As Integer
        Get
            mIni.Key = "BustOutMinutesAfter"
            mIni.GetValue(BustOutMinutesAfter, 5)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "BustOutMinutesAfter"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property SoundSetupConfiguration() As String
        Get
            SoundSetupConfiguration = ""
            mIni.Key = "SoundSetupConfiguration"
            ' The primed empty value is replaced by Custom Settings when the key is missing.
            mIni.GetValue(SoundSetupConfiguration, "Custom Settings", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "SoundSetupConfiguration"
            mIni.SetValue(Value, False)
        End Set
    End Property

    '3 splitters in ShowFiles
    Public Property ShowFilesSplitterPosition1() As Integer
        Get
            mIni.Key = "ShowFilesSplitterPosition1"
            ' The three ShowFiles splitters are saved independently, with defaults 202, 165
            ' and 158.
            mIni.GetValue(ShowFilesSplitterPosition1, 202)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "ShowFilesSplitterPosition1"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ShowFilesSplitterPosition2() As Integer
        Get
            mIni.Key = "ShowFilesSplitterPosition2"
            mIni.GetValue(ShowFilesSplitterPosition2, 165)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "ShowFilesSplitterPosition2"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ShowFilesSplitterPosition3() As Integer
        Get
            mIni.Key = "ShowFilesSplitterPosition3"
            mIni.GetValue(ShowFilesSplitterPosition3, 158)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "ShowFilesSplitterPosition3"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property ReplaceAllWarnsAtEnd() As Boolean
        Get
            mIni.Key = "ReplaceAllWarnsAtEnd"
            mIni.GetValue(ReplaceAllWarnsAtEnd, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ReplaceAllWarnsAtEnd"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ReplaceAllStartsAtBeginning() As Boolean
        Get
            mIni.Key = "ReplaceAllStartsAtBeginning"
            mIni.GetValue(ReplaceAllStartsAtBeginning, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ReplaceAllStartsAtBeginning"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ReplaceAllStopsAtEnd() As Boolean
        Get
            mIni.Key = "ReplaceAllStopsAtEnd"
            mIni.GetValue(ReplaceAllStopsAtEnd, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ReplaceAllStopsAtEnd"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ExpectedChannelCount() As Integer
        Get
            mIni.Key = "ExpectedChannelCount"
            ' A missing key gives 0. The value is returned as stored, with no range checking.
            mIni.GetValue(ExpectedChannelCount, 0)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "ExpectedChannelCount"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ExtraShowByPresented() As Boolean
        Get
            mIni.Key = "ExtraShowByPresented"
            ' A missing key reads as True, while the date and interval filters below default
            ' to False.
            mIni.GetValue(ExtraShowByPresented, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ExtraShowByPresented"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ExtraShowByDate() As Boolean
        Get
            mIni.Key = "ExtraShowByDate"
            mIni.GetValue(ExtraShowByDate, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ExtraShowByDate"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ExtraShowDate() As String
        Get
            ExtraShowDate = ""
            mIni.Key = "ExtraShowDate"
            ' The default is worked out at every read as 120 days before now, so an unsaved
            ' date moves forward each day. It is written in the current short date format.
            mIni.GetValue(ExtraShowDate, Now.AddDays(-120).ToShortDateString, False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "ExtraShowDate"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property ExtraShowByInterval() As Boolean
        Get
            mIni.Key = "ExtraShowByInterval"
            mIni.GetValue(ExtraShowByInterval, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ExtraShowByInterval"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ExtraShowInterval() As Integer
        Get
            mIni.Key = "ExtraShowInterval"
            ' A missing key gives 120, the same span used for the ExtraShowDate default.
            mIni.GetValue(ExtraShowInterval, 120)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "ExtraShowInterval"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ExtraDeleteHidden() As Boolean
        Get
            mIni.Key = "ExtraDeleteHidden"
            ' The four ExtraDelete flags each default to True and are stored under separate
            ' keys.
            mIni.GetValue(ExtraDeleteHidden, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ExtraDeleteHidden"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ExtraDeleteStream() As Boolean
        Get
            mIni.Key = "ExtraDeleteStream"
            mIni.GetValue(ExtraDeleteStream, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ExtraDeleteStream"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ExtraDeleteHomeworkJobFiles() As Boolean
        Get
            mIni.Key = "ExtraDeleteHomeworkJobFiles"
            mIni.GetValue(ExtraDeleteHomeworkJobFiles, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ExtraDeleteHomeworkJobFiles"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ExtraDeleteVoiceData() As Boolean
        Get
            mIni.Key = "ExtraDeleteVoiceData"
            mIni.GetValue(ExtraDeleteVoiceData, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ExtraDeleteVoiceData"
            mIni.SetValue(Value)
        End Set
    End Property

    'New option. Use a Garrozo style dual microphone (one for testimony, one for punctuation and other dictation), with high lag between the two channels.
    Public Property DualMicControl() As Boolean
        Get
            ' In either Garrozo product mode this always returns False without reading the
            ' file.
            If gProduct.GarrozoPro OrElse gProduct.GarrozoLite Then Return False
            mIni.Key = "DualMicControl"
            mIni.GetValue(DualMicControl, False)
        End Get
        Set(ByVal Value As Boolean)
            ' Unlike the getter, the setter has no product check. A value saved in a Garrozo
            ' mode is stored but only takes effect when running as another product.
            mIni.Key = "DualMicControl"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property KillProcesses() As Boolean
        Get
            mIni.Key = "KillProcesses"
            mIni.GetValue(KillProcesses, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "KillProcesses"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property UseLock() As Boolean
        Get
            mIni.Key = "UseLock"
            mIni.GetValue(UseLock, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseLock"
            mIni.SetValue(Value)
        End Set
    End Property

    ' The options the CART options dialog, the recorders and the steno pane keep, stored like the
    ' rest under their own names.
    Public Property UseUniversalKeys() As Boolean
        Get
            mIni.Key = "UseUniversalKeys"
            mIni.GetValue(UseUniversalKeys, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseUniversalKeys"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property UseAdditionalPlaybackDevice() As Boolean
        Get
            mIni.Key = "UseAdditionalPlaybackDevice"
            mIni.GetValue(UseAdditionalPlaybackDevice, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseAdditionalPlaybackDevice"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property UseSRETimesForDictatedMarkers() As Boolean
        Get
            mIni.Key = "UseSRETimesForDictatedMarkers"
            mIni.GetValue(UseSRETimesForDictatedMarkers, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseSRETimesForDictatedMarkers"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property StreamBackup() As Boolean
        Get
            mIni.Key = "StreamBackup"
            mIni.GetValue(StreamBackup, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "StreamBackup"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property EncoderBackup() As Boolean
        Get
            mIni.Key = "EncoderBackup"
            mIni.GetValue(EncoderBackup, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "EncoderBackup"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property SeparateSettings() As Boolean
        Get
            mIni.Key = "SeparateSettings"
            mIni.GetValue(SeparateSettings, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "SeparateSettings"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property CopySpeakersFromCase() As Boolean
        Get
            mIni.Key = "CopySpeakersFromCase"
            mIni.GetValue(CopySpeakersFromCase, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "CopySpeakersFromCase"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property CopyUntranslatesFromCase() As Boolean
        Get
            mIni.Key = "CopyUntranslatesFromCase"
            mIni.GetValue(CopyUntranslatesFromCase, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "CopyUntranslatesFromCase"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property StenoShowsUnmatchedWords() As Boolean
        Get
            mIni.Key = "StenoShowsUnmatchedWords"
            mIni.GetValue(StenoShowsUnmatchedWords, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "StenoShowsUnmatchedWords"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property UseStenoExtendedMatchRules() As Boolean
        Get
            mIni.Key = "UseStenoExtendedMatchRules"
            mIni.GetValue(UseStenoExtendedMatchRules, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseStenoExtendedMatchRules"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property StenoPaneStaysOnTop() As Boolean
        Get
            mIni.Key = "StenoPaneStaysOnTop"
            mIni.GetValue(StenoPaneStaysOnTop, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "StenoPaneStaysOnTop"
            mIni.SetValue(Value)
        End Set
    End Property

    ''' <summary>
    ''' The playback device the recorder's options name (OptionsRecorder), read here by the
    ''' editors that switch to it.
    ''' </summary>
    Public ReadOnly Property AdditionalPlaybackDevice() As String
        Get
            If gOptionsRecorder Is Nothing Then Return ""
            Return gOptionsRecorder.AdditionalPlaybackDevice
        End Get
    End Property

    Public Property SixChannelSoundSetup() As Boolean
        Get
            mIni.Key = "SixChannelSoundSetup"
            mIni.GetValue(SixChannelSoundSetup, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "SixChannelSoundSetup"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property ForceSixChannelSoundSetup() As Boolean
        Get
            mIni.Key = "ForceSixChannelSoundSetup"
            mIni.GetValue(ForceSixChannelSoundSetup, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ForceSixChannelSoundSetup"
            mIni.SetValue(Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as an integer by MediaControllerStartScreen, so reordering members would change
    ''' what saved values mean. FromJobMgr, as the first member, is 0.
    ''' </summary>
    Public Enum MediaControllerStarts
        FromJobMgr
        FromBrowse
        FromBrowseFiles
        FromBrowseArchives
    End Enum
    Public Property MediaControllerStartScreen() As MediaControllerStarts
        Get
            Dim iDefault As Integer

            mIni.Key = "MediaControllerStarts"
            ' The key text is MediaControllerStarts, not the property name. A missing key
            ' yields FromJobMgr's integer, 0.
            mIni.GetValue(iDefault, System.Convert.ToInt32(MediaControllerStarts.FromJobMgr))
            ' The cast does not validate, so a stored number with no matching member is
            ' returned as that number typed as the enum.
            MediaControllerStartScreen = CType(iDefault, MediaControllerStarts)
        End Get
        Set(ByVal Value As MediaControllerStarts)
            Dim iDefault As Integer
            ' Converted to its underlying integer so the same numeric form is written that the
            ' getter reads back.
            iDefault = CType(Value, Integer)
            mIni.Key = "MediaControllerStarts"
            mIni.SetValue(iDefault)
        End Set
    End Property

    Public Property HideSpeakersAndUntranslates() As Boolean
        Get
            mIni.Key = "HideSpeakersAndUntranslates"
            mIni.GetValue(HideSpeakersAndUntranslates, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "HideSpeakersAndUntranslates"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property UseLineNumbers() As Boolean
        Get
            mIni.Key = "UseLineNumbers"
            mIni.GetValue(UseLineNumbers, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseLineNumbers"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property HideScript() As Boolean
        Get
            mIni.Key = "HideScript"
            ' A missing key reads as True, so the script pane starts hidden.
            mIni.GetValue(HideScript, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "HideScript"
            mIni.SetValue(Value)
        End Set
    End Property
    'option to set adjust screen sizes on or off.
    Public Property AdjustScreenSizes() As Boolean
        Get
            mIni.Key = "AdjustScreenSizes"
            mIni.GetValue(AdjustScreenSizes, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "AdjustScreenSizes"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ResetOtherIniOptions() As Boolean
        Get
            mIni.Key = "ResetOtherIniOptions"
            mIni.GetValue(ResetOtherIniOptions, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ResetOtherIniOptions"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property QCFindChoice(ByVal iIndex As Integer) As String
        Get
            QCFindChoice = ""
            ' The key is QCFindChoice plus the index, for example QCFindChoice1. An unsaved
            ' slot reads as an empty string.
            mIni.Key = "QCFindChoice" & iIndex.ToString
            mIni.GetValue(QCFindChoice, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "QCFindChoice" & iIndex.ToString
            mIni.SetValue(Value, False)
        End Set
    End Property
    'added to ini
    Public Property OpenForReadbackAllowsEdits() As Boolean
        Get
            mIni.Key = "OpenForReadbackAllowsEdits"
            mIni.GetValue(OpenForReadbackAllowsEdits, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "OpenForReadbackAllowsEdits"
            mIni.SetValue(Value)
        End Set
    End Property
    'secure case
    Public Property UseSecureCase() As Boolean
        Get
            mIni.Key = "UseSecureCase"
            mIni.GetValue(UseSecureCase, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseSecureCase"
            mIni.SetValue(Value)
        End Set
    End Property
    'secure case
    Public Property SecureCaseDrive() As String
        Get
            SecureCaseDrive = ""
            mIni.Key = "SecureCaseDrive"
            ' A missing key gives an empty string. The text is returned exactly as stored,
            ' with no check that it names an existing drive.
            mIni.GetValue(SecureCaseDrive, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "SecureCaseDrive"
            mIni.SetValue(Value, False)
        End Set
    End Property
    'for feed
    Public Property FeedAlwaysAllowSave() As Boolean
        Get
            mIni.Key = "FeedAlwaysAllowSave"
            mIni.GetValue(FeedAlwaysAllowSave, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "FeedAlwaysAllowSave"
            mIni.SetValue(Value)
        End Set
    End Property
    'for Captions
    Public Property CaptionEditorWordCount() As Integer
        Get
            mIni.Key = "CaptionEditorWordCount"
            ' A missing key gives 0, returned as stored.
            mIni.GetValue(CaptionEditorWordCount, 0)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "CaptionEditorWordCount"
            mIni.SetValue(Value)
        End Set
    End Property
    'for Captions
    Public Property PreviewCharactersPerLine() As Integer
        Get
            mIni.Key = "PreviewCharactersPerLine"
            ' A missing key gives 30, returned without range checking.
            mIni.GetValue(PreviewCharactersPerLine, 30)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "PreviewCharactersPerLine"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property CaptioningAllowCorrection() As Boolean
        Get
            mIni.Key = "CaptioningAllowCorrection"
            mIni.GetValue(CaptioningAllowCorrection, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "CaptioningAllowCorrection"
            mIni.SetValue(Value)
        End Set
    End Property
    'for Captions
    Public Property ScratchPadDisplaySetFile() As String
        Get
            ScratchPadDisplaySetFile = ""
            mIni.Key = "ScratchPadDisplaySetFile"
            ' A missing key gives an empty string, unlike LastDisplaySetFile, which builds a
            ' default path.
            mIni.GetValue(ScratchPadDisplaySetFile, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "ScratchPadDisplaySetFile"
            mIni.SetValue(Value, False)
        End Set
    End Property
    'for ETSPRO
    Public Property ASCIIDirectory() As String
        Get
            ASCIIDirectory = ""
            mIni.Key = "ASCIIDirectory"
            ' The default ends in a backslash. A stored value is returned exactly as written,
            ' with or without one.
            mIni.GetValue(ASCIIDirectory, "C:\ASCII Files\", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "ASCIIDirectory"
            mIni.SetValue(Value, False)
        End Set
    End Property
    'for EtsPRO
    Public Property StopSymantec() As Boolean
        Get
            mIni.Key = "StopSymantec"
            mIni.GetValue(StopSymantec, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "StopSymantec"
            mIni.SetValue(Value)
        End Set
    End Property

    ' Added to adjust for new requirement for Video Center 
    'which uses Mp3 burnt discs in two channel mode

    Public Property MP3sAreTwoChannel() As Boolean
        Get
            mIni.Key = "MP3sAreTwoChannel"
            mIni.GetValue(MP3sAreTwoChannel, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "MP3sAreTwoChannel"
            mIni.SetValue(Value)
        End Set
    End Property


    'Saves user options on how the Brief forms will behave
    Public Property BriefFormsAreCaseSensitive() As Boolean
        Get
            mIni.Key = "BriefFormsAreCaseSensitive"
            mIni.GetValue(BriefFormsAreCaseSensitive, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "BriefFormsAreCaseSensitive"
            mIni.SetValue(Value)
        End Set
    End Property

    'saves number of seconds to wait before automatically reading back a line (when in auto mode and during messing)
    Public Property ReadbackDelay() As Integer
        Get
            mIni.Key = "ReadbackDelay"
            mIni.GetValue(ReadbackDelay, 0)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "ReadbackDelay"
            mIni.SetValue(Value)
        End Set
    End Property

    'we may opt out of mirroring wav files to a 
    'secondary (lower) drive if jobs are being created during scopes
    Public Property MirrorWaveFiles() As Boolean
        Get
            mIni.Key = "MirrorWaveFiles"
            mIni.GetValue(MirrorWaveFiles, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "MirrorWaveFiles"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property UseStandardMirrorPath() As Boolean
        Get
            mIni.Key = "UseStandardMirrorPath"
            mIni.GetValue(UseStandardMirrorPath, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseStandardMirrorPath"
            mIni.SetValue(Value)
        End Set
    End Property


    'option to turn Brief forms on or off on a
    'participant basis.
    Public Property BriefFormsOn() As Boolean
        Get
            mIni.Key = "BriefFormsOn"
            mIni.GetValue(BriefFormsOn, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "BriefFormsOn"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property NewMirrorPath() As String
        Get
            NewMirrorPath = ""
            ' Kept apart from UseStandardMirrorPath and MirrorWaveFiles. Changing either flag
            ' does not clear this path.
            mIni.Key = "NewMirrorPath"
            mIni.GetValue(NewMirrorPath, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "NewMirrorPath"
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property UseBriefFormsInCorrectionMode() As Boolean
        Get
            mIni.Key = "UseBriefFormsInCorrectionMode"
            mIni.GetValue(UseBriefFormsInCorrectionMode, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseBriefFormsInCorrectionMode"
            mIni.SetValue(Value)
        End Set
    End Property

    'for EtsPRO
    Public Property ASCIIProgramPath() As String
        Get
            ASCIIProgramPath = ""
            mIni.Key = "ASCIIProgramPath"
            ' The program path and program name are separate keys, so changing one does not
            ' update the other.
            mIni.GetValue(ASCIIProgramPath, "C:\ETSPro\ProText.exe", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "ASCIIProgramPath"
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property ASCIIProgramName() As String
        Get
            ASCIIProgramName = ""
            mIni.Key = "ASCIIProgramName"
            mIni.GetValue(ASCIIProgramName, "ProText", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "ASCIIProgramName"
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property NoSpeechGATEDisconnect() As Boolean
        Get
            mIni.Key = "NoSpeechGATEDisconnect"
            mIni.GetValue(NoSpeechGATEDisconnect, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "NoSpeechGATEDisconnect"
            mIni.SetValue(Value)
        End Set
    End Property
    'Optionally Disabled. These option switches were installed as patches and bandaids until HATS was implemented.
    'Also used to detect connectivity loss, when based on speechGate. They are not used most places.
    Public Property ShowConflicts() As Boolean
        Get
            mIni.Key = "ShowConflicts"
            mIni.GetValue(ShowConflicts, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ShowConflicts"
            mIni.SetValue(Value)
        End Set
    End Property


    ' Revision 01.09.09.029
    Public Property ConflictsResolutionMovesToNext() As Boolean
        Get
            mIni.Key = "ConflictsResolutionMovesToNext"
            mIni.GetValue(ConflictsResolutionMovesToNext, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ConflictsResolutionMovesToNext"
            mIni.SetValue(Value)
        End Set
    End Property



    'Bustout. whether the crop is a percentage or a number of seconds.
    Public Property BustoutCropIsSeconds() As Boolean
        Get
            mIni.Key = "BustoutCropIsSeconds"
            mIni.GetValue(BustoutCropIsSeconds, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "BustoutCropIsSeconds"
            mIni.SetValue(Value)
        End Set
    End Property

    'these are general scoping options, or ini options used by many screens
    'whether the logs should react to the user selecting a stream from another scope.
    Public Property ScopeLogsForStream() As Boolean
        Get
            mIni.Key = "ScopeLogsForStream"
            mIni.GetValue(ScopeLogsForStream, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ScopeLogsForStream"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property TimeOfDayIsFirst() As Boolean
        Get
            mIni.Key = "TimeOfDayIsFirst"
            mIni.GetValue(TimeOfDayIsFirst, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "TimeOfDayIsFirst"
            mIni.SetValue(Value)
        End Set
    End Property
    'added to ini
    Public Property UseStartedRecordingCheck() As Boolean
        Get
            mIni.Key = "UseStartedRecordingCheck"
            mIni.GetValue(UseStartedRecordingCheck, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseStartedRecordingCheck"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property LargeDeletionAmount() As Integer
        Get
            mIni.Key = "LargeDeletionAmount"
            ' A missing key gives 6500. It is stored separately from DisallowLargeDeletions
            ' and WarnOnLargeDeletions.
            mIni.GetValue(LargeDeletionAmount, 6500)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "LargeDeletionAmount"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property WarnOnLargeDeletions() As Boolean
        Get
            mIni.Key = "WarnOnLargeDeletions"
            ' A missing key reads as True, while DisallowLargeDeletions defaults to False.
            mIni.GetValue(WarnOnLargeDeletions, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "WarnOnLargeDeletions"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property StitchCapsWord() As Boolean
        Get
            mIni.Key = "StitchCapsWord"
            mIni.GetValue(StitchCapsWord, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "StitchCapsWord"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ClearClipboard() As Boolean
        Get
            mIni.Key = "ClearClipboard"
            mIni.GetValue(ClearClipboard, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "ClearClipboard"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property EjectMedia() As Boolean
        Get
            mIni.Key = "EjectMedia"
            mIni.GetValue(EjectMedia, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "EjectMedia"
            mIni.SetValue(Value)
        End Set
    End Property
    'ETSPro options page
    Public Property UseOldComPort() As Boolean
        Get
            mIni.Key = "UseOldComPort"
            mIni.GetValue(UseOldComPort, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseOldComPort"
            mIni.SetValue(Value)
        End Set
    End Property
    'ETSPro options page
    Public Property UseLogin() As Boolean
        Get
            mIni.Key = "UseLogin"
            mIni.GetValue(UseLogin, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseLogin"
            mIni.SetValue(Value)
        End Set
    End Property
    'not used after 6.8.5
    Public Property UseConfigurationList() As Boolean
        Get
            mIni.Key = "UseConfigurationList"
            mIni.GetValue(UseConfigurationList, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseConfigurationList"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property User() As String
        Get
            User = ""
            mIni.Key = "User"
            ' User, Room, Division and Judge each default to an empty string and are stored as
            ' plain text under their own keys.
            mIni.GetValue(User, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "User"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property Room() As String
        Get
            Room = ""
            mIni.Key = "Room"
            mIni.GetValue(Room, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "Room"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property Division() As String
        Get
            Division = ""
            mIni.Key = "Division"
            mIni.GetValue(Division, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "Division"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property Judge() As String
        Get
            Judge = ""
            mIni.Key = "Judge"
            mIni.GetValue(Judge, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "Judge"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property SlowModemDelay() As Integer
        Get
            mIni.Key = "SlowModemDelay"
            ' A missing key gives 0, returned as stored.
            mIni.GetValue(SlowModemDelay, 0)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "SlowModemDelay"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property CaptionPositionEditsAreGraphical() As Boolean
        Get
            mIni.Key = "CaptionPositionEditsAreGraphical"
            mIni.GetValue(CaptionPositionEditsAreGraphical, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "CaptionPositionEditsAreGraphical"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property PageViewRealtime() As Boolean
        Get
            mIni.Key = "PageViewRealtime"
            ' Each page view context has its own key. All default to False except
            ' PageViewScratchPad.
            mIni.GetValue(PageViewRealtime, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "PageViewRealtime"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property PageViewScope() As Boolean
        Get
            mIni.Key = "PageViewScope"
            mIni.GetValue(PageViewScope, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "PageViewScope"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property PageViewHomework() As Boolean
        Get
            mIni.Key = "PageViewHomework"
            mIni.GetValue(PageViewHomework, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "PageViewHomework"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property PageView100Realtime() As Boolean
        Get
            mIni.Key = "PageView100Realtime"
            mIni.GetValue(PageView100Realtime, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "PageView100Realtime"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property PageViewReceiveRealtimeFeed() As Boolean
        Get
            mIni.Key = "PageViewReceiveRealtimeFeed"
            mIni.GetValue(PageViewReceiveRealtimeFeed, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "PageViewReceiveRealtimeFeed"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property PageViewScratchPad() As Boolean
        Get
            mIni.Key = "PageViewScratchPad"
            mIni.GetValue(PageViewScratchPad, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "PageViewScratchPad"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property ViewNumber() As Integer
        Get
            mIni.Key = "ViewNumber"
            ' A missing key gives 0, which ViewIs treats as View.All.
            mIni.GetValue(ViewNumber, 0)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "ViewNumber"
            mIni.SetValue(Value)
        End Set
    End Property
    ''' <summary>
    ''' Members are numbered from 0 in the order listed, and ViewNumber stores those integers.
    ''' All must stay at 0, and reordering would change the meaning of saved values.
    ''' </summary>
    Public Enum View
        All
        CourtReporting
        CART
        Captioning
        Garrozo
    End Enum
    ''' <summary>
    ''' The kind of the speech engine command waiting in giCmd; None when there is no topic
    ''' command.
    ''' </summary>
    Public Enum CmdType
        None = -1
    End Enum
    ''' <summary>
    ''' Tells whether the stored view equals the requested one. When fIncludeAll is True, it
    ''' also accepts the All view.
    ''' </summary>
    Public Function ViewIs(ByVal view As View, ByVal fIncludeAll As Boolean) As Boolean
        Try
            ' The stored integer is compared with the enum's value. For example, with
            ' ViewNumber 0, CART with fIncludeAll True gives True and with False gives False.
            ' With ViewNumber 2 (CART), CART gives True either way.
            If (fIncludeAll AndAlso gOptions.ViewNumber = Options.View.All) OrElse gOptions.ViewNumber = view Then
                ViewIs = True
            Else
                ViewIs = False
            End If
        Catch ex As Exception
            ' After an exception is logged the function ends without assigning a result, so it
            ' returns False.
            gLogger.WriteException(ex, "Options", "ViewIs")
        End Try
    End Function
    Public Function ViewToText(ByVal view As View) As String
        Try
            ' Maps each defined view to its label. A value outside the four members matches no
            ' case and falls through to the empty string below.
            Select Case view
                Case Options.View.All
                    Return "All"
                Case Options.View.Captioning
                    Return "Captioning View"
                Case Options.View.CART
                    Return "CART View"
                Case Options.View.CourtReporting
                    Return "Court Reporting View"
            End Select
        Catch ex As Exception
            gLogger.WriteException(ex, "Options", "ViewToText")
        End Try
        ' Reached for unmatched values and after a logged exception.
        Return ""
    End Function
    ''' <summary>
    ''' Chooses what the case is called for the current product and view.
    ''' </summary>
    Public Function CaseIsCalled() As String
        Try
            ' Products other than SpeechCATPro always use the product's own wording, whatever
            ' the view.
            If Not gProduct.SpeechCATPro Then Return gProduct.CaseIsCalled
            ' fIncludeAll is False, so the All view does not count as CART or Captioning. For
            ' example, ViewNumber 0 gives gProduct.CaseIsCalled, while ViewNumber 2 gives
            ' Subject.
            If ViewIs(Options.View.CART, False) Then Return "Subject"
            If ViewIs(Options.View.Captioning, False) Then Return "Program"
            Return gProduct.CaseIsCalled
        Catch ex As Exception
            gLogger.WriteException(ex, "Options", "StyleIsCalled")
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Uses the same rules as CaseIsCalled but with fixed words. Non-Pro products and the All
    ''' and Court Reporting views get Style, CART gets Consumer and Captioning gets Station.
    ''' </summary>
    Public Function StyleIsCalled() As String
        Try
            If Not gProduct.SpeechCATPro Then Return "Style"
            ' fIncludeAll is False here too, so a stored ViewNumber of 0 falls through to
            ' Style.
            If ViewIs(Options.View.CART, False) Then Return "Consumer"
            If ViewIs(Options.View.Captioning, False) Then Return "Station"
            Return "Style"
        Catch ex As Exception
            gLogger.WriteException(ex, "Options", "StyleIsCalled")
        End Try
        Return ""
    End Function

    ' Revision 6.0 records             
    Public Property CheckAsYouType() As Boolean
        Get
            mIni.Key = "CheckAsYouType"
            mIni.GetValue(CheckAsYouType, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "CheckAsYouType"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property UseOldIndexes() As Boolean
        Get
            mIni.Key = "UseOldIndexes"
            mIni.GetValue(UseOldIndexes, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseOldIndexes"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property WarnToPreserveVoiceData() As Boolean
        Get
            mIni.Key = "WarnToPreserveVoiceData"
            mIni.GetValue(WarnToPreserveVoiceData, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "WarnToPreserveVoiceData"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property WithPageBreaks() As Boolean
        Get
            mIni.Key = "WithPageBreaks"
            mIni.GetValue(WithPageBreaks, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "WithPageBreaks"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property FriendlyLineAndPageNumbering() As Boolean
        Get
            mIni.Key = "FriendlyLineAndPageNumbering"
            mIni.GetValue(FriendlyLineAndPageNumbering, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "FriendlyLineAndPageNumbering"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property LimitToLinesOnPage() As Boolean
        Get
            mIni.Key = "LimitToLinesOnPage"
            mIni.GetValue(LimitToLinesOnPage, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "LimitToLinesOnPage"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property TimeStamps() As Boolean
        Get
            mIni.Key = "TimeStamps"
            mIni.GetValue(TimeStamps, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "TimeStamps"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property StartingPageNumber() As Integer
        Get
            mIni.Key = "StartingPageNumber"
            ' A missing key gives page 1, while MinimumLinesPerPage defaults to 0.
            mIni.GetValue(StartingPageNumber, 1)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "StartingPageNumber"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property MinimumLinesPerPage() As Integer
        Get
            mIni.Key = "MinimumLinesPerPage"
            mIni.GetValue(MinimumLinesPerPage, 0)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "MinimumLinesPerPage"
            mIni.SetValue(Value)
        End Set
    End Property
    Public Property DropboxFolder() As String
        Get
            DropboxFolder = ""
            mIni.Key = "DropboxFolder"
            ' The primed empty value is replaced by a default folder name when the key is
            ' missing. DropboxPath, by contrast, defaults to an empty string.
            mIni.GetValue(DropboxFolder, "Dropbox", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "DropboxFolder"
            mIni.SetValue(Value, False)
        End Set
    End Property
    Public Property DropboxPath() As String
        Get
            DropboxPath = ""
            mIni.Key = "DropboxPath"
            mIni.GetValue(DropboxPath, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "DropboxPath"
            mIni.SetValue(Value, False)
        End Set
    End Property

    'DT Lite show speakers
    Public Property DTLiteShowSpeakers() As Boolean
        Get
            mIni.Key = "DTLiteShowSpeakers"
            mIni.GetValue(DTLiteShowSpeakers, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "DTLiteShowSpeakers"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property DefaultRulesLoaded() As Boolean
        Get
            mIni.Key = "DefaultRulesLoaded"
            mIni.GetValue(DefaultRulesLoaded, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "DefaultRulesLoaded"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property OldRealtimeRulesHotkeys() As Boolean
        Get
            mIni.Key = "OldRealtimeRulesHotkeys"
            mIni.GetValue(OldRealtimeRulesHotkeys, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "OldRealtimeRulesHotkeys"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property KillDragonUIProcess() As Boolean
        Get
            mIni.Key = "KillDragonUIProcess"
            mIni.GetValue(KillDragonUIProcess, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "KillDragonUIProcess"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property Autobackup() As Boolean
        Get
            mIni.Key = "Autobackup"
            ' A missing key reads as True, so automatic backup is on by default.
            mIni.GetValue(Autobackup, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "Autobackup"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property SpeakerUntransFontSize() As Integer
        Get
            mIni.Key = "SpeakerUntransFontSize"
            ' A missing key gives 12, returned without range checking.
            mIni.GetValue(SpeakerUntransFontSize, 12)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "SpeakerUntransFontSize"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property SpeakerCollapsed() As Boolean
        Get
            mIni.Key = "SpeakerCollapsed"
            mIni.GetValue(SpeakerCollapsed, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "SpeakerCollapsed"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property UntransCollapsed() As Boolean
        Get
            mIni.Key = "UntransCollapsed"
            mIni.GetValue(UntransCollapsed, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UntransCollapsed"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property JobAmountLimit() As Integer
        Get
            mIni.Key = "JobAmountLimit"
            ' A missing key gives 1000. It is stored independently of LoadAllJobs, which
            ' defaults to True.
            mIni.GetValue(JobAmountLimit, 1000)
        End Get
        Set(ByVal Value As Integer)
            mIni.Key = "JobAmountLimit"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property LoadAllJobs() As Boolean
        Get
            mIni.Key = "LoadAllJobs"
            mIni.GetValue(LoadAllJobs, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "LoadAllJobs"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property UntransSpacesAutoFormatted() As Boolean
        Get
            mIni.Key = "UntransSpacesAutoFormatted"
            mIni.GetValue(UntransSpacesAutoFormatted, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UntransSpacesAutoFormatted"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property SpeakerUntransIsVeritcal() As Boolean
        Get
            mIni.Key = "SpeakerUntransIsVeritcal"
            ' The key text must stay exactly as spelled here, since saved files carry it. A
            ' missing key reads as True.
            mIni.GetValue(SpeakerUntransIsVeritcal, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "SpeakerUntransIsVeritcal"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property UntransAreAlphabetized() As Boolean
        Get
            mIni.Key = "UntransAreAlphabetized"
            mIni.GetValue(UntransAreAlphabetized, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UntransAreAlphabetized"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property SpeakerUntransOptionsHidden() As Boolean
        Get
            mIni.Key = "SpeakerUntransOptionsHidden"
            mIni.GetValue(SpeakerUntransOptionsHidden, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "SpeakerUntransOptionsHidden"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property UseFeedGovernorInAllScreens() As Boolean
        Get
            mIni.Key = "UseFeedGovernorInAllScreens"
            mIni.GetValue(UseFeedGovernorInAllScreens, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "UseFeedGovernorInAllScreens"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property SpeakerAutocompleteOn() As Boolean
        Get
            mIni.Key = "SpeakerAutocompleteOn"
            mIni.GetValue(SpeakerAutocompleteOn, True)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "SpeakerAutocompleteOn"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property DefaultSpeakerSource() As String
        Get
            DefaultSpeakerSource = ""
            mIni.Key = "DefaultSpeakerSource"
            ' The speaker and untranslate default sources are separate keys, both empty when
            ' unsaved.
            mIni.GetValue(DefaultSpeakerSource, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "DefaultSpeakerSource"
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property DefaultUntransSource() As String
        Get
            DefaultUntransSource = ""
            mIni.Key = "DefaultUntransSource"
            mIni.GetValue(DefaultUntransSource, "", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "DefaultUntransSource"
            mIni.SetValue(Value, False)
        End Set
    End Property

    Public Property MuteDefaultCaptureDevice() As Boolean
        Get
            mIni.Key = "MuteDefaultCaptureDevice"
            mIni.GetValue(MuteDefaultCaptureDevice, False)
        End Get
        Set(ByVal Value As Boolean)
            mIni.Key = "MuteDefaultCaptureDevice"
            mIni.SetValue(Value)
        End Set
    End Property

    Public Property OpenNotesWith() As String
        Get
            OpenNotesWith = "System Defined"
            mIni.Key = "OpenNotesWith"
            ' Primed with the same text as the default, so an unsaved choice reads as System
            ' Defined.
            mIni.GetValue(OpenNotesWith, "System Defined", False)
        End Get
        Set(ByVal Value As String)
            mIni.Key = "OpenNotesWith"
            mIni.SetValue(Value, False)
        End Set
    End Property

End Class

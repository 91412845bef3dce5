Imports System.IO
Imports System.Net.Mime.MediaTypeNames
Imports System.Security.Cryptography

<Serializable>
Partial Public Class Manager
    Inherits Common

#Region "ManagerPathFields"
    ''' <summary>
    ''' Instance field initializers run in declaration order, so this suffix must stay above every
    ''' path field that concatenates it. If it were moved below them, those fields would see Nothing
    ''' and build paths without the application subfolder. Its leading backslash joins it to the
    ''' ApplicationData path, which GetFolderPath returns without a trailing separator.
    ''' </summary>
    Private _ManagerFolderStructureForApplicationData As String = "\AlriVio\CanLucidDream"
    ''' <summary>
    ''' Each folder path is built from three parts: the roaming ApplicationData folder, the suffix
    ''' above, and a subfolder that ends in a backslash. For ApplicationData resolving to R, the
    ''' value is R &amp; suffix &amp; "\DreamScripts\". The trailing backslash lets list file names
    ''' be appended with a plain concatenation, as the list path fields below do. These initializers
    ''' run for each new instance, before the constructor body.
    ''' </summary>
    Private _ManagerFolderPathToDreamScriptFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                                                              "\DreamScripts\"
    ''' <summary>
    ''' This follows the same pattern as the folder above. The user data folders are flat siblings
    ''' directly under the application subfolder.
    ''' </summary>
    Private _ManagerFolderPathToAuthorFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData & "\Authors\"

    ''' <summary>
    ''' The user Sounds folder is separate from the Resources sound folder declared next, so the two
    ''' never resolve to the same path.
    ''' </summary>
    Private _ManagerFolderPathToSoundsFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData & "\Sounds\"

    ''' <summary>
    ''' Sound resources sit one level deeper, under Resources, next to the folder layout of the user
    ''' data.
    ''' </summary>
    Private _ManagerFolderPathToSoundsResourceFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) &
                                                                 _ManagerFolderStructureForApplicationData & "\Resources\Sounds\"

    Private _ManagerFolderPathToScheduleListFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                                                                "\ScheduleLists\"

    ''' <summary>
    ''' Several folder names contain spaces, such as "ScheduleList Items", "Schedule Items" and
    ''' "DreamScenario Items". Any code that hands these paths to a command line must quote them.
    ''' </summary>
    Private _ManagerFolderPathToScheduleListItemFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                                                                   "\ScheduleList Items\"

    Private _ManagerFolderPathToWaitFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                                                       "\Waits\"

    Private _ManagerFolderPathToScheduleFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                                                           "\Schedules\"

    Private _ManagerFolderPathToScheduleItemFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                                                               "\Schedule Items\"

    ''' <summary>
    ''' The XML folder has no list file field in this class.
    ''' </summary>
    Private _ManagerFolderPathToXMLFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData & "\XML\"

    ''' <summary>
    ''' This path is two levels deep. The WBTB method folder has no list file path below, unlike
    ''' most other object kinds here.
    ''' </summary>
    Private _ManagerFolderPathToWBTBMethodFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                                                             "\Methods\WBTB\"

    Private _ManagerFolderPathToCountTechniqueFolder As String =
                Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                "\Techniques\Count\"

    ''' <summary>
    ''' The settings file, whose full path is built at the end of this region, lives in this same
    ''' folder.
    ''' </summary>
    Private _ManagerFolderPathToSettingsFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                                                           "\Settings\"

    ''' <summary>
    ''' This folder pairs with the .pgf package extension and filter. There is no list file path for
    ''' it.
    ''' </summary>
    Private _ManagerFolderPathToPackagesFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                                                           "\Packages\"

    Private _ManagerFolderPathToDreamScenarioItemFolder As String =
                Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                "\DreamScenario Items\"

    Private _ManagerFolderPathToDreamScenarioFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                                                                "\DreamScenarios\"

    ''' <summary>
    ''' The sample folders mirror the user folders one level down under Samples. This keeps sample
    ''' objects apart from user objects that have the same file names.
    ''' </summary>
    Private _ManagerFolderPathToSampleDreamScriptFolder As String =
                Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                "\Samples\DreamScripts\"

    Private _ManagerFolderPathToSampleAuthorFolder As String =
                Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                "\Samples\Authors\"

    Private _ManagerFolderPathToSampleSoundsFolder As String =
                Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                "\Samples\Sounds\"

    Private _ManagerFolderPathToSampleScheduleListFolder As String =
                Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                "\Samples\ScheduleLists\"

    Private _ManagerFolderPathToSampleScheduleListItemFolder As String =
                Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                "\Samples\ScheduleList Items\"

    Private _ManagerFolderPathToSampleWaitFolder As String =
                Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                "\Samples\Waits\"

    Private _ManagerFolderPathToSampleScheduleFolder As String =
                Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                "\Samples\Schedules\"

    Private _ManagerFolderPathToSampleScheduleItemFolder As String =
                Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                "\Samples\Schedule Items\"

    Private _ManagerFolderPathToSampleCountTechniqueFolder As String =
                Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                "\Samples\Techniques\Count\"

    Private _ManagerFolderPathToSampleDreamScenarioItemFolder As String =
                Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                "\Samples\DreamScenario Items\"

    Private _ManagerFolderPathToSampleDreamScenarioFolder As String =
                Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _ManagerFolderStructureForApplicationData &
                "\Samples\DreamScenarios\"

    ''' <summary>
    ''' List file paths depend on the folder fields above, which is why they are declared after
    ''' them. If they were declared earlier, they would hold only the file name. For example, the
    ''' author list resolves to the Authors folder path followed by AuthorsList.lst.
    ''' </summary>
    Private _ManagerPathToAuthorList As String = _ManagerFolderPathToAuthorFolder & "AuthorsList.lst"
    Private _ManagerPathToDreamScriptList As String = _ManagerFolderPathToDreamScriptFolder & "DreamScriptList.lst"
    Private _ManagerPathToSoundsList As String = _ManagerFolderPathToSoundsFolder & "SoundList.lst"
    Private _ManagerPathToWaitList As String = _ManagerFolderPathToWaitFolder & "WaitList.lst"
    Private _ManagerPathToScheduleListList As String = _ManagerFolderPathToScheduleListFolder & "ScheduleListList.lst"

    Private _ManagerPathToScheduleListItemList As String =
                _ManagerFolderPathToScheduleListItemFolder & "ScheduleListItemList.lst"

    Private _ManagerPathToScheduleList As String = _ManagerFolderPathToScheduleFolder & "ScheduleList.lst"
    Private _ManagerPathToScheduleItemList As String = _ManagerFolderPathToScheduleItemFolder & "ScheduleItemList.lst"

    Private _ManagerPathToCountTechniqueList As String = _ManagerFolderPathToCountTechniqueFolder &
                                                         "CountTechniqueList.lst"

    Private _ManagerPathToDreamScenarioItemList As String = _ManagerFolderPathToDreamScenarioItemFolder &
                                                            "DreamScenarioItemList.lst"

    Private _ManagerPathToDreamScenarioList As String = _ManagerFolderPathToDreamScenarioFolder &
                                                        "DreamScenarioList.lst"

    ''' <summary>
    ''' The sample author list is named AuthorList.lst, while the user author list is
    ''' AuthorsList.lst. The sample names therefore cannot be derived from the user names by
    ''' swapping only the folder.
    ''' </summary>
    Private _ManagerPathToSampleAuthorList As String = _ManagerFolderPathToSampleAuthorFolder & "AuthorList.lst"

    Private _ManagerPathToSampleDreamScriptList As String =
                _ManagerFolderPathToSampleDreamScriptFolder & "DreamScriptList.lst"

    Private _ManagerPathToSampleSoundsList As String = _ManagerFolderPathToSampleSoundsFolder & "SoundList.lst"
    Private _ManagerPathToSampleWaitList As String = _ManagerFolderPathToSampleWaitFolder & "WaitList.lst"

    Private _ManagerPathToSampleScheduleListList As String = _ManagerFolderPathToSampleScheduleListFolder &
                                                             "ScheduleListList.lst"

    Private _ManagerPathToSampleScheduleListItemList As String =
                _ManagerFolderPathToSampleScheduleListItemFolder & "ScheduleListItemList.lst"

    Private _ManagerPathToSampleScheduleList As String = _ManagerFolderPathToSampleScheduleFolder & "ScheduleList.lst"

    Private _ManagerPathToSampleScheduleItemList As String =
                _ManagerFolderPathToSampleScheduleItemFolder & "ScheduleItemList.lst"

    Private _ManagerPathToSampleCountTechniqueList As String = _ManagerFolderPathToSampleCountTechniqueFolder &
                                                               "CountTechniqueList.lst"

    Private _ManagerPathToSampleDreamScenarioItemList As String = _ManagerFolderPathToSampleDreamScenarioItemFolder &
                                                                  "DreamScenarioItemList.lst"

    Private _ManagerPathToSampleDreamScenarioList As String =
                _ManagerFolderPathToSampleDreamScenarioFolder & "DreamScenarioList.lst"

    ''' <summary>
    ''' This path is rebuilt from ApplicationData rather than from the settings folder field. It
    ''' still resolves to that same folder, followed by Settings.sgf.
    ''' </summary>
    Private _ManagerPathToSettingsFile As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) &
                                                   _ManagerFolderStructureForApplicationData & "\Settings\Settings.sgf"
#End Region

#Region "PropertiesApplicationSave"
    ''' <summary>
    ''' Both flags start False, so settings are neither saved on close nor opened on start unless
    ''' other code sets them.
    ''' </summary>
    Private _ManagerSaveSettingsToFileOnApplicationClose As Boolean = False
    Private _ManagerOpenSettingsOnApplicationOpen As Boolean = False
#End Region

#Region "PropertiesObjectLists"
    ''' <summary>
    ''' Every object list starts empty. LoadAllListsOfObjects replaces these lists rather than
    ''' filling them, so a reference to an old list taken earlier stops tracking the manager after a
    ''' load. Because the class is marked Serializable, these lists are part of its serialized
    ''' state.
    ''' </summary>
    Private _ManagerListOfDreamScripts As New List(Of DreamScript)
    Private _ManagerListOfAuthors As New List(Of Author)
    Private _ManagerListOfSounds As New List(Of Sound)
    Private _ManagerListOfScheduleLists As New List(Of ScheduleList)
    Private _ManagerListOfScheduleListItems As New List(Of ScheduleListItem)
    Private _ManagerListOfWaits As New List(Of Wait)
    Private _ManagerListOfMediaFileInfoObjects As New List(Of FileInfo)
    Private _ManagerListOfScheduleItems As New List(Of ScheduleItem)
    Private _ManagerListOfSchedules As New List(Of Schedule)
    Private _ManagerListOfCountTechniques As New List(Of CountTechnique)
    Private _ManagerListOfDreamScenarioItems As New List(Of DreamScenarioItem)
    Private _ManagerListOfDreamScenarios As New List(Of DreamScenario)
    ''' <summary>
    ''' This list starts empty. _ManagerCheckSampleObjectMD5HashValue is False by default and in
    ''' both branches of SetupDeveloperMode.
    ''' </summary>
    Private _ManagerListOfValidSampleMD5HashValues As New List(Of String)
    Private _ManagerListOfCategories As New List(Of String)
    Private _ManagerListOfResourceSoundFiles As New List(Of ResourceSound)
#End Region

#Region "PropertiesFiltersDialogBoxes"
    ''' <summary>
    ''' Each filter is a pipe-separated run of description and pattern pairs, the format used by
    ''' .NET file dialog Filter properties. The object's own extension comes first and All Files is
    ''' the fallback entry. The pattern must agree with the extension field of the same object kind
    ''' below.
    ''' </summary>
    Private _ManagerDreamScriptFilter As String = "DreamScript Files [*.dsf*]|*.dsf|All Files [*.*]|*.*"
    Private _ManagerAuthorFilter As String = "Author Files [*.atf*]|*.atf|All Files [*.*]|*.*"
    Private _ManagerWaitFilter As String = "Wait Files [*.waf*]|*.waf|All Files [*.*]|*.*"
    Private _ManagerScheduleListFilter As String = "ScheduleList Files [*.slf*]|*.slf|All Files [*.*]|*.*"

    Private _ManagerScheduleListItemFilter As String =
                "ScheduleList Item Files [*.sli*]|*.sli|All Files [*.*]|*.*"

    Private _ManagerSoundFilter As String = "Sound Files [*.sdf*]|*.sdf|All Files [*.*]|*.*"
    Private _ManagerWBTBMethodFilter As String = "WBTB Method Files [*.wbm*]|*.wbm|All Files [*.*]|*.*"
    ''' <summary>
    ''' Media objects have only the All Files entry, so no extension is imposed on them by the
    ''' filter.
    ''' </summary>
    Private _ManagerMediaObjectFilter As String = "All Files [*.*]|*.*"
    Private _ManagerScheduleFilter As String = "Schedule Files [*.shf*]|*.shf|All Files [*.*]|*.*"
    Private _ManagerScheduleItemFilter As String = "Schedule Item Files [*.sif*]|*.sif|All Files [*.*]|*.*"
    Private _ManagerPackageFilter As String = "Package Files [*.pgf*]|*.pgf|All Files [*.*]|*.*"
    ''' <summary>
    ''' This filter is shared by the .lst list files whose paths are built in the path region.
    ''' </summary>
    Private _ManagerListFilter As String = "List Files [*.lst*]|*.lst|All Files [*.*]|*.*"

    Private _ManagerCountTechniqueFilter As String =
                "Count Technique Files [*.ctf*]|*.ctf|All Files [*.*]|*.*"

    Private _ManagerDreamScenarioItemFilter As String =
                "DreamScenario Item Files [*.dsif*]|*.dsif|All Files [*.*]|*.*"

    Private _ManagerDreamScenarioFilter As String = "DreamScenario Files [*.dscf*]|*.dscf|All Files [*.*]|*.*"
#End Region

#Region "PropertiesFileExtensions"
    ''' <summary>
    ''' Each extension includes its leading dot, so it can be appended directly to a bare file name.
    ''' Each one matches the pattern in the filter of the same object kind. The DreamScenario item
    ''' and DreamScenario extensions are four letters long, not three.
    ''' </summary>
    Private _ManagerDreamScriptFileExtension As String = ".dsf"
    Private _ManagerAuthorFileExtension As String = ".atf"
    Private _ManagerWaitFileExtension As String = ".waf"
    Private _ManagerScheduleListFileExtension As String = ".slf"
    Private _ManagerScheduleListItemFileExtension As String = ".sli"
    Private _ManagerSoundFileExtension As String = ".sdf"
    Private _ManagerWBTBMethodFileExtension As String = ".wbm"
    Private _ManagerScheduleFileExtension As String = ".shf"
    Private _ManagerScheduleItemFileExtension As String = ".sif"
    Private _ManagerPackageFileExtension As String = ".pgf"
    Private _ManagerCountTechniqueFileExtension As String = ".ctf"
    Private _ManagerDreamScenarioItemFileExtension As String = ".dsif"
    Private _ManagerDreamScenarioFileExtension As String = ".dscf"
#End Region

#Region "ValidatingLoadingFromLists"


    ''' <summary>
    ''' These are the defaults for checks made while loading from lists: object checks and validity
    ''' checks are on, and version checks are off.
    ''' </summary>
    Private _ManagerCheckObjectsWhenLoadingFromLists As Boolean = True

    Private _ManagerCheckObjectVersionsWhenLoadingFromLists As Boolean = False

    Private _ManagerCheckIfObjectIsAValidObjectWhenLoadingFromLists As Boolean = True

    ''' <summary>
    ''' This array holds exactly five type names as literal strings. Their spelling and spacing,
    ''' including "Stop ScheduleList Item", are part of each value.
    ''' </summary>
    Private _ManagerListOfScheduleListItemTypes As String() = New String() _
        {
            "DreamScript",
            "Sound",
            "Wait",
            "Loop",
            "Stop ScheduleList Item"
        }
#End Region

#Region "PropertiesLoadOnStartup"

#Region "PropertiesLoadFromFile"
    ''' <summary>
    ''' In this region, every save-on-close flag and every add-on-open flag starts True.
    ''' </summary>
    Private _ManagerSaveDreamScriptObjectsToFileOnApplicationClose As Boolean = True
    Private _ManagerAddDreamScriptObjectsToDreamScriptListOnApplicationOpen As Boolean = True
    Private _ManagerSaveAuthorObjectsToFileOnApplicationClose As Boolean = True
    Private _ManagerAddAuthorObjectsToAuthorListOnApplicationOpen As Boolean = True
    Private _ManagerSaveSoundObjectsToFileOnApplicationClose As Boolean = True
    Private _ManagerAddSoundObjectsToSoundListOnApplicationOpen As Boolean = True
    Private _ManagerSaveScheduleListObjectsToFileOnApplicationClose As Boolean = True

    Private _ManagerAddScheduleListObjectsToScheduleListListOnApplicationOpen As Boolean =
                True

    Private _ManagerSaveScheduleListItemObjectsToFileOnApplicationClose As Boolean = True

    Private _ManagerAddScheduleListItemObjectsToScheduleListListOnApplicationOpen As Boolean =
                True

    Private _ManagerSaveWaitObjectsToFileOnApplicationClose As Boolean = True
    Private _ManagerAddWaitObjectsToWaitListOnApplicationOpen As Boolean = True
    ''' <summary>
    ''' The six fields from here down are declared without As Boolean. They are therefore typed
    ''' Object, each holding a boxed True.
    ''' </summary>
    Private _ManagerSaveWBTBMethodObjectsToFileOnApplicationClose = True
    Private _ManagerAddWBTBMethodObjectsToWBTBMethodListOnApplicationOpen = True
    Private _ManagerSaveScheduleObjectsToFileOnApplicationClose = True
    Private _ManagerAddScheduleObjectsToScheduleItemListOnApplicationOpen = True
    Private _ManagerSaveScheduleItemObjectsToFileOnApplicationClose = True
    Private _ManagerAddScheduleItemObjectsToScheduleItemListOnApplicationOpen = True
#End Region

    ''' <summary>
    ''' This is off by default, and neither branch of SetupDeveloperMode changes it.
    ''' </summary>
    Private _ManagerCalculateuniqueHashCodeWhenDreamScriptObjectIsSaved As Boolean = False
#End Region

#Region "PropertiesFileVersions"
    ''' <summary>
    ''' By default the user is told about objects saved from other versions. The second flag records
    ''' whether any such object has been found, and it starts False.
    ''' </summary>
    Private _ManagerInformUserOfSavedObjectsFromDifferentVersions As Boolean = True
    Private _ManagerAreAnySavedObjectsFromDifferentVersions As Boolean = False
#End Region

#Region "PropertiesSaveOnClose"
    ''' <summary>
    ''' This overall flag starts False, apart from the per-kind save flags above, which start True.
    ''' </summary>
    Private _ManagerSaveObjectsToFileOnApplicationClose As Boolean = False
#End Region

#Region "PropertiesDeveloperMode"
    ''' <summary>
    ''' These defaults equal the values SetupDeveloperMode assigns for "None". Constructing with
    ''' _ManagerDeveloperMode left at "None" therefore leaves all of them unchanged.
    ''' </summary>
    Private _ManagerSampleFilesCannotBeEdited As Boolean = True
    Private _ManagerSampleFilesCannotBeCopied As Boolean = False
    Private _ManagerSampleObjectsCannotBeDeleted As Boolean = False
    Private _ManagerLockedObjectsCannotBeOpened As Boolean = True
    Private _ManagerSaveAsMenuIsDisabledFromSampleObjects As Boolean = True
    Private _ManagerSaveSampleObjectsToFile As Boolean = False
    Private _ManagerAllObjectsAreSampleObjects As Boolean = False
    Private _ManagerPlayAllObjects As Boolean = False
    Private _ManagerCheckSampleObjectMD5HashValue As Boolean = False
    Private _ManagerAllObjectsDateCreatedFieldIsSetToNow As Boolean = False
    Private _ManagerBackupFileIfExists As Boolean = True
    ''' <summary>
    ''' SetupDeveloperMode acts only on "None" and "DebugSample". Any other value leaves the flags
    ''' above at their field defaults.
    ''' </summary>
    Private _ManagerDeveloperMode As String = "None"
#End Region

#Region "PropertiesBetaMode"
    Private _ManagerIsBetaVersion As Boolean = True
    ''' <summary>
    ''' This field has no initializer, so it starts as False.
    ''' </summary>
    Private _BetaVersionIsOverInObjects As Boolean
#End Region

#Region "PropertiesTextToSpeech"
    Private _ManagerMaximumTextLengthForTestingTextToSpeech As Integer = 250
#End Region

#Region "PropertiesEncryptionAndDecryptionKeys"
    Private _DESKey As Byte() = New Byte() _
        {
            &H0,
            &H0,
            &H0,
            &H0,
            &H0,
            &H0,
            &H0,
            &H0
        }

    Private _DESInitializationVector As Byte() = New Byte() _
        {
            &H0,
            &H1,
            &H2,
            &H3,
            &H4,
            &H5,
            &H6,
            &H7,
            &H8,
            &H9
        }
#End Region

#Region "Methods"

#Region "MethodsConstructor"
    ''' <summary>
    ''' All paths are already built by the field initializers when this body runs, so folder
    ''' creation can use them. If folder creation throws, the handler runs and SetupDeveloperMode is
    ''' skipped. With the mode at "None", the flags already hold the same values, so the flag state
    ''' ends up the same either way.
    ''' </summary>
    Public Sub New()
        Try
            ManagerCreateAllFolderStructures()
            SetupDeveloperMode(_ManagerDeveloperMode)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
#End Region

#Region "DeveloperMode"
    ''' <summary>
    ''' Each branch assigns all eleven flags, so a mode's result never depends on earlier flag
    ''' values. "DebugSample" opens sample objects to editing, Save As and saving to file. It also
    ''' lets locked objects be opened, plays all objects, marks every object as a sample and sets
    ''' created dates to now. Backups stay on and MD5 checking stays off in both modes.
    ''' </summary>
    Private Sub SetupDeveloperMode(ByVal DeveloperType As String)
        Try
            If DeveloperType = "None" Then
                _ManagerSampleFilesCannotBeEdited = True
                _ManagerSampleFilesCannotBeCopied = False
                _ManagerSampleObjectsCannotBeDeleted = False
                _ManagerLockedObjectsCannotBeOpened = True
                _ManagerSaveAsMenuIsDisabledFromSampleObjects = True
                _ManagerSaveSampleObjectsToFile = False
                _ManagerAllObjectsAreSampleObjects = False
                _ManagerPlayAllObjects = False
                _ManagerCheckSampleObjectMD5HashValue = False
                _ManagerAllObjectsDateCreatedFieldIsSetToNow = False
                _ManagerBackupFileIfExists = True
            ElseIf DeveloperType = "DebugSample" Then
                _ManagerSampleFilesCannotBeEdited = False
                _ManagerSampleFilesCannotBeCopied = False
                _ManagerSampleObjectsCannotBeDeleted = False
                _ManagerLockedObjectsCannotBeOpened = False
                _ManagerSaveAsMenuIsDisabledFromSampleObjects = False
                _ManagerSaveSampleObjectsToFile = True
                _ManagerAllObjectsAreSampleObjects = True
                _ManagerPlayAllObjects = True
                _ManagerCheckSampleObjectMD5HashValue = False
                _ManagerAllObjectsDateCreatedFieldIsSetToNow = True
                _ManagerBackupFileIfExists = True
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' This method loads nine kinds of list in a fixed order, each from its list path above. A
    ''' loader's result replaces the manager list only when it is not Nothing. A kind whose loader
    ''' returns Nothing keeps its current list, which is empty on a new instance. Dream scenarios,
    ''' dream scenario items, categories and media lists are not touched here.
    ''' </summary>
    Public Sub LoadAllListsOfObjects()
        ' A single Try covers all nine loads, so a throwing loader stops the rest. For example, an
        ' exception in the sound load leaves authors, count techniques and DreamScripts updated.
        ' Sounds and the five later kinds keep their previous contents.
        Try
            Dim _TempListOfAuthors As List(Of Author)
            _TempListOfAuthors = LoadAuthorListFromFile(_ManagerPathToAuthorList)

            If _TempListOfAuthors IsNot Nothing Then
                ' The returned list object itself becomes the manager's list, with nothing copied
                ' element by element.
                _ManagerListOfAuthors = _TempListOfAuthors
            End If

            Dim _TempListOfCountTechniques As List(Of CountTechnique)
            _TempListOfCountTechniques = LoadCountTechniqueListFromFile(_ManagerPathToCountTechniqueList)

            If _TempListOfCountTechniques IsNot Nothing Then
                _ManagerListOfCountTechniques = _TempListOfCountTechniques
            End If

            Dim _TempListOfDreamScripts As List(Of DreamScript)
            _TempListOfDreamScripts = LoadDreamScriptListFromFile(_ManagerPathToDreamScriptList)

            If _TempListOfDreamScripts IsNot Nothing Then
                _ManagerListOfDreamScripts = _TempListOfDreamScripts
            End If

            Dim _TempListOfSounds As List(Of Sound)
            _TempListOfSounds = LoadSoundListFromFile(_ManagerPathToSoundsList)

            If _TempListOfSounds IsNot Nothing Then
                _ManagerListOfSounds = _TempListOfSounds
            End If


            Dim _TempListOfScheduleList As List(Of ScheduleList)
            ' This loads ScheduleList objects from ScheduleListList.lst. Don't confuse it with
            ' LoadScheduleListFromFile further down, which reads ScheduleList.lst and returns
            ' Schedule objects.
            _TempListOfScheduleList = LoadScheduleListListfromFile(_ManagerPathToScheduleListList)

            If _TempListOfScheduleList IsNot Nothing Then
                _ManagerListOfScheduleLists = _TempListOfScheduleList
            End If

            Dim _TempListOfScheduleListItems As List(Of ScheduleListItem)
            ' Schedule list items come from their own list file, separate from the schedule items
            ' loaded last.
            _TempListOfScheduleListItems = LoadScheduleListItemListfromFile(_ManagerPathToScheduleListItemList)

            If _TempListOfScheduleListItems IsNot Nothing Then
                _ManagerListOfScheduleListItems = _TempListOfScheduleListItems
            End If

            Dim _TempListOfWaits As List(Of Wait)
            _TempListOfWaits = LoadWaitListfromFile(_ManagerPathToWaitList)

            If _TempListOfWaits IsNot Nothing Then
                _ManagerListOfWaits = _TempListOfWaits
            End If

            Dim _TempListOfSchedules As List(Of Schedule)
            ' This uses the Schedule folder's ScheduleList.lst path and yields a list of Schedule
            ' objects, despite the loader's name.
            _TempListOfSchedules = LoadScheduleListFromFile(_ManagerPathToScheduleList)

            If _TempListOfSchedules IsNot Nothing Then
                _ManagerListOfSchedules = _TempListOfSchedules
            End If

            Dim _TempListOfScheduleItems As List(Of ScheduleItem)
            ' Schedule items load last. Any exception before this point leaves them at their
            ' previous contents.
            _TempListOfScheduleItems = LoadScheduleItemListFromFile(_ManagerPathToScheduleItemList)

            If _TempListOfScheduleItems IsNot Nothing Then
                _ManagerListOfScheduleItems = _TempListOfScheduleItems
            End If
        Catch ex As Exception
            ' An exception from any of the nine loads ends up here, passed with the same two True
            ' arguments used in the constructor and in SetupDeveloperMode.
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
#End Region

End Class

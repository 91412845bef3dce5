Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Security.Cryptography
''' <summary>
''' Decides whether the application is registered on this machine, using a key file in the user's
''' roaming application-data folder. CheckApplicationRegistrationKey is the entry point. It reads
''' the file and first verifies the stored name and machine ID against the current product name and
''' this machine's hardware. It then verifies the stored registration key against that machine ID.
''' Any failure writes a fresh key file for this machine. The result is left in
''' IsApplicationRegistered and RegistrationMessage, and the message is then pushed into every form
''' title.
''' </summary>
Public Class Registration

    ''' <summary>
    ''' Holds Nothing until CheckApplicationRegistrationKey or
    ''' GenerateAndSaveRegistrationKeyObjectToFile assigns either the key read from disk or a newly
    ''' generated one.
    ''' </summary>
    Private _RegistrationKeyObject As RegistrationKey
    Private _FolderStructureForApplicationData As String = "\AlriVio\CanLucidDream"
    ''' <summary>
    ''' Built from the ApplicationData special folder plus the subfolder field above. Field
    ''' initializers run in declaration order, so _FolderStructureForApplicationData must stay
    ''' declared before this field; otherwise it would still be Nothing when concatenated.
    ''' </summary>
    Private _RegistrationKeyFileName As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _FolderStructureForApplicationData & "\RegistrationKey.key"
    ''' <summary>
    ''' Only CheckApplicationRegistrationKey sets this to True, and only when a key read from disk
    ''' passes both the attribute check and the registration-key check.
    ''' </summary>
    Private _IsApplicationRegistered As Boolean = False 'Initialized to False for safety
    Private _WebsiteAddress As String = "http://www.alrivio.example/canluciddream/"
    ''' <summary>
    ''' Stays Nothing until CheckApplicationRegistrationKey copies one of the two suffixes below
    ''' into it. UpdateAllFormsWithRegistrationMessage then appends it to the product name and
    ''' version in every form title.
    ''' </summary>
    Private _RegistrationMessage As String
    Private _RegistrationRegisteredMessage As String = " - Beta Release "
    Private _RegistrationNotRegisteredMessage As String = " - Beta Release "

    ' -----------------------------------------------------------
    ' Properties
    ' -----------------------------------------------------------

    Property IsApplicationRegistered() As Boolean
        Get
            Return _IsApplicationRegistered
        End Get
        Set(ByVal value As Boolean)
            _IsApplicationRegistered = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a new path redirects both reading and writing of the key file. It also changes the
    ''' directory that CheckApplicationRegistrationKey creates, because that directory is derived
    ''' from this path.
    ''' </summary>
    Property RegistrationKeyFileName() As String
        Get
            Return _RegistrationKeyFileName
        End Get
        Set(ByVal value As String)
            _RegistrationKeyFileName = value
        End Set
    End Property


    Property RegistrationKeyObject() As RegistrationKey
        Get
            Return _RegistrationKeyObject
        End Get
        Set(ByVal value As RegistrationKey)
            _RegistrationKeyObject = value
        End Set
    End Property

    Property WebsiteAddress() As String
        Get
            Return _WebsiteAddress
        End Get
        Set(ByVal value As String)
            _WebsiteAddress = value
        End Set
    End Property

    Property RegistrationMessage() As String
        Get
            Return _RegistrationMessage
        End Get
        Set(ByVal value As String)
            _RegistrationMessage = value
        End Set
    End Property

    Property RegistrationNotRegisteredMessage() As String
        Get
            Return _RegistrationNotRegisteredMessage
        End Get
        Set(ByVal value As String)
            _RegistrationNotRegisteredMessage = value
        End Set
    End Property

    Property RegistrationRegisteredMessage() As String
        Get
            Return _RegistrationRegisteredMessage
        End Get
        Set(ByVal value As String)
            _RegistrationRegisteredMessage = value
        End Set
    End Property

    ''' <summary>
    ''' Recomputes the machine ID from the hardware values passed in and compares it with the stored
    ''' ID. The result is True only on an exact string match, and any exception yields False.
    ''' </summary>
    Private Function ValidateMachineID(ByVal MachineID As String, ByVal ApplicationName As String, ByVal ProcessorID As String, ByVal OSSerialNumber As String) As Boolean
        Try

            ' The hash input is ProcessorID followed by OSSerialNumber, with ApplicationName as
            ' the second argument. This must match GenerateMachineID exactly, or every existing
            ' key file would fail and be regenerated.
            If MD5HashString(ProcessorID & OSSerialNumber, ApplicationName) = MachineID Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A registration key is accepted when it equals the hash of ApplicationName followed by
    ''' MachineKey, using a fixed literal as the second argument. GenerateRegistrationKeyObject
    ''' never fills RegistrationKey, so a key object written by this class carries no registration
    ''' key value of its own.
    ''' </summary>
    Function ValidateRegistrationKey(RegistrationKey As String, ApplicationName As String, ByVal MachineKey As String) As Boolean
        Try

            ' This comparison is the only test of the registration key. Its result becomes
            ' IsApplicationRegistered directly in CheckApplicationRegistrationKey.
            If RegistrationKey = MD5HashString(ApplicationName & MachineKey, "ApplicationRegistrationKey") Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs a WMI query over Win32_Processor and keeps the processorId of each row, so only the
    ''' last processor enumerated counts. With no rows the result is an empty string. There is no
    ''' Try block: a query failure, or a null property that makes ToString throw, propagates to
    ''' callers, which catch it in their own handlers.
    ''' </summary>
    Friend Function GetProcessorId() As String
        Dim strProcessorId As String = String.Empty
        Dim query As System.Management.SelectQuery = New System.Management.SelectQuery("Win32_processor")
        Dim search As System.Management.ManagementObjectSearcher = New System.Management.ManagementObjectSearcher(query)
        Dim info As System.Management.ManagementObject


        For Each info In search.[Get]()
            strProcessorId = info("processorId").ToString()
        Next
        Return strProcessorId
    End Function

    ''' <summary>
    ''' Same pattern as GetProcessorId, applied to the SerialNumber of Win32_OperatingSystem. The
    ''' last row wins, an empty string is returned when there are no rows, and exceptions propagate
    ''' to the caller.
    ''' </summary>
    Friend Function GetOSSerialNumber() As String
        Dim strSerialNumber As String = String.Empty
        Dim query As System.Management.SelectQuery = New System.Management.SelectQuery("Win32_OperatingSystem")
        Dim search As System.Management.ManagementObjectSearcher = New System.Management.ManagementObjectSearcher(query)
        Dim info As System.Management.ManagementObject


        For Each info In search.[Get]()
            strSerialNumber = info("SerialNumber").ToString()
        Next
        Return strSerialNumber
    End Function

    ''' <summary>
    ''' Produces the machine ID stored in a new key. It passes the same arguments to MD5HashString,
    ''' in the same order, as ValidateMachineID, so a key generated here validates later on the same
    ''' hardware under the same product name.
    ''' </summary>
    Private Function GenerateMachineID(ByVal ApplicationName As String, ByVal ProcessorID As String, ByVal OSSerialNumber As String) As String
        Try
            Return MD5HashString(ProcessorID & OSSerialNumber, ApplicationName)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Appends Password to Input, encodes the text as UTF-8, and hashes it with MD5 into 16 bytes.
    ''' It then formats those bytes as 32 uppercase hex characters and inserts a dash after the
    ''' fourth. Only the concatenated text matters, so ("AB", "C") and ("A", "BC") produce the same
    ''' result.
    ''' </summary>
    Private Function MD5HashString(ByVal Input As String, Password As String) As String
        ' On Error Resume Next skips any failing statement and carries on. A failure therefore
        ' makes the function return Nothing instead of raising an error to the caller.
        On Error Resume Next
        Dim MD5 As New MD5CryptoServiceProvider
        Dim Results As Byte()
        Dim FormatedString As String

        Dim IPutStream = System.Text.Encoding.UTF8.GetBytes(Input & Password)
        Results = MD5.ComputeHash(IPutStream)
        ' BitConverter.ToString yields pairs such as "0F-A3-...". Removing the dashes leaves a
        ' 32-character hex string.
        FormatedString = BitConverter.ToString(Results).Replace("-", Nothing).ToUpper

        ' The result splits the 32 characters after the fourth. For example, "ABCD1234..." becomes
        ' "ABCD-1234...", 33 characters in all.
        Return FormatedString.Substring(0, 4) & "-" & FormatedString.Substring(4)

    End Function

    ''' <summary>
    ''' Parses the path with FileInfo, which does not require the file to exist, and returns its
    ''' directory with a trailing backslash. For example, "C:\a\b\x.key" gives "C:\a\b\". A
    ''' malformed path raises inside the Try, and the method returns Nothing.
    ''' </summary>
    Function GetDirectoryNameFromFileName(FileName As String) As String
        ' ----------------------------------------------------------------------------------------------------------------------
        ' Returns Directory Name only - Including trailing slash - ALWAYS!
        ' ----------------------------------------------------------------------------------------------------------------------
        Try
            Dim fiOutFileInfo As System.IO.FileInfo
            fiOutFileInfo = New System.IO.FileInfo(FileName)
            Return AddTrailingSlash(fiOutFileInfo.DirectoryName)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Returns only the last path segment; for example, "C:\a\b\x.key" gives "x.key". A malformed
    ''' path makes it return Nothing.
    ''' </summary>
    Function GetFileNameFromFullFileNamePath(FilePath As String) As String
        ' ----------------------------------------------------------------------------------------------------------------------
        ' Returns File Name only
        ' ----------------------------------------------------------------------------------------------------------------------
        Try
            Dim fiOutFileInfo As System.IO.FileInfo
            fiOutFileInfo = New System.IO.FileInfo(FilePath)
            Return fiOutFileInfo.Name
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Looks at the last character only: "C:\a" becomes "C:\a\", while "C:\a\" is returned
    ''' unchanged. Assigning to the function name sets the return value.
    ''' </summary>
    Function AddTrailingSlash(dataForTrailingString As String) As String
        Try
            If Right(dataForTrailingString, 1) <> "\" Then
                AddTrailingSlash = dataForTrailingString & "\"
            Else
                AddTrailingSlash = dataForTrailingString
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds a key for the current machine: Name is the running product name, and MachineID is
    ''' hashed from this machine's processor ID and OS serial number. RegistrationKey is left unset.
    ''' Any exception, including one from the WMI lookups, returns Nothing.
    ''' </summary>
    Private Function GenerateRegistrationKeyObject() As RegistrationKey
        ' ----------------------------------------------------------------------------------------------------------------------
        ' Create a Registration Key Object for this machine
        ' ----------------------------------------------------------------------------------------------------------------------
        Try
            Dim DeserializedKey As New RegistrationKey
            DeserializedKey.Name = Application.ProductName
            DeserializedKey.MachineID = GenerateMachineID(DeserializedKey.Name, GetProcessorId(), GetOSSerialNumber())
            Return DeserializedKey
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes the given key object to the key file path with the same serializer call that
    ''' GenerateAndSaveRegistrationKeyObjectToFile uses. Unlike that method, it leaves
    ''' _RegistrationKeyObject unchanged.
    ''' </summary>
    Sub SaveRegistrationKeyObjectToFile(RegistrationKeyObject As RegistrationKey)
        Try
            SerializationClassLibraryObject.SerializeDESObjectToFile(_RegistrationKeyFileName, RegistrationKeyObject)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' This is the first gate. The stored Name must equal the running product name, and the stored
    ''' MachineID must match a hash of this machine's hardware, so a key file from another product
    ''' or another machine fails here. A Nothing argument throws inside the Try and yields False.
    ''' </summary>
    Private Function AreRegistrationKeyObjectAttributesValid(RegistrationKeyObject As RegistrationKey) As Boolean
        ' ----------------------------------------------------------------------------------------------------------------------
        ' Get Information From Registration Key Object - Which was created by the RegistrationKeyGenerator application
        ' ----------------------------------------------------------------------------------------------------------------------
        Try

            If RegistrationKeyObject.Name <> Application.ProductName Then
                Return False
            End If

            Return ValidateMachineID(RegistrationKeyObject.MachineID, RegistrationKeyObject.Name, GetProcessorId(), GetOSSerialNumber())
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This is the second gate, run by CheckApplicationRegistrationKey only after the first has
    ''' passed. At that point MachineID is known to belong to this machine, so the registration key
    ''' is checked against a trusted-for-this-machine ID. Exceptions yield False.
    ''' </summary>
    Private Function IsRegistrationKeyObjectRegistered(RegistrationKeyObject As RegistrationKey) As Boolean
        ' ----------------------------------------------------------------------------------------------------------------------
        ' Get Information From Registration Key Object - Which was created by the RegistrationKeyGenerator application
        ' ----------------------------------------------------------------------------------------------------------------------
        Try

            Return ValidateRegistrationKey(RegistrationKeyObject.RegistrationKey, Application.ProductName, RegistrationKeyObject.MachineID)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces the in-memory key with a freshly generated one and overwrites the key file.
    ''' Whatever the old file held is discarded, whether it was unreadable or came from another
    ''' machine. If generation returned Nothing, Nothing is what gets passed to the serializer.
    ''' </summary>
    Sub GenerateAndSaveRegistrationKeyObjectToFile()
        Try
            _RegistrationKeyObject = GenerateRegistrationKeyObject()
            SerializationClassLibraryObject.SerializeDESObjectToFile(_RegistrationKeyFileName, _RegistrationKeyObject)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Four cases fall back to regeneration and an unregistered message: the file is missing,
    ''' nothing was read, the object has the wrong type, or its attributes fail. Only a key whose
    ''' attributes pass is kept on disk unchanged, and only that path can set
    ''' IsApplicationRegistered to True.
    ''' </summary>
    Sub CheckApplicationRegistrationKey()
        ' ----------------------------------------------------------------------------------------------------------------------
        ' Load the Registration Key from RegistrationKey.key,
        ' If the file does not exist or is not valid then a new key is generated and saved
        ' ----------------------------------------------------------------------------------------------------------------------
        Try
            Dim bolFileExists As Boolean
            Dim fiOutFileInfo As System.IO.FileInfo
            Dim objRegistrationKeyFromFile As Object
            fiOutFileInfo = New System.IO.FileInfo(_RegistrationKeyFileName)
            ' Creates the application-data folder first, so that the write performed by
            ' GenerateAndSaveRegistrationKeyObjectToFile on a first run has a directory to land
            ' in.
            If My.Computer.FileSystem.DirectoryExists(GetDirectoryNameFromFileName(_RegistrationKeyFileName)) = False Then
                My.Computer.FileSystem.CreateDirectory(GetDirectoryNameFromFileName(_RegistrationKeyFileName))
            End If

            bolFileExists = fiOutFileInfo.Exists
            If bolFileExists = True Then
                objRegistrationKeyFromFile = SerializationClassLibraryObject.DeserializeDESObjectFromFile(_RegistrationKeyFileName)
                If objRegistrationKeyFromFile IsNot Nothing Then


                    ' Checks the runtime type's simple name before the CType below. Other kinds of
                    ' deserialized object therefore take the regenerate branch instead of failing
                    ' the conversion.
                    If objRegistrationKeyFromFile.GetType().Name = "RegistrationKey" Then


                        Dim d_RegistrationKeyObject As RegistrationKey = CType(objRegistrationKeyFromFile, RegistrationKey)
                        _RegistrationKeyObject = d_RegistrationKeyObject
                        If AreRegistrationKeyObjectAttributesValid(_RegistrationKeyObject) = True Then

                            ' Both the name and the machine ID matched, so registration now
                            ' depends only on the stored registration key.
                            _IsApplicationRegistered = IsRegistrationKeyObjectRegistered(_RegistrationKeyObject)
                            If _IsApplicationRegistered = True Then 'Version Registered

                                _RegistrationMessage = _RegistrationRegisteredMessage

                            Else 'Version Not Registered

                                _RegistrationMessage = _RegistrationNotRegisteredMessage

                            End If

                        Else 'Registration Key Not Valid
                            ' The key belongs to another product or machine, so it is replaced by
                            ' one for this machine.
                            GenerateAndSaveRegistrationKeyObjectToFile()
                            _RegistrationMessage = _RegistrationNotRegisteredMessage
                        End If
                    Else
                        GenerateAndSaveRegistrationKeyObjectToFile()
                        _RegistrationMessage = _RegistrationNotRegisteredMessage
                    End If

                Else 'If Nothing Was Read From File
                    GenerateAndSaveRegistrationKeyObjectToFile()
                    _RegistrationMessage = _RegistrationNotRegisteredMessage
                End If
            Else 'If File Does Not Exist
                GenerateAndSaveRegistrationKeyObjectToFile()
                _RegistrationMessage = _RegistrationNotRegisteredMessage
            End If

            ' Runs after every branch above, so form titles always show the message chosen by this
            ' call. If an exception occurs earlier, the handler skips this update.
            UpdateAllFormsWithRegistrationMessage()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Sets each listed form's caption to the product name, the product version and the current
    ''' registration suffix. A new form must be added here to show the same caption.
    ''' </summary>
    Sub UpdateAllFormsWithRegistrationMessage()
        Try

            ' If CheckApplicationRegistrationKey has not run, _RegistrationMessage is still
            ' Nothing. VB string concatenation treats it as empty text, so the title shows only
            ' the name and version.
            Dim strApplicationName As String = Application.ProductName & " " & Application.ProductVersion & _RegistrationMessage
            FormOpening.Text = strApplicationName

            formAbout.Text = strApplicationName
            formAddFolder.Text = strApplicationName

            FormAuthor.Text = strApplicationName
            FormBasicDreamScript.Text = strApplicationName

            FormKey.Text = strApplicationName
            FormKey.Text = strApplicationName
            FormListOfAuthors.Text = strApplicationName
            FormListOfDreamScripts.Text = strApplicationName
            FormListOfResourceSounds.Text = strApplicationName
            FormListOfScheduleListItems.Text = strApplicationName
            FormListOfScheduleLists.Text = strApplicationName
            FormListOfSounds.Text = strApplicationName
            FormListOfWaits.Text = strApplicationName
            FormLoop.Text = strApplicationName
            FormOpening.Text = strApplicationName
            FormScheduleList.Text = strApplicationName
            FormScheduleListItem.Text = strApplicationName
            FormSettings.Text = strApplicationName
            FormSound.Text = strApplicationName
            FormTestSpeech.Text = strApplicationName
            FormViewItemDetails.Text = strApplicationName
            FormVoiceDetails.Text = strApplicationName
            FormWait.Text = strApplicationName

            ' Persists any pending My.Settings values after the titles are assigned.
            My.Settings.Save()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

End Class

''' <summary>
''' The record kept in the key file: product name, machine ID and registration key. It needs to be
''' serializable for Clone's BinaryFormatter round trip.
''' </summary>
<Serializable()> Public Class RegistrationKey
    ' -----------------------------------------------------------
    ' a_Registration Key
    ' -----------------------------------------------------------

    Private _Name As String
    Private _MachineID As String
    Private _RegistrationKey As String

    Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Property MachineID() As String
        Get
            Return _MachineID
        End Get
        Set(ByVal value As String)
            _MachineID = value
        End Set
    End Property

    Property RegistrationKey() As String
        Get
            Return _RegistrationKey
        End Get
        Set(ByVal value As String)
            _RegistrationKey = value
        End Set
    End Property

    ''' <summary>
    ''' Deep-copies the key through an in-memory BinaryFormatter round trip. All three fields are
    ''' strings, so the copy is a separate object holding the same values. On any exception the
    ''' handler receives it and Nothing is returned.
    ''' </summary>
    Function Clone() As RegistrationKey
        ' -----------------------------------------------------------------------------------------------------------------
        ' Function to Clone (Deep Copy) This Class
        ' Please note the following:
        '   1) The Class top level must be serializable - IE. Add the <Serializable()> statement before the classname 
        '   2) The Class can not have a control as a property.
        ' -----------------------------------------------------------------------------------------------------------------

        Try
            ' Shallow Copies
            Dim CloneState As RegistrationKey = New RegistrationKey
            Dim memoryStream As New MemoryStream()
            Dim binaryFormatter As New BinaryFormatter()

            ' Deep Copy / Clone
            binaryFormatter.Serialize(memoryStream, Me)

            ' Rewinding to position zero lets Deserialize read the bytes that were just written
            ' instead of starting at the end of the stream.
            memoryStream.Position = 0
            CloneState = DirectCast(binaryFormatter.Deserialize(memoryStream), RegistrationKey) 'Deserialize method 

            memoryStream.Close()

            Return CloneState

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            ' Callers must treat Nothing as a failed clone.
            Return Nothing
        End Try
    End Function

End Class

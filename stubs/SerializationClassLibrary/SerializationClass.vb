' STAND-IN: this file is a stand-in for the maker's own SerializationClassLibrary, which cannot be
' had. It was written from the calls the program makes (SerializeDESObjectToFile and
' DeserializeDESObjectFromFile) and is not the original library. Files it writes are an object graph
' written by BinaryFormatter and encrypted with DES under this stand-in's own key and IV, so files
' written by the original library are not readable by it.
'
' The type name of the program's SerializationClassLibraryObject is not visible in the program's
' source; "SerializationClass" is a name chosen for the stand-in.

Option Strict On
Option Explicit On

Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography

Namespace SerializationClassLibrary

    ''' <summary>
    ''' Stand-in: saves an object graph to a DES-encrypted BinaryFormatter file and reads it back.
    ''' Neither member shows a message or throws: failures give False or Nothing.
    ''' </summary>
    Public Class SerializationClass

        ' This stand-in's own 8-byte DES key and initialization vector (chosen for the stand-in).
        Private Shared ReadOnly StandInKey As Byte() = New Byte() {&H53, &H74, &H61, &H6E, &H64, &H49, &H6E, &H31}
        Private Shared ReadOnly StandInIV As Byte() = New Byte() {&H9A, &H2C, &H47, &HE1, &H0D, &H73, &HB8, &H35}

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Writes ObjectToSave to FileName (BinaryFormatter, then DES). True on success; False when
        ''' there is nothing to save, the graph can't be serialized or the file can't be written.
        ''' The graph is serialized in memory first, so a failure leaves an existing file untouched.
        ''' </summary>
        Public Function SerializeDESObjectToFile(ByVal FileName As String, ByVal ObjectToSave As Object) As Boolean
            If String.IsNullOrEmpty(FileName) OrElse ObjectToSave Is Nothing Then
                Return False
            End If

            Try
                Dim encrypted As Byte()
                Using des As New DESCryptoServiceProvider()
                    Using encryptor As ICryptoTransform = des.CreateEncryptor(StandInKey, StandInIV)
                        Using buffer As New MemoryStream()
                            Using cryptoStream As New CryptoStream(buffer, encryptor, CryptoStreamMode.Write)
                                Dim formatter As New BinaryFormatter()
                                formatter.Serialize(cryptoStream, ObjectToSave)
                                cryptoStream.FlushFinalBlock()
                                encrypted = buffer.ToArray()
                            End Using
                        End Using
                    End Using
                End Using

                Using fileStream As New FileStream(FileName, FileMode.Create, FileAccess.Write, FileShare.None)
                    fileStream.Write(encrypted, 0, encrypted.Length)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads back an object written by SerializeDESObjectToFile. Nothing when the path is empty,
        ''' missing or a folder, or the file was not written by this library (sound files, text, ...).
        ''' </summary>
        Public Function DeserializeDESObjectFromFile(ByVal FileName As String) As Object
            If String.IsNullOrEmpty(FileName) Then
                Return Nothing
            End If

            Try
                If Not File.Exists(FileName) Then
                    Return Nothing
                End If

                ' A DES file is a whole number of 8-byte blocks; anything else is not ours.
                Dim length As Long = New FileInfo(FileName).Length
                If length < 8 OrElse (length Mod 8) <> 0 Then
                    Return Nothing
                End If

                Using fileStream As New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                    Using des As New DESCryptoServiceProvider()
                        Using decryptor As ICryptoTransform = des.CreateDecryptor(StandInKey, StandInIV)
                            Using cryptoStream As New CryptoStream(fileStream, decryptor, CryptoStreamMode.Read)
                                Dim formatter As New BinaryFormatter()
                                formatter.Binder = New LoadedAssembliesBinder()
                                Return formatter.Deserialize(cryptoStream)
                            End Using
                        End Using
                    End Using
                End Using
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Resolves the types named in a file from assemblies already loaded in this AppDomain
        ''' (the calling program's own types included), by full name first and then by simple
        ''' name, so a file written by another build of the program still reads. Generic
        ''' arguments (List(Of SomeProgramType)) are resolved the same way.
        ''' </summary>
        Private NotInheritable Class LoadedAssembliesBinder
            Inherits SerializationBinder

            Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
                Try
                    Dim qualifiedName As String = typeName
                    If Not String.IsNullOrEmpty(assemblyName) Then
                        qualifiedName = typeName & ", " & assemblyName
                    End If
                    Return Type.GetType(qualifiedName, AddressOf ResolveAssembly, Nothing, False)
                Catch ex As Exception
                    Return Nothing
                End Try
            End Function

            Private Shared Function ResolveAssembly(ByVal name As AssemblyName) As Assembly
                Dim loaded As Assembly() = AppDomain.CurrentDomain.GetAssemblies()
                Dim wanted As String = name.FullName

                For Each candidate As Assembly In loaded
                    If String.Equals(candidate.FullName, wanted, StringComparison.OrdinalIgnoreCase) Then
                        Return candidate
                    End If
                Next

                For Each candidate As Assembly In loaded
                    If String.Equals(candidate.GetName().Name, name.Name, StringComparison.OrdinalIgnoreCase) Then
                        Return candidate
                    End If
                Next

                Try
                    Return Assembly.Load(name)
                Catch ex As Exception
                    Return Nothing
                End Try
            End Function
        End Class

    End Class

End Namespace

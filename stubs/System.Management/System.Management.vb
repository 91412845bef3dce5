' STAND-IN: this file is a stand-in for System.Management (WMI), whose searcher Mono does not
' implement. It was written from the program's own calls (SelectQuery, ManagementObjectSearcher.Get,
' For Each over the returned collection, and ManagementObject's default item by property name) and
' answers only two queries, from this machine's own data:
'   Win32_Processor        ProcessorId   built from /proc/cpuinfo (CPUID-style: feature flags + signature)
'   Win32_OperatingSystem  SerialNumber  the machine id (/etc/machine-id)
' Any other class gives an empty collection; any other property gives Nothing.
' It makes, guesses or stores no registration key.

Option Strict On
Option Explicit On

Imports System.Collections
Imports System.Collections.Generic
Imports System.IO
Imports System.Globalization
Imports System.Security.Cryptography
Imports System.Text

Namespace System.Management

    ''' <summary>Stand-in: a WMI query naming a class, e.g. New SelectQuery("Win32_Processor").</summary>
    Public Class SelectQuery

        Private _className As String

        Public Sub New()
            _className = String.Empty
        End Sub

        Public Sub New(ByVal className As String)
            _className = If(className, String.Empty).Trim()
        End Sub

        Public Property ClassName As String
            Get
                Return _className
            End Get
            Set(ByVal value As String)
                _className = If(value, String.Empty).Trim()
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return "select * from " & _className
        End Function
    End Class

    ''' <summary>Stand-in: an object with named properties (names compared without case, as WMI does).</summary>
    Public Class ManagementBaseObject

        Private ReadOnly _properties As Dictionary(Of String, Object)

        Friend Sub New(ByVal properties As Dictionary(Of String, Object))
            _properties = New Dictionary(Of String, Object)(properties, StringComparer.OrdinalIgnoreCase)
        End Sub

        ''' <summary>The property's value, or Nothing for a property this stand-in does not know.</summary>
        Default Public Property Item(ByVal propertyName As String) As Object
            Get
                Dim value As Object = Nothing
                If propertyName IsNot Nothing AndAlso _properties.TryGetValue(propertyName, value) Then
                    Return value
                End If
                Return Nothing
            End Get
            Set(ByVal value As Object)
                If propertyName IsNot Nothing Then
                    _properties(propertyName) = value
                End If
            End Set
        End Property

        Public Function GetPropertyValue(ByVal propertyName As String) As Object
            Return Me(propertyName)
        End Function
    End Class

    ''' <summary>Stand-in: one instance returned by a ManagementObjectSearcher.</summary>
    Public Class ManagementObject
        Inherits ManagementBaseObject

        Friend Sub New(ByVal properties As Dictionary(Of String, Object))
            MyBase.New(properties)
        End Sub
    End Class

    ''' <summary>Stand-in: the instances a query found, enumerated with For Each.</summary>
    Public Class ManagementObjectCollection
        Implements IEnumerable, IDisposable

        Private ReadOnly _items As List(Of ManagementObject)

        Friend Sub New(ByVal items As List(Of ManagementObject))
            _items = items
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        ''' <summary>Typed enumerator, so For Each gives ManagementObject directly.</summary>
        Public Function GetEnumerator() As ManagementObjectEnumerator
            Return New ManagementObjectEnumerator(_items)
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Public Class ManagementObjectEnumerator
            Implements IEnumerator, IDisposable

            Private ReadOnly _items As List(Of ManagementObject)
            Private _index As Integer = -1

            Friend Sub New(ByVal items As List(Of ManagementObject))
                _items = items
            End Sub

            Public ReadOnly Property Current As ManagementObject
                Get
                    If _index < 0 OrElse _index >= _items.Count Then
                        Throw New InvalidOperationException()
                    End If
                    Return _items(_index)
                End Get
            End Property

            Private ReadOnly Property CurrentUntyped As Object Implements IEnumerator.Current
                Get
                    Return Current
                End Get
            End Property

            Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
                If _index < _items.Count Then
                    _index += 1
                End If
                Return _index < _items.Count
            End Function

            Public Sub Reset() Implements IEnumerator.Reset
                _index = -1
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
            End Sub
        End Class
    End Class

    ''' <summary>Stand-in: runs a SelectQuery against this machine's own data.</summary>
    Public Class ManagementObjectSearcher
        Implements IDisposable

        Private _query As SelectQuery

        Public Sub New()
            _query = New SelectQuery()
        End Sub

        Public Sub New(ByVal query As SelectQuery)
            _query = If(query, New SelectQuery())
        End Sub

        Public Property Query As SelectQuery
            Get
                Return _query
            End Get
            Set(ByVal value As SelectQuery)
                _query = If(value, New SelectQuery())
            End Set
        End Property

        ''' <summary>
        ''' Win32_Processor: one object with ProcessorId. Win32_OperatingSystem: one object with
        ''' SerialNumber. Anything else: an empty collection.
        ''' </summary>
        Public Function [Get]() As ManagementObjectCollection
            Dim items As New List(Of ManagementObject)()
            Dim className As String = _query.ClassName

            If String.Equals(className, "Win32_Processor", StringComparison.OrdinalIgnoreCase) Then
                Dim properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                properties("ProcessorId") = MachineData.ProcessorId()
                items.Add(New ManagementObject(properties))
            ElseIf String.Equals(className, "Win32_OperatingSystem", StringComparison.OrdinalIgnoreCase) Then
                Dim properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                properties("SerialNumber") = MachineData.OperatingSystemSerialNumber()
                items.Add(New ManagementObject(properties))
            End If

            Return New ManagementObjectCollection(items)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Reads this machine's own identification. Never throws; gives "" when nothing can be read.</summary>
    Friend NotInheritable Class MachineData

        Private Sub New()
        End Sub

        ' Linux /proc/cpuinfo flag names for the bits of CPUID leaf 1, register EDX.
        Private Shared ReadOnly EdxFlagBits As String() = {
            "fpu", "vme", "de", "pse", "tsc", "msr", "pae", "mce",
            "cx8", "apic", "", "sep", "mtrr", "pge", "mca", "cmov",
            "pat", "pse36", "pn", "clflush", "", "dts", "acpi", "mmx",
            "fxsr", "sse", "sse2", "ss", "ht", "tm", "ia64", "pbe"}

        ''' <summary>
        ''' A ProcessorId in the form Windows reports it (16 hex digits: CPUID.1 EDX feature bits,
        ''' then the CPUID.1 EAX signature), built from the first processor in /proc/cpuinfo.
        ''' Processors that give no x86 family/model/stepping (e.g. ARM) get 16 hex digits from
        ''' their identification lines instead.
        ''' </summary>
        Friend Shared Function ProcessorId() As String
            Try
                Dim fields As Dictionary(Of String, String) = FirstProcessorFields()
                If fields.Count = 0 Then
                    Return String.Empty
                End If

                Dim family, model, stepping As Integer
                If TryInt(fields, "cpu family", family) AndAlso TryInt(fields, "model", model) AndAlso TryInt(fields, "stepping", stepping) Then
                    Dim flags As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                    Dim flagText As String = Nothing
                    If fields.TryGetValue("flags", flagText) Then
                        For Each flag As String In flagText.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                            flags.Add(flag)
                        Next
                    End If

                    Dim edx As UInteger = 0UI
                    For bit As Integer = 0 To EdxFlagBits.Length - 1
                        If EdxFlagBits(bit).Length > 0 AndAlso flags.Contains(EdxFlagBits(bit)) Then
                            edx = edx Or (1UI << bit)
                        End If
                    Next

                    Dim baseFamily As Integer = If(family >= &HF, &HF, family)
                    Dim extendedFamily As Integer = If(family >= &HF, family - &HF, 0)
                    Dim eax As UInteger = CUInt(stepping And &HF) _
                        Or (CUInt(model And &HF) << 4) _
                        Or (CUInt(baseFamily And &HF) << 8) _
                        Or (CUInt((model >> 4) And &HF) << 16) _
                        Or (CUInt(extendedFamily And &HFF) << 20)

                    Return edx.ToString("X8", CultureInfo.InvariantCulture) & eax.ToString("X8", CultureInfo.InvariantCulture)
                End If

                ' Not x86: take the processor's identification lines that do not change at run time.
                Dim identity As New StringBuilder()
                For Each key As String In New String() {"vendor_id", "CPU implementer", "CPU architecture", "CPU variant", "CPU part", "CPU revision", "model name", "Processor", "cpu", "Hardware"}
                    Dim value As String = Nothing
                    If fields.TryGetValue(key, value) Then
                        identity.Append(key).Append("=").Append(value).Append(ControlChars.Lf)
                    End If
                Next
                If identity.Length = 0 Then
                    Return String.Empty
                End If
                Using md5 As New MD5CryptoServiceProvider()
                    Dim hash As Byte() = md5.ComputeHash(Encoding.UTF8.GetBytes(identity.ToString()))
                    Dim hex As New StringBuilder()
                    For i As Integer = 0 To 7
                        hex.Append(hash(i).ToString("X2", CultureInfo.InvariantCulture))
                    Next
                    Return hex.ToString()
                End Using
            Catch ex As Exception
                Return String.Empty
            End Try
        End Function

        ''' <summary>The machine id (/etc/machine-id, or D-Bus's copy of it), as the OS serial number.</summary>
        Friend Shared Function OperatingSystemSerialNumber() As String
            For Each path As String In New String() {"/etc/machine-id", "/var/lib/dbus/machine-id"}
                Try
                    If File.Exists(path) Then
                        Dim id As String = File.ReadAllText(path).Trim()
                        If id.Length > 0 Then
                            Return id
                        End If
                    End If
                Catch ex As Exception
                    ' try the next place
                End Try
            Next
            Return String.Empty
        End Function

        ' "key : value" lines of the first processor block of /proc/cpuinfo, plus any machine-wide
        ' lines (e.g. ARM's "Hardware") that come after the blocks.
        Private Shared Function FirstProcessorFields() As Dictionary(Of String, String)
            Dim fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Const cpuinfo As String = "/proc/cpuinfo"
            If Not File.Exists(cpuinfo) Then
                Return fields
            End If

            Dim blockNumber As Integer = 0
            Dim inBlock As Boolean = False
            For Each line As String In File.ReadAllLines(cpuinfo)
                If line.Trim().Length = 0 Then
                    If inBlock Then
                        blockNumber += 1
                        inBlock = False
                    End If
                    Continue For
                End If
                inBlock = True
                Dim colon As Integer = line.IndexOf(":"c)
                If colon <= 0 Then
                    Continue For
                End If
                Dim key As String = line.Substring(0, colon).Trim()
                Dim value As String = line.Substring(colon + 1).Trim()
                If blockNumber = 0 Then
                    If Not fields.ContainsKey(key) Then
                        fields(key) = value
                    End If
                ElseIf Not fields.ContainsKey(key) AndAlso Not String.Equals(key, "processor", StringComparison.OrdinalIgnoreCase) Then
                    ' Only machine-wide lines that the first block did not have; per-core lines
                    ' are the same keys as in the first block and are skipped above.
                    fields(key) = value
                End If
            Next
            Return fields
        End Function

        Private Shared Function TryInt(ByVal fields As Dictionary(Of String, String), ByVal key As String, ByRef result As Integer) As Boolean
            Dim text As String = Nothing
            result = 0
            Return fields.TryGetValue(key, text) AndAlso Integer.TryParse(text, NumberStyles.Integer, CultureInfo.InvariantCulture, result)
        End Function
    End Class

End Namespace

' Stand-in for the framework's System.Management (WMI), which throws NotImplementedException under Mono.
' Only what StApp calls: Win32_Processor's ProcessorID, read from /proc/cpuinfo, and a logical disk's
' VolumeSerialNumber, the file system id of "/" (statfs).
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices

Namespace System.Management

    Public Class PropertyData
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class PropertyDataCollection
        Private ReadOnly Items As New Dictionary(Of String, PropertyData)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As PropertyData
            Get
                Return Items(propertyName)
            End Get
        End Property

        Friend Sub Add(ByVal propertyName As String, ByVal value As Object)
            Items(propertyName) = New PropertyData With {.Name = propertyName, .Value = value}
        End Sub
    End Class

    Public Class ManagementObject
        Public ReadOnly Property Properties As New PropertyDataCollection

        Friend Sub New()
        End Sub

        ''' <summary>Only Win32_LogicalDisk paths: every drive is the file system of "/" here.</summary>
        Public Sub New(ByVal path As String)
            ' Unlike WMI, which binds any object path, this stub throws NotSupportedException for
            ' anything but a Win32_LogicalDisk path and ignores which drive the path names, so
            ' every drive gets the file system id of "/".
            If Not path.StartsWith("Win32_LogicalDisk", StringComparison.OrdinalIgnoreCase) Then Throw New NotSupportedException(path)
            Dim buf(255) As Byte
            If statfs("/", buf) <> 0 Then Throw New IOException("statfs /")
            ' f_fsid follows seven word-sized fields of struct statfs; its two halves are folded to 32 bits.
            Dim offset As Integer = 7 * IntPtr.Size
            Properties.Add("VolumeSerialNumber", (BitConverter.ToUInt32(buf, offset) Xor BitConverter.ToUInt32(buf, offset + 4)).ToString("X8"))
        End Sub

        <DllImport("libc", SetLastError:=True)>
        Private Shared Function statfs(ByVal path As String, ByVal buf As Byte()) As Integer
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Friend ReadOnly Items As New List(Of ManagementObject)

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class ManagementClass
        Inherits ManagementObject

        Private ReadOnly ClassName As String

        Public Sub New(ByVal path As String)
            ClassName = path
        End Sub

        ''' <summary>Only Win32_Processor: one instance per physical processor in /proc/cpuinfo.</summary>
        Public Function GetInstances() As ManagementObjectCollection
            ' Unlike the real ManagementClass, which enumerates instances of any WMI class, this
            ' stub throws NotSupportedException for every class but Win32_Processor.
            If Not String.Equals(ClassName, "Win32_Processor", StringComparison.OrdinalIgnoreCase) Then Throw New NotSupportedException(ClassName)
            ' Feature flags by their bit in CPUID(1).EDX; "-" marks a reserved bit.
            Dim edxBits() As String = "fpu vme de pse tsc msr pae mce cx8 apic - sep mtrr pge mca cmov pat pse36 pn clflush - dts acpi mmx fxsr sse sse2 ss ht tm ia64 pbe".Split(" "c)
            Dim result As New ManagementObjectCollection
            Dim seen As New HashSet(Of String)
            For Each block As String In File.ReadAllText("/proc/cpuinfo").Split(New String() {vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim info As New Dictionary(Of String, String)
                For Each line As String In block.Split(ControlChars.Lf)
                    Dim colon As Integer = line.IndexOf(":"c)
                    If colon > 0 Then info(line.Substring(0, colon).Trim()) = line.Substring(colon + 1).Trim()
                Next
                If Not seen.Add(Field(info, "physical id")) Then Continue For
                ' CPUID(1).EAX: stepping, model and family, with the extended model and family fields.
                Dim family As Integer = CInt(Val(Field(info, "cpu family")))
                Dim model As Integer = CInt(Val(Field(info, "model")))
                Dim eax As Integer = CInt(Val(Field(info, "stepping"))) Or (model And 15) << 4 Or Math.Min(family, 15) << 8 Or (model >> 4) << 16 Or Math.Max(family - 15, 0) << 20
                Dim edx As UInteger = 0
                For Each flag As String In Field(info, "flags").Split(" "c)
                    Dim bit As Integer = Array.IndexOf(edxBits, flag)
                    If bit >= 0 Then edx = edx Or (1UI << bit)
                Next
                Dim mo As New ManagementObject
                mo.Properties.Add("ProcessorID", edx.ToString("X8") & eax.ToString("X8"))
                result.Items.Add(mo)
            Next
            Return result
        End Function

        Private Shared Function Field(ByVal info As Dictionary(Of String, String), ByVal name As String) As String
            Dim value As String = ""
            info.TryGetValue(name, value)
            Return If(value, "")
        End Function
    End Class
End Namespace

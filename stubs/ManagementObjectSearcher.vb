' Stand-in for System.Management (WMI), which Mono leaves empty. It holds only the members that
' modGeneral.sGetMachineID calls, and answers "Select * from Win32_Processor" from this machine:
' one object per physical processor, read from /proc/cpuinfo and the machine name.
Imports System.IO

Namespace Global.System.Management

    Public Class ManagementObjectSearcher
        Private ReadOnly sQuery As String

        Public Sub New(ByVal queryString As String)
            sQuery = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            If Not sQuery.Trim.ToLower.EndsWith("from win32_processor") Then
                Throw New NotSupportedException("Only ""Select * from Win32_Processor"" is answered here: " & sQuery)
            End If
            ' /proc/cpuinfo has one block per logical processor; blocks that share a
            ' "physical id" (or have none) are one processor, as Win32_Processor counts them.
            Dim items As New ManagementObjectCollection
            Dim seen As New List(Of String)
            For Each block As String In File.ReadAllText("/proc/cpuinfo").Split(New String() {vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim info As New Dictionary(Of String, String)
                For Each line As String In block.Split(CChar(vbLf))
                    Dim i As Integer = line.IndexOf(":")
                    If i > 0 Then info(line.Substring(0, i).Trim) = line.Substring(i + 1).Trim
                Next
                Dim sPhysical As String = Nothing
                info.TryGetValue("physical id", sPhysical)
                If seen.Contains(sPhysical & "") Then Continue For
                seen.Add(sPhysical & "")
                items.Add(New ManagementObject(info, "CPU" & (seen.Count - 1).ToString))
            Next
            Return items
        End Function
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
    End Class

    Public Class ManagementObject
        Private ReadOnly hshProperties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal info As Dictionary(Of String, String), ByVal sDeviceID As String)
            ' Caption and Description are the processor's identification: family, model and
            ' stepping on x86, implementer, architecture, variant, part and revision on Arm.
            Dim sCaption As String = ""
            For Each sKey As String In New String() {"cpu family", "model", "stepping", "CPU implementer", "CPU architecture", "CPU variant", "CPU part", "CPU revision"}
                If info.ContainsKey(sKey) Then sCaption = (sCaption & " " & sKey & " " & info(sKey)).Trim
            Next
            ' Arm has no "model name": the older "Processor" line, then the caption, stand in.
            Dim sName As String = Nothing
            If Not info.TryGetValue("model name", sName) AndAlso Not info.TryGetValue("Processor", sName) Then sName = sCaption
            Dim sMaker As String = Nothing
            If Not info.TryGetValue("vendor_id", sMaker) Then info.TryGetValue("CPU implementer", sMaker)

            hshProperties("SystemName") = Environment.MachineName
            hshProperties("Name") = sName
            hshProperties("DeviceID") = sDeviceID
            hshProperties("Manufacturer") = sMaker
            hshProperties("Caption") = sCaption
            hshProperties("Description") = sCaption
        End Sub

        ''' <summary>
        ''' A property this stand-in does not read (ProcessorID among them) is Nothing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Dim value As Object = Nothing
                hshProperties.TryGetValue(propertyName, value)
                Return value
            End Get
        End Property
    End Class

End Namespace

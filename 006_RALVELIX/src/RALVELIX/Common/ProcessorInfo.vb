' Describes the machine's processors and builds that list only once, caching it for later reads.
' CurrentProcessorInformation is the only way in: on its first read it calls
' LoadCurrentProcessorInfo. That method parses /proc/cpuinfo through ReadProcCpuInfo on Unix, or
' queries WMI's win32_processor class elsewhere. Both paths build instances through the private
' constructor, and the finished list is stored in the shared _Instance as a read-only collection.
' Each instance only exposes the speed, name and serial number it was built with.
Imports System

Namespace RALVELIX.Common
    ''' <summary>
    ''' A serializable class to represent a processor.
    ''' </summary>
    <Serializable()> _
    Public Class ProcessorInfo

        Private m_SerialNumber As String = String.Empty
        Private m_Speed As Integer
        Private m_Type As String = String.Empty

        ''' <summary>
        ''' The constructor is private, so instances come only from the two loaders below and their
        ''' values never change after construction.
        ''' </summary>
        Private Sub New(ByVal serialNumber As String, ByVal speed As Integer, ByVal type As String)

            MyBase.New()

            m_SerialNumber = serialNumber
            m_Speed = speed
            m_Type = type

        End Sub

        ''' <summary>
        ''' Sets _Instance and nothing else. The getter of CurrentProcessorInformation calls it
        ''' whenever the cache is still Nothing.
        ''' </summary>
        Private Shared Sub LoadCurrentProcessorInfo()

            Dim list As New System.Collections.Generic.List(Of ProcessorInfo)()

            ' Unix has no WMI (Mono's System.Management does not implement it); the kernel's
            ' /proc/cpuinfo lists the processors there instead.
            If System.Environment.OSVersion.Platform = System.PlatformID.Unix Then
                _Instance = New System.Collections.ObjectModel.ReadOnlyCollection(Of ProcessorInfo)(ReadProcCpuInfo())
                Return
            End If

            Using moc As New System.Management.ManagementObjectSearcher()

                ' Only three properties are requested, and the loop below tells them apart by name
                ' without regard to case.
                moc.Query = New System.Management.WqlObjectQuery("SELECT maxclockspeed, name, ProcessorId FROM win32_processor")

                Dim pi As ProcessorInfo

                Dim speed As Integer

                Dim type As String = String.Empty

                Dim serialNumber As String = String.Empty

                For Each r As System.Management.ManagementObject In moc.Get()

                    For Each d As System.Management.PropertyData In r.Properties

                        If String.Equals(d.Name, "maxclockspeed", System.StringComparison.OrdinalIgnoreCase) Then

                            speed = CInt(d.Value)

                        ElseIf String.Equals(d.Name, "name", System.StringComparison.OrdinalIgnoreCase) Then

                            type = CStr(d.Value)

                        ElseIf String.Equals(d.Name, "processorid", System.StringComparison.OrdinalIgnoreCase) Then

                            serialNumber = CStr(d.Value)

                        End If

                    Next

                    ' One entry is added for each win32_processor row, in the order WMI returns
                    ' the rows.
                    pi = New ProcessorInfo(serialNumber, speed, type)
                    list.Add(pi)

                Next

            End Using

            ' Wrapping the list keeps callers from adding or removing processors in the shared
            ' cache.
            _Instance = New System.Collections.ObjectModel.ReadOnlyCollection(Of ProcessorInfo)(list)

        End Sub

        ''' <summary>
        ''' One entry for each "processor" block of /proc/cpuinfo, with its model name and speed in
        ''' MHz.
        ''' </summary>
        Private Shared Function ReadProcCpuInfo() As System.Collections.Generic.List(Of ProcessorInfo)
            Dim list As New System.Collections.Generic.List(Of ProcessorInfo)()
            Dim speed As Integer
            Dim type As String = String.Empty
            For Each line As String In System.IO.File.ReadAllLines("/proc/cpuinfo")
                ' A limit of two pieces splits only at the first colon, so a value that contains
                ' colons stays whole: "model name : A:B" gives "model name " and " A:B".
                Dim parts As String() = line.Split(New Char() {":"c}, 2)
                ' A line without a colon, such as the blank line between processor blocks, closes
                ' the current block. A block adds an entry only if it had a model name, and its
                ' serial number is left empty.
                If parts.Length < 2 Then
                    If type.Length > 0 Then list.Add(New ProcessorInfo(String.Empty, speed, type))
                    type = String.Empty
                ElseIf parts(0).Trim() = "model name" Then
                    type = parts(1).Trim()
                ElseIf parts(0).Trim() = "cpu MHz" Then
                    ' Parsing with InvariantCulture makes "." the decimal point whatever the
                    ' current culture is. For example, "2394.560" becomes 2394.56, and CInt rounds
                    ' that to 2395.
                    speed = CInt(Double.Parse(parts(1).Trim(), System.Globalization.CultureInfo.InvariantCulture))
                End If
            Next
            ' The last block may not end with a blank line, so any pending entry is added here.
            If type.Length > 0 Then list.Add(New ProcessorInfo(String.Empty, speed, type))
            Return list
        End Function

        ''' <summary>
        ''' Gets the processor's speed in MHz
        ''' </summary>
        Public ReadOnly Property ClockSpeed() As Integer

            Get

                Return m_Speed

            End Get

        End Property

        ''' <summary>
        ''' The shared cache stays Nothing until the first read of CurrentProcessorInformation.
        ''' </summary>
        <NonSerialized()> _
        Private Shared _Instance As System.Collections.ObjectModel.ReadOnlyCollection(Of ProcessorInfo)

        ''' <summary>
        ''' Gets the current processor information on the computer.
        ''' </summary>
        Public Shared ReadOnly Property CurrentProcessorInformation() As System.Collections.ObjectModel.ReadOnlyCollection(Of ProcessorInfo)

            Get

                ' Only the first access loads the list; later reads return the same collection.
                If _Instance Is Nothing Then

                    LoadCurrentProcessorInfo()

                End If

                Return _Instance

            End Get

        End Property

        ''' <summary>
        ''' Gets the processor's hardware serial number
        ''' </summary>
        Public ReadOnly Property SerialNumber() As String

            Get

                Return m_SerialNumber

            End Get

        End Property

        ''' <summary>
        ''' Gets the name of the processor
        ''' </summary>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1721:PropertyNamesShouldNotMatchGetMethods", Justification:="Needed to maintain backwards compatability.")> _
        Public ReadOnly Property Type() As String

            Get

                Return m_Type

            End Get

        End Property

    End Class
End Namespace

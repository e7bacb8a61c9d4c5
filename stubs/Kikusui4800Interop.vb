' Stand-in for the instrument driver's interop (Kikusui.Kikusui4800.Interop) and for the
' instrument behind it: a small bus of power-supply units simulated per driver instance.
' Only the members VPanel calls are here.
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Ivi.Driver.Interop
Imports Ivi.Visa.Interop

Namespace Kikusui.Kikusui4800.Interop

    Public Enum Kikusui4800MeasurementTypeEnum
        Kikusui4800MeasurementTypeVoltage = 0
        Kikusui4800MeasurementTypeCurrent = 1
    End Enum

    Public Enum Kikusui4800OutputStateEnum
        Kikusui4800OutputStateCv = 0
        Kikusui4800OutputStateCc = 1
        Kikusui4800OutputStateOvp = 2
        Kikusui4800OutputStateOcp = 3
        Kikusui4800OutputStateUnr = 4
        Kikusui4800OutputStateCp = 5
    End Enum

    Public Interface IKikusui4800Utility
        Sub ErrorQuery(ByRef errorCode As Integer, ByRef errorMessage As String)
        Sub Reset()
    End Interface

    Public Interface IKikusui4800Output
        ReadOnly Property TrackName() As String
        ReadOnly Property OPType() As Integer
        Sub QueryVoltageLevelMinMax(ByRef min As Double, ByRef max As Double)
        Sub QueryCurrentLimitMinMax(ByRef min As Double, ByRef max As Double)
        Property VoltageLevel() As Double
        Property CurrentLimit() As Double
        Property OVPLimit() As Double
        Property OCPLimit() As Double
        Property Enabled() As Boolean
        Function Measure(ByVal measurementType As Kikusui4800MeasurementTypeEnum) As Double
        Function QueryState(ByVal outputState As Kikusui4800OutputStateEnum) As Boolean
        Sub ResetOutputProtection()
    End Interface

    Public Interface IKikusui4800
        Sub Initialize(ByVal resourceName As String, ByVal idQuery As Boolean, ByVal reset As Boolean, ByVal optionString As String)
        ReadOnly Property Initialized() As Boolean
        ReadOnly Property VisaSession() As IVisaSession
        ReadOnly Property Identity() As IIviDriverIdentity
        ReadOnly Property Utility() As IKikusui4800Utility
        ReadOnly Property Outputs(ByVal name As String) As IKikusui4800Output
        Sub Close()
    End Interface

    <ProgId("Kikusui4800.Kikusui4800")>
    Public Class Kikusui4800
        Implements IKikusui4800, IIviDriverIdentity, IKikusui4800Utility

        Friend Const ErrFail As Integer = &H80004005
        Friend Const ErrInvalidArg As Integer = &H80070057
        Private Shared ReadOnly s_options As String() = {"RangeCheck", "QueryInstrStatus", "Cache", "Simulate", "RecordCoercions", "InterchangeCheck", "DriverSetup"}

        Private m_session As VisaSession
        Private ReadOnly m_outputs As New Dictionary(Of String, Output)
        Private ReadOnly m_errors As New Queue(Of KeyValuePair(Of Integer, String))

        Public Sub New()
            ' The bus: node 1 has one 35 V / 3 A channel, node 2 two 18 V / 5 A channels and node 3
            ' four 80 V / 1 A channels, each with a fixed load resistance.
            AddNode(1, 1, &H11, 35, 3, 10)
            AddNode(2, 2, &H22, 18, 5, 2)
            AddNode(3, 4, &H34, 80, 1, 100)
        End Sub

        Private Sub AddNode(ByVal node As Integer, ByVal channels As Integer, ByVal opType As Integer, ByVal vMax As Double, ByVal iMax As Double, ByVal load As Double)
            For ch As Integer = 1 To channels
                Dim name As String = String.Format("N{0}!C{1}", node, ch)
                m_outputs.Add(name, New Output(Me, "Track" & node & "-" & ch, opType, vMax, iMax, load))
            Next
        End Sub

        Friend Sub CheckOpen()
            If m_session Is Nothing Then Throw New COMException("The driver session is not initialized.", ErrFail)
        End Sub

        Friend Sub Fail(ByVal message As String, ByVal code As Integer, ByVal instrumentCode As Integer)
            m_errors.Enqueue(New KeyValuePair(Of Integer, String)(instrumentCode, message))
            Throw New COMException(message, code)
        End Sub

        ''' <summary>
        ''' This stub checks only the shape of the resource name and the option names, ignores
        ''' idQuery and the option values, and contacts nothing; the IVI driver opens the VISA
        ''' resource and, with idQuery true, checks the instrument's identity.
        ''' </summary>
        Public Sub Initialize(ByVal resourceName As String, ByVal idQuery As Boolean, ByVal reset As Boolean, ByVal optionString As String) Implements IKikusui4800.Initialize
            If Not Regex.IsMatch(If(resourceName, ""), "^[A-Z]+[0-9]*(::[^:]+)*::INSTR$", RegexOptions.IgnoreCase) Then
                Throw New COMException("Insufficient location information or the requested device or resource is not present in the system: '" & resourceName & "'.", &HBFFF0011)
            End If
            For Each part As String In If(optionString, "").Split(","c)
                Dim pair As String() = part.Split("="c)
                If part.Trim() <> "" AndAlso (pair.Length <> 2 OrElse Array.FindIndex(s_options, Function(o) String.Equals(o, pair(0).Trim(), StringComparison.OrdinalIgnoreCase)) < 0) Then
                    Throw New COMException("Unknown option in the option string: '" & part.Trim() & "'.", ErrInvalidArg)
                End If
            Next
            If Initialized Then Close()
            m_session = New VisaSession
            If reset Then Me.Reset()
        End Sub

        Public ReadOnly Property Initialized() As Boolean Implements IKikusui4800.Initialized
            Get
                Return m_session IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property VisaSession() As IVisaSession Implements IKikusui4800.VisaSession
            Get
                CheckOpen()
                Return m_session
            End Get
        End Property

        Public ReadOnly Property Identity() As IIviDriverIdentity Implements IKikusui4800.Identity
            Get
                CheckOpen()
                Return Me
            End Get
        End Property

        Public ReadOnly Property InstrumentModel() As String Implements IIviDriverIdentity.InstrumentModel
            Get
                CheckOpen()
                ' A fixed model in this stub, and a fixed firmware revision below; the IVI driver
                ' reports what the connected instrument identifies itself as.
                Return "PS4800-SIM"
            End Get
        End Property

        Public ReadOnly Property InstrumentFirmwareRevision() As String Implements IIviDriverIdentity.InstrumentFirmwareRevision
            Get
                CheckOpen()
                Return "1.00"
            End Get
        End Property

        Public ReadOnly Property Utility() As IKikusui4800Utility Implements IKikusui4800.Utility
            Get
                CheckOpen()
                Return Me
            End Get
        End Property

        Public ReadOnly Property Outputs(ByVal name As String) As IKikusui4800Output Implements IKikusui4800.Outputs
            Get
                CheckOpen()
                If Not m_outputs.ContainsKey(name) Then Throw New COMException("Unknown output name: '" & name & "'.", ErrInvalidArg)
                Return m_outputs(name)
            End Get
        End Property

        ''' <summary>
        ''' Entries come only from errors this stub queued through Fail, not from the instrument's
        ''' error queue that the IVI driver reads; an empty queue gives 0 and "No error".
        ''' </summary>
        Public Sub ErrorQuery(ByRef errorCode As Integer, ByRef errorMessage As String) Implements IKikusui4800Utility.ErrorQuery
            CheckOpen()
            errorCode = 0
            errorMessage = "No error"
            If m_errors.Count > 0 Then
                Dim entry As KeyValuePair(Of Integer, String) = m_errors.Dequeue()
                errorCode = entry.Key
                errorMessage = entry.Value
            End If
        End Sub

        ''' <summary>
        ''' Restores only the in-memory settings and drops the queued errors, whereas the IVI driver
        ''' sends a reset to the instrument.
        ''' </summary>
        Public Sub Reset() Implements IKikusui4800Utility.Reset
            CheckOpen()
            For Each o As Output In m_outputs.Values
                o.SetDefaults()
            Next
            m_errors.Clear()
        End Sub

        Public Sub Close() Implements IKikusui4800.Close
            CheckOpen()
            m_session.m_open = False
            m_session = Nothing
        End Sub

    End Class

    ''' <summary>One output: its settings, and what a fixed load resistance makes of them.</summary>
    Friend Class Output
        Implements IKikusui4800Output

        Private ReadOnly m_driver As Kikusui4800
        Private ReadOnly m_trackName As String
        Private ReadOnly m_opType As Integer
        Private ReadOnly m_vMax, m_iMax, m_load As Double
        Private m_voltage, m_current, m_ovp, m_ocp As Double
        Private m_enabled, m_ovpTripped, m_ocpTripped As Boolean

        Public Sub New(ByVal driver As Kikusui4800, ByVal trackName As String, ByVal opType As Integer, ByVal vMax As Double, ByVal iMax As Double, ByVal load As Double)
            m_driver = driver
            m_trackName = trackName
            m_opType = opType
            m_vMax = vMax
            m_iMax = iMax
            m_load = load
            SetDefaults()
        End Sub

        Friend Sub SetDefaults()
            m_voltage = 0
            m_current = m_iMax
            m_ovp = 1.1 * m_vMax
            m_ocp = 1.1 * m_iMax
            m_enabled = False
            m_ovpTripped = False
            m_ocpTripped = False
        End Sub

        ''' <summary>Stores a setting within min..max, or queues an instrument error and raises.</summary>
        Private Function Checked(ByVal value As Double, ByVal max As Double) As Double
            m_driver.CheckOpen()
            If value < 0 OrElse value > max Then m_driver.Fail("Data out of range: " & value & " is not within 0 ~ " & max & ".", Kikusui4800.ErrInvalidArg, -222)
            Return value
        End Function

        ''' <summary>Trips OVP or OCP, switching the output off, when a limit is exceeded while on.</summary>
        Private Sub CheckProtection()
            If Not m_enabled Then Return
            m_ovpTripped = m_ovpTripped Or m_voltage > m_ovp
            m_ocpTripped = m_ocpTripped Or OutputCurrent() > m_ocp
            If m_ovpTripped Or m_ocpTripped Then m_enabled = False
        End Sub

        Private Function InCC() As Boolean
            Return m_voltage / m_load > m_current
        End Function

        Private Function OutputCurrent() As Double
            Return Math.Min(m_voltage / m_load, m_current)
        End Function

        Public ReadOnly Property TrackName() As String Implements IKikusui4800Output.TrackName
            Get
                m_driver.CheckOpen()
                Return m_trackName
            End Get
        End Property

        Public ReadOnly Property OPType() As Integer Implements IKikusui4800Output.OPType
            Get
                m_driver.CheckOpen()
                Return m_opType
            End Get
        End Property

        Public Sub QueryVoltageLevelMinMax(ByRef min As Double, ByRef max As Double) Implements IKikusui4800Output.QueryVoltageLevelMinMax
            m_driver.CheckOpen()
            min = 0
            max = m_vMax
        End Sub

        Public Sub QueryCurrentLimitMinMax(ByRef min As Double, ByRef max As Double) Implements IKikusui4800Output.QueryCurrentLimitMinMax
            m_driver.CheckOpen()
            min = 0
            max = m_iMax
        End Sub

        Public Property VoltageLevel() As Double Implements IKikusui4800Output.VoltageLevel
            Get
                m_driver.CheckOpen()
                Return m_voltage
            End Get
            Set(ByVal value As Double)
                m_voltage = Checked(value, m_vMax)
                CheckProtection()
            End Set
        End Property

        Public Property CurrentLimit() As Double Implements IKikusui4800Output.CurrentLimit
            Get
                m_driver.CheckOpen()
                Return m_current
            End Get
            Set(ByVal value As Double)
                m_current = Checked(value, m_iMax)
                CheckProtection()
            End Set
        End Property

        Public Property OVPLimit() As Double Implements IKikusui4800Output.OVPLimit
            Get
                m_driver.CheckOpen()
                Return m_ovp
            End Get
            Set(ByVal value As Double)
                m_ovp = Checked(value, 1.1 * m_vMax)
                CheckProtection()
            End Set
        End Property

        Public Property OCPLimit() As Double Implements IKikusui4800Output.OCPLimit
            Get
                m_driver.CheckOpen()
                Return m_ocp
            End Get
            Set(ByVal value As Double)
                m_ocp = Checked(value, 1.1 * m_iMax)
                CheckProtection()
            End Set
        End Property

        Public Property Enabled() As Boolean Implements IKikusui4800Output.Enabled
            Get
                m_driver.CheckOpen()
                Return m_enabled
            End Get
            Set(ByVal value As Boolean)
                m_driver.CheckOpen()
                m_enabled = value
                CheckProtection()
            End Set
        End Property

        Public Function Measure(ByVal measurementType As Kikusui4800MeasurementTypeEnum) As Double Implements IKikusui4800Output.Measure
            m_driver.CheckOpen()
            If Not m_enabled Then Return 0
            If measurementType = Kikusui4800MeasurementTypeEnum.Kikusui4800MeasurementTypeCurrent Then Return OutputCurrent()
            ' Readings are computed, not measured: with 5 V on the 10-ohm load of N1!C1 and a 0.2
            ' A limit, 5 / 10 = 0.5 A exceeds the limit, so the current reads 0.2 A and the
            ' voltage 0.2 × 10 = 2 V.
            If InCC() Then Return m_current * m_load
            Return m_voltage
        End Function

        Public Function QueryState(ByVal outputState As Kikusui4800OutputStateEnum) As Boolean Implements IKikusui4800Output.QueryState
            m_driver.CheckOpen()
            Select Case outputState
                Case Kikusui4800OutputStateEnum.Kikusui4800OutputStateCv
                    Return m_enabled And Not InCC()
                Case Kikusui4800OutputStateEnum.Kikusui4800OutputStateCc
                    Return m_enabled And InCC()
                Case Kikusui4800OutputStateEnum.Kikusui4800OutputStateOvp
                    Return m_ovpTripped
                Case Kikusui4800OutputStateEnum.Kikusui4800OutputStateOcp
                    Return m_ocpTripped
            End Select
            Return False
        End Function

        Public Sub ResetOutputProtection() Implements IKikusui4800Output.ResetOutputProtection
            m_driver.CheckOpen()
            m_ovpTripped = False
            m_ocpTripped = False
        End Sub

    End Class

End Namespace

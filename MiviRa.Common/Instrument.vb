''' <summary>
''' The bus suffixes that a model appends to a formatted number, each beginning with a space.
''' </summary>
Public Structure CommandTerminators
    Public dBmTerminator As String
    Public HzTerminator As String
    Public kHzTerminator As String
    Public MHzTerminator As String
    Public GHzTerminator As String
    Public PercentTerminator As String
End Structure

''' <summary>
''' The base of every instrument on the GPIB bus. A simulated instrument opens no device: it
''' writes nothing and reads "".
''' </summary>
Public Class Instrument
    Protected _CommandTerminators As CommandTerminators
    Private _Device As Gpib.Device

    Public Sub New(ByVal BoardAddress As Integer, ByVal PrimaryAddress As Byte, ByVal GetSettingsFromInstrument As Boolean, Optional ByVal Simulate As Boolean = False)
        SetupCommandTerminators()
        If Not Simulate Then _Device = New Gpib.Device(BoardAddress, PrimaryAddress)
    End Sub

    ''' <summary>
    ''' Empty here: each model fills _CommandTerminators with its own suffixes.
    ''' </summary>
    Protected Overridable Sub SetupCommandTerminators()
    End Sub

    Public Sub Write(ByVal command As String)
        If _Device IsNot Nothing Then _Device.Write(command)
    End Sub

    Public Function Read() As String
        If _Device Is Nothing Then Return ""
        Return _Device.ReadString()
    End Function
End Class

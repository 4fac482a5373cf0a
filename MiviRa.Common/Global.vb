' Orders boxed values numerically as Single, defines shared option enumerations and status bit
' flags, and keeps a shared field that holds a parent form.
Imports System.EnterpriseServices
Imports System.Security.Cryptography
Imports System.Windows.Forms

Public Class SingleComparer
    Implements IComparer
    ''' <summary>
    ''' Both values convert to Single. If a conversion fails, the error is shown and the unconverted
    ''' value stays 0, so comparing "x" with 5 returns -1.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim s1, s2 As Single
        Try
            s1 = CSng(x)
            s2 = CSng(y)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

        If s1 < s2 Then
            Return -1
        ElseIf s1 > s2 Then
            Return 1
        Else
            Return 0
        End If
    End Function
End Class
#Region " Enumerations "
Public Enum WaveformEnum
    [Sine]
    [Square]
    [Triangle]
    [PositiveRise]
    [NegativeRise]
End Enum
Public Enum ConnectorTypeEnum
    mm24
    mm25
    mm35
    mm7
    BNC
    N
End Enum
Public Enum CalibrationFactorScaleEnum
    Percent
    dBm
End Enum
Public Enum FrequencyEnum
    Hz
    kHz
    MHz
    GHz
End Enum
Public Enum AmplitudeEnum
    dBm
End Enum
''' <summary>
''' Values are distinct bits, so 2 Or 8 = 10 means MessageAvailable plus Attention.
''' </summary>
<FlagsAttribute()> Public Enum InstrumentStatusFlags
    EventStatusRegister = 1
    MessageAvailable = 2
    RequestingService = 4
    [Attention] = 8
End Enum
#End Region
Public Module [Global]
    Public MDIParentForm As Form
End Module

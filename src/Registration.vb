Imports System.Security.Cryptography

Namespace GearTeq
''' <summary>
''' The program's registration: the kind of serial number, the registration code the licence
''' server issued for it, and the licence agreement. Without a code the program runs as a trial
''' for TrialDays from the day the registration was created.
''' </summary>
<Serializable()> _
Public Class Registration
    Public Enum SerialNumberType
        Please_Select
        Use_SolidWorks_serial_number
        Create_a_serial_number_to_work_with_the_SNL
        Use_an_AKS_NetHASP
        Use_a_SneakerNetHASP
        Create_an_ID_for_this_computer
        Use_CAMWorks_ID
        Use_PowerCAM_ID
    End Enum

    Private Const TrialDays As Integer = 30

    Private m_Licensing As SerialNumberType = SerialNumberType.Please_Select
    Private m_strRegistrationCode As String = ""
    Private m_blnLicenseAccepted As Boolean
    ' The day the registration was created, in ticks: Mono's SoapFormatter cannot read a Date back.
    Private m_lngCreated As Long = Date.Today.Ticks

    Public Property a_Licensing() As SerialNumberType
        Get
            Return m_Licensing
        End Get
        Set(ByVal value As SerialNumberType)
            m_Licensing = value
        End Set
    End Property

    ''' <summary>
    ''' The serial number of the chosen kind: an ID made from this computer's name, or a sentence
    ''' saying why there is none.
    ''' </summary>
    Public ReadOnly Property b_Serial_Number() As String
        Get
            Select Case m_Licensing
                Case SerialNumberType.Create_an_ID_for_this_computer, SerialNumberType.Create_a_serial_number_to_work_with_the_SNL
                    Dim bytHash() As Byte = MD5.Create().ComputeHash(System.Text.Encoding.UTF8.GetBytes(Environment.MachineName))
                    Dim strHex As String = BitConverter.ToString(bytHash, 0, 8).Replace("-", "")
                    Return strHex.Substring(0, 4) + "-" + strHex.Substring(4, 4) + "-" + strHex.Substring(8, 4) + "-" + strHex.Substring(12, 4)
                Case SerialNumberType.Use_SolidWorks_serial_number
                    Return "No SolidWorks serial number was found on this computer."
                Case SerialNumberType.Use_an_AKS_NetHASP
                    Return "No AKS NetHASP key was found."
                Case SerialNumberType.Use_a_SneakerNetHASP
                    Return "No SneakerNetHASP key was found."
                Case SerialNumberType.Use_CAMWorks_ID
                    Return "No CAMWorks ID was found on this computer."
                Case SerialNumberType.Use_PowerCAM_ID
                    Return "No PowerCAM ID was found on this computer."
                Case Else
                    Return "Please select the type of serial number."
            End Select
        End Get
    End Property

    Public Property c_Registration_Code() As String
        Get
            Return m_strRegistrationCode
        End Get
        Set(ByVal value As String)
            m_strRegistrationCode = value
        End Set
    End Property

    Public Property d_License_Accepted() As Boolean
        Get
            Return m_blnLicenseAccepted
        End Get
        Set(ByVal value As Boolean)
            m_blnLicenseAccepted = value
        End Set
    End Property

    Public ReadOnly Property e_OK_to_Run() As Boolean
        Get
            Return m_blnLicenseAccepted AndAlso (CodeMatches() OrElse intDaysLeft > 0)
        End Get
    End Property

    Public ReadOnly Property f_Days_left() As String
        Get
            If CodeMatches() Then
                Return "Registration successful"
            End If
            Return intDaysLeft.ToString
        End Get
    End Property

    ''' <summary>
    ''' The trial's days left: TrialDays less the whole days since the registration was created.
    ''' </summary>
    Public ReadOnly Property intDaysLeft() As Integer
        Get
            Return TrialDays - (Date.Today - dtmCreated.Date).Days
        End Get
    End Property

    ' Only tests set the day a registration was created.
    Friend Property dtmCreated() As Date
        Get
            Return New Date(m_lngCreated)
        End Get
        Set(ByVal value As Date)
            m_lngCreated = value.Ticks
        End Set
    End Property

    ''' <summary>
    ''' Registration codes are issued by the licence server, which tells whether it issued this code
    ''' for this serial number and major version.
    ''' </summary>
    Public Function RegSerialMatch(ByVal strSerial As String, ByVal strCode As String, ByVal intVersion As Integer) As Boolean
        Return LicenseServer.CodeIssued(strSerial, strCode, intVersion)
    End Function

    Private Function CodeMatches() As Boolean
        Return RegSerialMatch(b_Serial_Number, m_strRegistrationCode, My.Application.Info.Version.Major)
    End Function
End Class
End Namespace

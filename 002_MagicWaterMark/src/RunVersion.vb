''' <summary>
''' Holds application-wide edition state: the registered edition, the edition actually run, the
''' license level, the allowed numbers of text and image watermarks, and a build description. Each
''' property only stores and returns its field, with no checks or links between them, so callers
''' must set matching values together.
''' </summary>
Module RunVersion

    ''' <summary>
    ''' Members take implicit values from 0 for Trial to 8 for Premium, with all trial editions
    ''' ahead of the paid ones.
    ''' </summary>
    Public Enum versions As Integer
        Trial
        StarterTrial
        BasicTrial
        StandardTrial
        PremiumTrial
        Starter
        Basic
        Standard
        Premium
    End Enum

    '' Private variables
    Private version As versions = versions.PremiumTrial
    ''' <summary>
    ''' Until they are set, both editions read PremiumTrial, the license reads Trials and both
    ''' watermark limits are 0.
    ''' </summary>
    Private versionRegistered As versions = versions.PremiumTrial
    Private Licenced_Versions As license_versions = license_versions.Trials
    Private iMaxNoTextWatermarks As Integer = 0
    Private iMaxNoImageWaterMarks As Integer = 0
    Private sRunDetails As String = ""

    ''this value is kept safe in the settings
    Public Property RegisteredVersion() As versions
        Get
            Return versionRegistered
        End Get
        Set(value As versions)
            versionRegistered = value
        End Set
    End Property

    ''This is is the version Product is Running
    Public Property VersionToUse() As versions
        Get
            Return version
        End Get
        Set(value As versions)
            version = value
        End Set
    End Property

#Region "licenseing Numbers for code"

    ''' <summary>
    ''' Values are fixed explicitly, so their numbers stay the same if members are reordered. Each
    ''' upgrade member sits between its source and target editions.
    ''' </summary>
    Public Enum license_versions As Integer
        Trials = 0
        Starter = 1
        StarterToBasic = 2
        StarterToStandard = 3
        StarterToPremium = 4
        Basic = 5
        BasicToStandard = 6
        BasicToPremium = 7
        Standard = 8
        StandardToPremium = 9
        Premium = 10
    End Enum

    ''This is is the standards its license
    Public Property LicensedVersion() As license_versions
        Get
            Return Licenced_Versions
        End Get
        Set(value As license_versions)
            Licenced_Versions = value
        End Set
    End Property
#End Region

#Region "version Numbers for code"
    ''We need to keep the values together of version and no of water marks
    ''Moving to another version on registration needs both
    Public Property MaxNoTextWatermarks() As Integer
        Get
            Return iMaxNoTextWatermarks
        End Get
        Set(value As Integer)
            iMaxNoTextWatermarks = value
        End Set
    End Property

    ''' <summary>
    ''' Like the text limit, this value is stored as given with no range check, so a negative value
    ''' is kept.
    ''' </summary>
    Public Property MaxNoImageWatermarks() As Integer
        Get
            Return iMaxNoImageWaterMarks
        End Get
        Set(value As Integer)
            iMaxNoImageWaterMarks = value
        End Set
    End Property
#End Region

    ''the information about the build
    Public Property RunDetails() As String
        Get
            Return sRunDetails
        End Get
        Set(value As String)
            sRunDetails = value
        End Set
    End Property

End Module

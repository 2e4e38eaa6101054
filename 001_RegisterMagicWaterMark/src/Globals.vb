' Holds the program-wide licensing state and constants that the Licensing class reads and fills.
' It defines the product and upgrade enumerations, parallel lookup arrays indexed by those
' enumerations, registry and folder paths built from the product name, and property wrappers over
' private settings. Licensing stores machine identifiers in sIDAddresses, loads stored license
' strings into sLicenses, reads sVersionNames and sUpgradeCodes, and puts its results in
' registeredVersion and targetVersion. Module fields initialize in declaration order, so sAppName
' must stay above the keys and folders built from it.
Partial Module Globals
    ''' <summary>
    ''' One string per product and upgrade step, with a Trial entry but no Test entry; Globals keeps
    ''' one instance in UpgradeCode.
    ''' </summary>
    Structure UpgradeVersions
        Dim Starter As String
        Dim StarterToBasic As String
        Dim StarterToStandard As String
        Dim StarterToPremium As String
        Dim Basic As String
        Dim BasicToStandard As String
        Dim BasicToPremium As String
        Dim Standard As String
        Dim StandardToPremium As String
        Dim Premium As String
        Dim Trial As String
    End Structure

    ''' <summary>
    ''' Numbers purchasable licenses with Trials at 0, so each member is one above the
    ''' upgradeOptions member of the same name (Basic is 5 here and 4 there); converting needs an
    ''' offset of one, not a plain cast.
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
    ''' <summary>
    ''' Subscript for the parallel arrays sPrices, sUpgradeCodes and sVersionNames; Licensing passes
    ''' these values straight as indexes, so adding or reordering a member means reordering every
    ''' array. Starter through Premium (0-9) are also the positions weighted in getLicensedTotal.
    ''' </summary>
    Public Enum upgradeOptions As Integer
        Starter = 0
        StarterToBasic = 1
        StarterToStandard = 2
        StarterToPremium = 3
        Basic = 4
        BasicToStandard = 5
        BasicToPremium = 6
        Standard = 7
        StandardToPremium = 8
        Premium = 9
        Test = 10
        Trial = 11
    End Enum
    ''' <summary>
    ''' Subscripts into sPHPfields and sPHPvalues, so member order must follow sPHPfields.
    ''' </summary>
    Public Enum PHParray As Integer ' PayPal Handler subscript numbers
        PW = 0
        txID = 1
        CuomerID = 2
        eMail = 3
        sName = 4
        License = 5
        addDate = 6
        USD = 7
        MAC1 = 8
        MAc2 = 9
        MAC3 = 10
        MAC4 = 11
        HDID = 12
        License1 = 13
        License2 = 14
        License3 = 15
        License4 = 16
        License5 = 17
    End Enum
    ''' <summary>
    ''' Separates trial editions from paid ones; VersionToUse and RegisteredVersionx hold this type,
    ''' apart from the workingVersions value that getRegisteredVersion computes.
    ''' </summary>
    Public Enum versions As Integer
        Trial = 0
        StarterTrial = 1
        BasicTrial = 2
        StandardTrial = 3
        PremiumTrial = 4
        Starter = 5
        Basic = 6
        Standard = 7
        Premium = 8
    End Enum
    ''' <summary>
    ''' The edition in effect, derived by Licensing.getRegisteredVersion and passed to getBuyURL as
    ''' a purchase target. Apart from Starter at 0, its values do not line up with upgradeOptions
    ''' (Basic is 1 here and 4 there).
    ''' </summary>
    Public Enum workingVersions As Integer
        Starter = 0
        Basic = 1
        Standard = 2
        Premium = 3
        Test = 4
        Trial = 5
    End Enum
    Public UpgradeCode As UpgradeVersions
    Public upgradeSelected As upgradeOptions = upgradeOptions.Trial
    ''' <summary>
    ''' Stays Trial until a Licensing instance is constructed and finds matching licenses in the
    ''' registry.
    ''' </summary>
    Public registeredVersion As workingVersions = workingVersions.Trial
    ''' <summary>
    ''' Overwritten by getBuyURL with the last target requested.
    ''' </summary>
    Public targetVersion As workingVersions = workingVersions.Trial
    ''' <summary>
    ''' Relative folder names ending in a backslash, meant to be appended to a base path.
    ''' </summary>
    Private Const sLocalTempFolder As String = "temp\"
    Private Const sLocalKeepFolder As String = "keep\"
    Private sLocalMachine As String = "HKEY_LOCAL_MACHINE\SOFTWARE\"
    Private sCurrentUser As String = "HKEY_CURRENT_USER\SOFTWARE\"
    ''' <summary>
    ''' Product name with "Register", hyphens and apostrophes removed and a backslash appended, so a
    ''' product named "Register-Foo" gives "Foo\".
    ''' </summary>
    Private sAppName As String = My.Application.Info.ProductName.Replace("Register", "").Replace("-", "").Replace("'", "") & "\"
    ''' <summary>
    ''' Registry path below SOFTWARE used in both hives; Licensing prefixes AppSubKey to every
    ''' version subkey it reads or writes. HKLMappKey and HKCUappKey are built once here and do not
    ''' follow later changes made through AppSubKey.
    ''' </summary>
    Private sAppSubKey As String = "PelmeNix\" & sAppName
    Public HKLMappKey As String = sLocalMachine & sAppSubKey
    Public HKCUappKey As String = sCurrentUser & sAppSubKey
    Private sParameterSection As String = "$2pK7£"
    Private sParameterSeperators As String = "z&%45!"
    ''' <summary>
    ''' Six machine identifiers: the Licensing constructor puts network adapter addresses in slots
    ''' 0-4 and the disk identifier in slot 5; each holds "-" until then.
    ''' </summary>
    Public sIDAddresses() As String = {"-", "-", "-", "-", "-", "-"}
    ''' <summary>
    ''' Buffer for the License0..License5 values of one version; readUpgradeLicenses overwrites it
    ''' on every check and installTextLicense writes whatever it holds, so its contents reflect the
    ''' last call.
    ''' </summary>
    Public sLicenses() As String = {"-", "-", "-", "-", "-", "-"}
    ''' <summary>
    ''' Prices in upgradeOptions order, twelve entries from Starter at 7.00 to Test at 1.00 and
    ''' Trial at 0.00; upgradeOptions.BasicToPremium (6) reads 21.00.
    ''' </summary>
    Public sPrices() As String = {"7.00", "11.00", "21.00", "31.00", "17.00", "11.00", "21.00", "27.00", "11.00", "37.00", "1.00", "0.00"}
    ''' <summary>
    ''' Codes indexed by upgradeOptions; encrypt combines an entry with each machine identifier to
    ''' form the stored license strings, so changing an entry makes licenses already installed for
    ''' that version stop matching.
    ''' </summary>
    Public sUpgradeCodes() As String = {"PLACEHOLDER0", "PLACEHOLDER1", "PLACEHOLDER2", "PLACEHOLDER3", "PLACEHOLDER4", "PLACEHOLDER5", "PLACEHOLDER6", "PLACEHOLDER7", "PLACEHOLDER8", "PLACEHOLDER9", "PLACEHOLDER9"}
    ''' <summary>
    ''' Names in upgradeOptions order, used as the registry subkey of each version and, lowercased,
    ''' as the Version parameter of purchase links.
    ''' </summary>
    Public sVersionNames() As String = {"Starter", "StarterToBasic", "StarterToStandard", "StarterToPremium", "Basic", "BasicToStandard", "BasicToPremium", "Standard", "StandardToPremium", "Premium", "Test", "Trial"}
    ''' <summary>
    ''' Field names in PHParray order.
    ''' </summary>
    Public sPHPfields() As String = {"PW", "txID", "CustomerID", "eMail", "sName", "License", "addDate", "USD", "MAC1", "MAC2", "MAC3", "MAC4", "HDID", "License1", "License2", "License3", "License4", "License5"}
    Public sPHPvalues() As String = {"YOUR_PHP_PASSWORD", "-", "-", "-", "-", "-", "-", "-", "-", "-", "-", "-", "-", "-", "-", "-", "-", "-", "-"}
    ''' <summary>
    ''' Sample return URLs in the shape getReturnedParameter parses: the PayPalReturn marker, then
    ''' key=value pairs joined by "&amp;", ending with st=COMPLETED. They run Starter, Basic,
    ''' Standard, Premium, then the upgrades and Test, which is not upgradeOptions order.
    ''' </summary>
    Public sReturnURLtest() As String = {"https://shop.example/qx5pdvu9/MWM-Buy/html/MWM-Bought-Local.html?PayPalReturn=Starter-License&cc=USD&amt=7.00&tx=8UC38402H5790744R&st=COMPLETED",
                                         "https://shop.example/qx5pdvu9/MWM-Buy/html/MWM-Bought-Local.html?PayPalReturn=Basic-License&cc=USD&amt=17.00&tx=8UC38402H5790744R&st=COMPLETED",
                                         "https://shop.example/qx5pdvu9/MWM-Buy/html/MWM-Bought-Local.html?PayPalReturn=Standard-License&cc=USD&amt=27.00&tx=8UC38402H5790744R&st=COMPLETED",
                                         "https://shop.example/qx5pdvu9/MWM-Buy/html/MWM-Bought-Local.html?PayPalReturn=Premium-License&cc=USD&amt=37.00&tx=8UC38402H5790744R&st=COMPLETED",
                                         "https://shop.example/qx5pdvu9/MWM-Buy/html/MWM-Bought-Local.html?PayPalReturn=StarterToBasic-License&cc=USD&amt=11.00&tx=8UC38402H5790744R&st=COMPLETED",
                                         "https://shop.example/qx5pdvu9/MWM-Buy/html/MWM-Bought-Local.html?PayPalReturn=StarterToStandard-License&cc=USD&amt=21.00&tx=8UC38402H5790744R&st=COMPLETED",
                                         "https://shop.example/qx5pdvu9/MWM-Buy/html/MWM-Bought-Local.html?PayPalReturn=StarterToPremium-License&cc=USD&amt=31.00&tx=8UC38402H5790744R&st=COMPLETED",
                                         "https://shop.example/qx5pdvu9/MWM-Buy/html/MWM-Bought-Local.html?PayPalReturn=BasicToStandard-License&cc=USD&amt=11.00&tx=8UC38402H5790744R&st=COMPLETED",
                                         "https://shop.example/qx5pdvu9/MWM-Buy/html/MWM-Bought-Local.html?PayPalReturn=BasicToPremium-License&cc=USD&amt=21.00&tx=8UC38402H5790744R&st=COMPLETED",
                                         "https://shop.example/qx5pdvu9/MWM-Buy/html/MWM-Bought-Local.html?PayPalReturn=StandardToPremium-License&cc=USD&amt=11.00&tx=8UC38402H5790744R&st=COMPLETED",
                                         "https://shop.example/qx5pdvu9/MWM-Buy/html/MWM-Bought-Local.html?PayPalReturn=Test-License&cc=USD&amt=1.00&tx=8UC38402H5790744R&st=COMPLETED"}
    Private sURLcompareVersions As String = "https://www.shop.example/qx5pdvu9/html/MWMcompare.html"
    Private ReadOnly sAppFolder As String = "PelmeNix\" & sAppName
    ''' <summary>
    ''' Backing flags for ReceiptRequestSent and PaymentMade.
    ''' </summary>
    Private bReceiptRequestSent As Boolean = False
    Private bPaymentMade As Boolean = False
    ''' <summary>
    ''' Both start as PremiumTrial and change only through VersionToUse and RegisteredVersionx.
    ''' </summary>
    Private version As versions = versions.PremiumTrial
    Private versionRegistered As versions = versions.PremiumTrial
    ''' <summary>
    ''' Backing value for LicensedVersion, starting at Trials.
    ''' </summary>
    Private Licenced_Versions As license_versions = license_versions.Trials
    ''' <summary>
    ''' Backing values for the read-only activation code properties, one per upgrade step.
    ''' </summary>
    Private sStarterActivationCode As String = "PLACEHOLDER0"
    Private sStarterToBasicActivationCode As String = "PLACEHOLDER1"
    Private sStarterToStandardActivationCode As String = "PLACEHOLDER2"
    Private sStarterToPremiumActivationCode As String = "PLACEHOLDER3"
    Private sBasicActivationCode As String = "PLACEHOLDER4"
    Private sBasicToStandardActivationCode As String = "PLACEHOLDER5"
    Private sBasicToPremiumActivationCode As String = "PLACEHOLDER6"
    Private sStandardActivationCode As String = "PLACEHOLDER7"
    Private sStandardToPremiumActivationCode As String = "PLACEHOLDER8"
    Private sPremiumActivationCode As String = "PLACEHOLDER9"
    Private sRegisterURL As String = "https://www.shop.example/qx5pdvu9/html/"
    Private ReadOnly sAppVersion As String = My.Application.Info.Version.ToString()
    ''' <summary>
    ''' sAppDataPath and sLocalAppDataPath start equal, under the user's local application data
    ''' folder plus sAppFolder; only the second can be reassigned, through LocalAppDataPath.
    ''' </summary>
    Private ReadOnly sAppDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & sAppFolder
    Private sLocalAppDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & sAppFolder
    ''' <summary>
    ''' Under the user's Pictures folder.
    ''' </summary>
    Private sSaveFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures) & "\" & sAppFolder
    ''' <summary>
    ''' Starts at the root of drive C and can be reassigned through AccessFolder.
    ''' </summary>
    Private sAccessFolder As String = "C:\" & sAppFolder
    Private sUpgradeSelected As String = ""
    ''' <summary>
    ''' Shared error log; the Licensing methods report each caught exception here.
    ''' </summary>
    Public Errors As New ErrorLogs()

    Public ReadOnly Property URLcompareVersions As String
        Get
            Return sURLcompareVersions
        End Get
    End Property
    Public Property ReceiptRequestSent As Boolean
        Get
            Return bReceiptRequestSent
        End Get
        Set(value As Boolean)
            bReceiptRequestSent = value
        End Set
    End Property
    Public Property PaymentMade As Boolean
        Get
            Return bPaymentMade
        End Get
        Set(value As Boolean)
            bPaymentMade = value
        End Set
    End Property
    ''' <summary>
    ''' A new value redirects every later registry read and write made by Licensing.
    ''' </summary>
    Public Property AppSubKey As String
        Get
            Return sAppSubKey
        End Get
        Set(value As String)
            sAppSubKey = value
        End Set
    End Property
    Public ReadOnly Property ParameterSection As String
        Get
            Return sParameterSection
        End Get
    End Property
    Public ReadOnly Property ParameterSeperators As String
        Get
            Return sParameterSeperators
        End Get
    End Property
    Public Property RegisteredVersionx As versions
        Get
            Return versionRegistered
        End Get
        Set(value As versions)
            versionRegistered = value
        End Set
    End Property
    Public Property VersionToUse As versions
        Get
            Return version
        End Get
        Set(value As versions)
            version = value
        End Set
    End Property
    Public Property LicensedVersion As license_versions
        Get
            Return Licenced_Versions
        End Get
        Set(value As license_versions)
            Licenced_Versions = value
        End Set
    End Property
    Public ReadOnly Property RegisterURL As String
        Get
            Return sRegisterURL
        End Get
    End Property
    Public ReadOnly Property StarterActivationCode As String
        Get
            Return sStarterActivationCode
        End Get
    End Property
    Public ReadOnly Property StarterToBasicActivationCode As String
        Get
            Return sStarterToBasicActivationCode
        End Get
    End Property
    Public ReadOnly Property StarterToStandardActivationCode As String
        Get
            Return sStarterToStandardActivationCode
        End Get
    End Property
    Public ReadOnly Property StarterToPremiumActivationCode As String
        Get
            Return sStarterToPremiumActivationCode
        End Get
    End Property
    Public ReadOnly Property BasicActivationCode As String
        Get
            Return sBasicActivationCode
        End Get
    End Property
    Public ReadOnly Property BasicToStandardActivationCode As String
        Get
            Return sBasicToStandardActivationCode
        End Get
    End Property
    Public ReadOnly Property BasicToPremiumActivationCode As String
        Get
            Return sBasicToPremiumActivationCode
        End Get
    End Property
    Public ReadOnly Property StandardActivationCode As String
        Get
            Return sStandardActivationCode
        End Get
    End Property
    Public ReadOnly Property StandardToPremiumActivationCode As String
        Get
            Return sStandardToPremiumActivationCode
        End Get
    End Property
    Public ReadOnly Property PremiumActivationCode As String
        Get
            Return sPremiumActivationCode
        End Get
    End Property
    Public ReadOnly Property LocalTempFolder As String
        Get
            Return sLocalTempFolder
        End Get
    End Property
    Public ReadOnly Property LocalKeepFolder As String
        Get
            Return sLocalKeepFolder
        End Get
    End Property
    Public ReadOnly Property AppName As String
        Get
            Return sAppName
        End Get
    End Property
    Public ReadOnly Property AppDataPath As String
        Get
            Return sAppDataPath
        End Get
    End Property
    Public ReadOnly Property AppVersion As String
        Get
            Return sAppVersion
        End Get
    End Property
    Public Property LocalAppDataPath As String
        Get
            Return sLocalAppDataPath
        End Get
        Set(value As String)
            sLocalAppDataPath = value
        End Set
    End Property
    Public ReadOnly Property SaveFolder As String
        Get
            Return sSaveFolder
        End Get
    End Property
    Public Property AccessFolder As String
        Get
            Return sAccessFolder
        End Get
        Set(value As String)
            sAccessFolder = value
        End Set
    End Property
End Module

Option Explicit On
Option Strict On
Option Infer On

Imports AleaLib
Imports System.Threading
Imports System.Windows.Forms
Imports System.IO.Ports

Module TRaNGen2Module

    Public frmSplash As TRaNGen2Splash
    Public splashTimer As Windows.Forms.Timer
    Public Const stringALRORIOProductName As String = "TRaNGen2"
    Public Const int32RegistrationKeyLength As Integer = 16     'the length of the entered key


    Public Const stringBaseHex As String = "0123456789ABCDEF"   'the base for hexadecimals
    Public Const stringBaseGB As String = "$HJKLMNPRT?VWXYZ"    'the "Gibberish Base": the base for all the rest (all the nonordinary alphabeticals)
    ''' <summary>
    ''' 16 hex digits followed by the 16 Gibberish Base characters make 32 symbols, so each index 0
    ''' to 31 stands for one 5-bit value.
    ''' </summary>
    Public Const stringBase32GB As String = stringBaseHex & stringBaseGB  '32-based alphabet


    '#####
    '#####     K E Y W O R D S    #####
    '#####

    '#####     N U M B E R S     #####
    Public Const int32Zero As Integer = 0
    Public Const int32_100ThousandBytes As Integer = 100000
    Public Const int64_100MillionBytes As Long = 100000000
    Public Const int64_500MillionBytes As Long = 500000000
    Public Const int64_1BillionBytes As Long = 1000000000
    Public Const int64_2BillionBytes As Long = 2000000000
    Public Const int32_2BillionBytes As Integer = 2000000000
    Public Const int64_1Gigabytes As Long = 1073741824
    ''' <summary>
    ''' One above Integer.MinValue (-2147483648), which is never used as a lower bound.
    ''' </summary>
    Public Const int32_LowerRangeSmallest As Integer = -2147483647
    Public Const int64_LowerRangeSmallest As Long = int32_LowerRangeSmallest
    ''' <summary>
    ''' One above the smallest lower bound, so an upper bound always leaves room for a lower bound
    ''' below it.
    ''' </summary>
    Public Const int32_UpperRangeSmallest As Integer = -2147483646

    Public Const int64_UpperRangeSmallest As Long = int32_UpperRangeSmallest
    Public Const int32_UpperRangeBiggest As Integer = 2147483647
    Public Const int64_UpperRangeBiggest As Long = int32_UpperRangeBiggest
    ''' <summary>
    ''' One below the biggest upper bound (2147483646), so the lower bound always stays under the
    ''' upper bound.
    ''' </summary>
    Public Const int32_LowerRangeBiggest As Integer = int32_UpperRangeBiggest - 1
    Public Const int64_LowerRangeBiggest As Long = int32_LowerRangeBiggest
    ''' <summary>
    ''' 3 * 1073741824 bytes.
    ''' </summary>
    Public Const int64_3Gigabytes As Long = 3221225472
    ''' <summary>
    ''' Equals UInteger.MaxValue (2^32 - 1).
    ''' </summary>
    Public Const int64_4Gigabytes As Long = 4294967295


    '#####     C S V     #####
    Public Const int32_CSVarray As Integer = 300000


    '#####     R N Gs     #####
    Public Const stringconstGeneratorPRNGMS As String = "PRNG Microsoft"
    Public Const int32constGeneratorPRNGMS As Integer = 0
    Public Const stringconstGeneratorTRNGAlea1 As String = "TRNG Alea I (Araneus)"
    Public Const int32constGeneratorTRNGAlea1 As Integer = 1
    Public Const stringconstGeneratorTrueRNG As String = "TRNG TrueRNG (ubld.it)"
    Public Const int32constGeneratorTrueRNG As Integer = 2

    '#####     F I L E   T Y P E S     #####
    Public Const stringconstFileTypeASCII As String = "ASCII  [.ASC]"
    Public Const stringconstFileTypeASCIIext As String = ".ASC"
    Public Const int32constFileTypeASCII As Integer = 0
    Public Const stringconstFileTypeBinary As String = "Binary  [.BIN]"
    Public Const stringconstFileTypeBinaryExt As String = ".BIN"
    Public Const int32constFileTypeBinary As Integer = 1
    Public Const stringconstFileTypeCSV As String = "CSV  [.CSV]"
    Public Const stringconstFileTypeCSVext As String = ".CSV"
    Public Const int32constFileTypeCSV As Integer = 2

    '#####     N U M B E R    T Y P E S     #####
    Public Const stringconstNumTypeByte As String = "Byte"
    Public Const int32constNumTypeByte As Integer = 0
    Public Const stringconstNumType32bitInt As String = "32-bit Integer"
    Public Const int32constNumType32bitInt As Integer = 1
    Public Const stringconstNumTypeFloatDouble As String = "Float Double"
    Public Const int32constNumTypeFloatDouble As Integer = 2

    '##########


    '#####     G L O B A L   V A R I A B L E S     #####
    '####
    '####     A P P L I C A T I O N    S P E C I F I C     #####
    '#####
    '                                                                   #####     R N Gs     ####
    '
    '#####     A L E A    I     #####
    Public Alea1 As AleaLib.Alea = New AleaLib.Alea
    '
    Public booleanRegistered As Boolean = False
    Public booleanStop As Boolean = False
    '
    '                                                                   #####     S T R I N G S     #####
    '
    '#####     I N P U T S     #####
    Public stringOutputFileName As String

    '#####     C H A R A C T E R S     #####
    Public stringOutputDirectory As String
    Public stringOutputBaseFilename As String
    ''' <summary>
    ''' The number part only; it is appended to the base filename so repeated names get distinct
    ''' files.
    ''' </summary>
    Public stringOutputFileSequenceNum As String    '"-0025", keeps track of multiple instances of the same filename
    Public stringFirstPartOutputFileName As String
    Public stringSequenceNumPlus1 As String
    Public stringSelectedFileType As String
    '
    ' preferences.txt Items that take strings
    Public stringTrangen2WebPageURL As String = "HTTP://vendor.example/Products/TRaNGen2/trangen2.html"
    Public stringTrangen2VersionInfoURL As String = "HTTP://vendor.example/trangen2versioninfo.txt"
    Public stringTrangen2SetupURL As String = "HTTP://vendor.example/downloads_02/trangen2setup.exe"
    Public stringTrangen2CurrentVersion As String = My.Application.Info.Version.ToString

    '______________________________________________________________________________________________________________
    '
    '#####     I N T E G E R S     #####
    '
    '#####     I N P U T S     #####

    Public int32SelectedGenerator As Integer
    Public int32SelectedFileType As Integer
    Public int32SelectedNumType As Integer

    '#####     N U M B E R    T Y P E S     #####
    Public int32OneMillion As Integer = 1000000
    Public int32NumOfMillions As Integer
    Public int32MillionsRemnant As Integer
    Public int32NumType As Integer

    Public int32FileSequenceNum As Integer
    Public int32NumsLooper As Integer

    Public int32NumOfNums As Integer
    Public int32NumOfFiles As Integer

    Public int32QuantityMax As Integer      ' Needed for Array dim - the reference variable!

    '_____

    ' #####     P R E F E R E N C E S     #####

    ' preferences.txt Items that are integers (32 bit)
    Public int32LowerRange As Integer
    Public int32UpperRange As Integer
    Public int32LowerRangeMin As Integer

    '_____

    ' #####     I N T E G E R S     #####

    ' preferences.txt Items that are integers (64 bit)
    Public int64LowerRange As Long
    Public int64LowerRangeMin As Long
    Public int64UpperRange As Long
    Public int64UpperRangeMax As Long


    Public int64NumOfNums As Long

    ' preferences.txt CSV Items that are Integer 32-bit
    Public int32CSVcolumns As Integer
    Public int32CSVrows As Integer

    ' preferences.txt CSV Items that are Integer 64-bit
    Public int64QuantityMax As Long = int64_4Gigabytes      ' Needed for Array dim - the reference variable!

    Public int64NumsLooper As Long

    '______________________________________________________________________________________________________________

    ' #####     N U M B E R    D E F I N I T I O N S    #####

    Public doubleLowerRangeMin As Double
    Public doubleUpperRangeMax As Double
    Public RandomNumber As Integer
    Public URandomNumber As UInteger
    Public UInt32UpperRange As UInteger
    Public int64RandomNumber As Long

    Public int32BytesToRead As Integer
    Public int32CSVbufferIndex As Integer

    Public int32FileCounter As Integer
    Public int32TotalBytesRead As Integer
    Public int32ExcessBytes As Integer

    '_____
    Public stringLicensee As String = ""
    Public stringSerial As String = ""
    Public stringFileCounter As String
    Public stringSequenceNum As String
    Public stringFileSequenceNum As String
    Public stringOutputFileNameNoExt As String
    Public stringFileSequenceNumStart As String


    '_____


    Public stringUseThisComPort As String = ""
    Public booleanSkipIndexChange As Boolean = False

    '_____
    Public mDate As Date

    Public aTimer As System.Timers.Timer

    '_____


#Region "SHARED SUBS"

    ''' <summary>
    ''' Returns the MD5 of the input text as lowercase hex, e.g. 32 characters long for any input,
    ''' including an empty string.
    ''' </summary>
    Public Function funcGetMd5Hash(ByVal input As String) As String

        '
        ' Create MD5, tell it to compute the hash of the source string's bytes
        '
        Dim Md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
        ' Encoding.Default is the machine's ANSI code page, so text with non-ASCII characters can
        ' hash differently on systems with different code pages.
        Dim HashBytes As Byte() = Md5.ComputeHash(Text.Encoding.Default.GetBytes(input))
        '
        ' Build the final string by converting each byte
        ' into hex and appending it to a StringBuilder
        '
        Dim sb As New Text.StringBuilder
        Dim i As Integer
        For i = 0 To HashBytes.Length - 1
            ' "x2" gives two lowercase hex digits per byte, so the 16-byte MD5 result becomes a
            ' 32-character string.
            sb.Append(HashBytes(i).ToString("x2"))
        Next
        '
        ' Return the hexadecimal string
        '
        Return sb.ToString()

    End Function

#End Region


    Public Sub subShowSplash()

        ' A new timer and handler are made on every call; TimerTick always uses the latest one.
        splashTimer = New Windows.Forms.Timer()
        AddHandler splashTimer.Tick, AddressOf TimerTick
        ' Lets pending window messages be handled before the timer is set up and the splash is
        ' shown.
        System.Windows.Forms.Application.DoEvents()    'so the splash window and splashTimer get enough time.
        ' 3000 msecs keeps the splash up for about 3 seconds.
        splashTimer.Interval = 3000     ' msecs
        splashTimer.Start()
        frmSplash = New TRaNGen2Splash
        ' ShowDialog blocks until the splash closes, so the timer has to be started before this
        ' call; its Tick is then handled inside the dialog's message loop.
        frmSplash.ShowDialog()
        ' A form closed after ShowDialog is only hidden, so the splash is released here.
        frmSplash.Dispose()

    End Sub

    Private Sub TimerTick(ByVal sender As Object, ByVal e As EventArgs)

        ' Stop first so the timer cannot tick again and call Close on a form that is already
        ' closed.
        splashTimer.Stop()

        ' Closing the modal splash makes ShowDialog in subShowSplash return.
        frmSplash.Close()

    End Sub

End Module

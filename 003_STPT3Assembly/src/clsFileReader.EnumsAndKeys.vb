Imports System
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic
Imports System.Threading.Thread
Imports ADODB
Imports System.Math
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports ADOX
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.InteropServices
Imports System.Data.Sql

Partial Public Class clsFileReader

    '******************************************************************************************
    '*********************************************************************************
    '*********************************************************************************
    '*********************************************************************************
    '*********************************************************************************
    '							   DEMO KEY CHECKER
    '*********************************************************************************
    '*********************************************************************************
    '*********************************************************************************
    '*********************************************************************************
    '******************************************************************************************

    Public Enum DatabaseType As Integer
        ''' <summary>
        ''' Values start at 1, so 0 matches no defined member.
        ''' </summary>
        MSAccess2007 = 1
        MSAccessEarlierThan2007 = 2
        SQL = 3
    End Enum

    ''' <summary>
    ''' Stored as a Byte with only two modes, Text = 1 and Table = 2.
    ''' </summary>
    Public Enum ParseMode As Byte
        Text = 1
        Table = 2
    End Enum

    ''' <summary>
    ''' What happens to a source file after parsing; Move and Copy need a target folder (see error
    ''' 38).
    ''' </summary>
    Public Enum PostParseOptions As Integer
        DoNothing = 1
        Move = 2
        Copy = 3
        Delete = 4
    End Enum

    ''' <summary>
    ''' Each character of data is shifted up by the code of the key character at the same position
    ''' and folded back into the printable range; decrypt reverses it. Data longer than the key
    ''' string makes key(i) throw.
    ''' </summary>
    Private Function encrypt(ByVal data As String) As String
        Dim cryptedText As String
        Dim i As Integer

        Dim key As String = "sog8dgGSDgje9e7gnlkhj2dHDgahOIDGHO89gdgho8SAGHhklyla"

        Dim cryptedString As String = ""
        Dim cryptedChar As String
        Dim c As Integer

        ' In Visual Basic string comparison Nothing equals "", so both a missing registry value
        ' and an empty string return "".
        If data = vbNullString Then
            encrypt = ""
            Exit Function
        End If

        For i = 0 To data.Length - 1
            c = CInt(Convert.ToInt16(data(i)) + Convert.ToInt16(key(i)))
            ' Keeps results inside 32 to 126: data 'A' (65) with a key character of code 100 gives
            ' 165, above 126, so 70 ('F') is used.
            If c > 126 Then c = c - 95
            cryptedChar = Convert.ToChar(c)
            cryptedString = cryptedString & cryptedChar
        Next

        cryptedText = cryptedString

        encrypt = cryptedText
    End Function

    ''' <summary>
    ''' Inverse of encrypt, using the same key string position by position.
    ''' </summary>
    Private Function decrypt(ByVal code As String) As String
        Dim i As Integer
        Dim decryptText As String
        Dim key As String = "sog8dgGSDgje9e7gnlkhj2dHDgahOIDGHO89gdgho8SAGHhklyla"
        Dim plainString As String = ""
        Dim plainChar As String
        Dim c As Integer
        If code = vbNullString Then
            decrypt = ""
            Exit Function
        End If

        For i = 0 To code.Length - 1
            c = Convert.ToInt16(code(i))
            ' Undoes the fold in encrypt: with 'F' (70) and key code 100, 70 - 100 is below 32, so
            ' 95 is added first, and 165 - 100 = 65 gives 'A' back.
            If c - Convert.ToInt16(key(i)) < 32 Then
                c = c + 95
            End If
            c = c - Convert.ToInt16(key(i))
            plainChar = Convert.ToChar(c)
            plainString = plainString & plainChar
        Next

        decryptText = plainString

        decrypt = decryptText
    End Function

    ''' <summary>
    ''' With no argument, re-checks the stored key and requires the demo to still be running; with
    ''' an argument, accepts a new key only if no acceptance date is stored yet. Both paths then run
    ''' the same checksum test, and on success record today's date.
    ''' </summary>
    Public Function checkDemoKey(Optional ByVal SerialNumber As String = "NoKeyEntered") As Boolean
        Dim LiveSerialnumber, HolderString, TodaysDate As String
        Dim [short] As Integer
        Dim codePart0 As String
        Dim codePart1 As String
        Dim codePart2 As String
        Dim codePart3 As String
        Dim codevalue As Single
        Dim strLen As Integer
        Dim instrLen As Integer
        Dim position As Integer
        Dim CheckRecords As RegistryKey
        CheckRecords = Registry.CurrentUser

        Dim today As DateTime
        If SerialNumber = "NoKeyEntered" Then
            ' CreateSubKey opens the program's key under HKEY_CURRENT_USER, creating it if it does
            ' not exist.
            CheckRecords = CheckRecords.CreateSubKey("Software\" & "\" & "BraveLin" & "\\" & "STPT")
            SerialNumber = decrypt(CType(CheckRecords.GetValue("STIRK"), String))
            Date.TryParse(decrypt(CType(CheckRecords.GetValue("STILAD"), String)), today)
            CheckRecords.Close()

            ' Validation continues only when 1 to 15 demo days remain and the stored acceptance
            ' date is not in the future.
            If Not (getDemoTimeRemaining() < 1 Or getDemoTimeRemaining() > 15 Or Date.Now.Subtract(today).Days < 0) Then GoTo ValidateKey

            checkDemoKey = False : Exit Function

        Else
            CheckRecords = CheckRecords.CreateSubKey("Software\" & "\" & "BraveLin" & "\\" & "STPT")
            Date.TryParse(decrypt(CType(CheckRecords.GetValue("STILAD"), String)), today)
            CheckRecords.Close()

            ' A stored acceptance date that parses means a key was already accepted, so the new
            ' key is rejected; the default Date means the value was missing or unreadable.
            If Not today.Equals(New Date) Then checkDemoKey = False : Exit Function

        End If
ValidateKey:
        codePart0 = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        codePart1 = Nothing
        codePart2 = Nothing
        LiveSerialnumber = Nothing
        HolderString = Nothing
        [short] = 0

        'Set the OrigSerialnumber as the 1st 8 chars
        HolderString = Left(SerialNumber, 8)
        'Set Codepart2 as the 2nd set of 6 chars
        codePart2 = Mid(SerialNumber, Len(HolderString) + 1, 6)
        'Calc multiplier (number of digits for code part 1)
        strLen = Len(codePart2) / 2
        'Set Codepart3 as the last 2 chars
        codePart3 = Right(SerialNumber, 2)
        ' For each of the first strLen characters of codePart2, its 1-based position in the
        ' alphabet (0 if it is not an uppercase letter) times its position is taken, and the first
        ' digit of that product is prepended. Worked example: "BCD" gives 2, 6 and 12, so
        ' codePart1 is "162".
        For position = 1 To strLen
            'Multiply 1st part of lisence key
            instrLen = position * InStr(1, codePart0, Mid(codePart2, position, 1), CompareMethod.Binary)
            'show LiveSerialNumber for what ever reason
            LiveSerialnumber = instrLen
            'get the 1st part of key by taking first char
            LiveSerialnumber = Left(LiveSerialnumber, 1)
            'rotate code parts into code part 1
            codePart1 = LiveSerialnumber & codePart1
        Next position
        'create first 2 codeparts together
        LiveSerialnumber = Left(codePart2, strLen) & codePart1
        'Reset random seed
        Randomize(123456789)
        'Set seed value to random early
        Rnd(-1)
        '*********************************************************************************
        'seed now random with code part 1
        Randomize(codePart1)
        'get value
        codevalue = Rnd()
        'set last part of code key
        HolderString = CStr(CSng(Mid(codevalue.ToString("0.000E0"), 1, 5)) * 1000)
        ' The Rnd value formatted like "4.567E-1" gives "4.567", which becomes 4567 and is cut to
        ' "45"; these two digits must equal the key's last two characters.
        HolderString = Left(HolderString, 2)
        '*********************************************************************************
        'does it all check out
        [short] = StrComp(LiveSerialnumber & codePart3, codePart2 & HolderString, CompareMethod.Binary)

        ' The comparison passes only if the second half of codePart2 equals the derived digits and
        ' the last two characters equal HolderString, and the key has exactly DemoSNlength
        ' characters.
        If [short] = 0 And Len(SerialNumber) = DemoSNlength Then
            checkDemoKey = True

            CheckRecords = Registry.CurrentUser
            CheckRecords = CheckRecords.OpenSubKey("Software\" & "\" & "BraveLin" & "\\" & "STPT", True)
            ' After this write, later calls that pass a key fail the check at the top.
            CheckRecords.SetValue("STILAD", encrypt(Date.Now.ToString))
            CheckRecords.Close()
        Else
            checkDemoKey = False
        End If

    End Function

    ''' <summary>
    ''' Or does not short-circuit, so checkDemoKey runs even when checkRegKey succeeds, and it can
    ''' write the acceptance date as a side effect.
    ''' </summary>
    Public Function enterKey(ByVal regKey As String) As Boolean
        If checkRegKey(regKey) Or checkDemoKey(regKey) Then
            storeKey(regKey)
            enterKey = True
        Else
            enterKey = False
        End If
    End Function

    ''' <summary>
    ''' The time written here is where getDemoTimeRemaining starts its 15-day count.
    ''' </summary>
    Private Sub storeKey(ByVal key As String)
        Dim regKey As RegistryKey
        regKey = Registry.CurrentUser
        regKey = regKey.CreateSubKey("Software\" & "\" & "BraveLin" & "\\" & "STPT")
        regKey.SetValue("STIRK", encrypt(key))
        regKey.SetValue("STPTRD", encrypt(Date.Now.ToString))
        regKey.Close()
    End Sub
    ''' <summary>
    ''' Returns 15 minus the whole days since storeKey last ran; for example, 3 days later it
    ''' returns 12. It returns 0 when no readable date is stored, and more than 15 when the stored
    ''' date is in the future.
    ''' </summary>
    Public Function getDemoTimeRemaining() As Integer
        Dim regKey As RegistryKey
        regKey = Registry.CurrentUser
        regKey = regKey.CreateSubKey("Software\" & "\" & "BraveLin" & "\\" & "STPT")
        Dim lastAccessed As DateTime
        DateTime.TryParse(decrypt(CType(regKey.GetValue("STPTRD"), String)), lastAccessed)

        regKey.Close()
        If lastAccessed <> New DateTime Then
            Dim todayDiff As TimeSpan = Date.Now.Subtract(lastAccessed)
            getDemoTimeRemaining = 15 - todayDiff.Days
        Else
            getDemoTimeRemaining = 0
        End If
    End Function

    Public Function getKey() As String
        Dim regKey As RegistryKey
        regKey = Registry.CurrentUser
        regKey = regKey.CreateSubKey("Software\" & "\" & "BraveLin" & "\\" & "STPT")
        Dim key As String = decrypt(CType(regKey.GetValue("STIRK"), String))
        regKey.Close()
        ' Keeps only the last 8 characters of the stored key; a missing value decrypts to "" and
        ' comes back as "".
        While key.Length > 8
            key = key.Remove(0, 1)
        End While
        getKey = key
    End Function
End Class

Option Explicit On
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.Math
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Collections
Imports System.Management
Module modGeneral
#Region "Encryption and Decryption"
    ''' <summary>
    ''' The 64-bit key and IV pair are the only ones that Encrypt and Decrypt pass to DES, so data
    ''' written by one must be read back with these same bytes. The 192-bit pair below is not used
    ''' by either method.
    ''' </summary>
    Private KEY_64() As Byte = {1, 2, 3, 4, 5, 6, 7, 8}
    Private IV_64() As Byte = {8, 7, 6, 5, 4, 3, 2, 1}

    Private KEY_192() As Byte = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}
    Private IV_192() As Byte = {24, 23, 22, 21, 20, 19, 18, 17, 16, 15, 14, 13, 12, 11, 10, 9, 8, 7, 6, 5, 4, 3, 2, 1}

    ''' <summary>
    ''' Encrypts the text with DES in the provider's default mode and padding, and returns the
    ''' ciphertext as Base64. Nothing or an empty string skips the work and returns Nothing, as does
    ''' any failure after the error is shown.
    ''' </summary>
    Public Function Encrypt(ByVal value As String) As String
        'variable to be returned at the end of the function
        Dim result As String

        ' In VB this comparison treats Nothing as equal to "", so neither value reaches the
        ' cipher.
        If value <> "" Then
            'This holds the encryption algorithm
            Dim method As New DESCryptoServiceProvider

            'this will allow us to write the encrypted data to memory
            Dim memStream As New MemoryStream

            Try
                'this actually performs the encryption with the given key and initialization vector
                Dim cs_W As CryptoStream = New CryptoStream(memStream, _
                                                            method.CreateEncryptor(KEY_64, IV_64), CryptoStreamMode.Write)
                'this will allow us to write to the cryptoStream
                Dim sw_W As StreamWriter = New StreamWriter(cs_W)

                'Write the whole string to the cryptographic service
                sw_W.Write(value)

                'flush the internal buffer of the StreamWriter
                sw_W.Flush()
                ' FlushFinalBlock writes the last padded block. Without it the trailing bytes
                ' would be lost and Decrypt would fail on padding.
                cs_W.FlushFinalBlock()
                ' GetBuffer hands back the whole internal array, which can be longer than the data
                ' written. Only the first Length bytes are encoded for that reason.
                memStream.Flush()

                'now we have to write to the string to be returned
                'from the internal buffer of the memory stream
                result = Convert.ToBase64String(memStream.GetBuffer, 0, CInt(memStream.Length))
            Catch e As Exception
                MessageBox.Show(e.Message)
            End Try
        End If

        Return result
    End Function

    ''' <summary>
    ''' Reverses Encrypt: it decodes the Base64, runs it through a DES decryptor with the same key
    ''' and IV, and reads the text out. Empty input, or input whose failure matches one of the
    ''' messages listed below, returns Nothing without any prompt.
    ''' </summary>
    Public Function Decrypt(ByVal value As String) As String
        'variable to be returned at the end of the function
        Dim result As String

        If value <> "" Then
            'This holds the decryption algorithm
            Dim method As New DESCryptoServiceProvider

            Try
                'a byte array to hold the encrypted data
                Dim data() As Byte

                'get the encryped data into the byte array
                data = Convert.FromBase64String(value)

                'this will store the returned decrypted data from the cryptoStream
                Dim cs_r As CryptoStream

                'this will write the encrypted data to the stream
                Dim memStream As New MemoryStream(data)

                'this will actually decrypt the data
                cs_r = New CryptoStream(memStream, method.CreateDecryptor(KEY_64, IV_64), CryptoStreamMode.Read)

                'this allows us to read the returned decrypted data
                Dim sr_r As New StreamReader(cs_r)

                'get the results
                result = sr_r.ReadToEnd
            Catch e As Exception
                ' Bad Base64 length and bad padding are treated as data that cannot be decrypted
                ' and are ignored. The test matches message text, so only these exact wordings are
                ' suppressed.
                If e.Message = "Invalid length for a Base-64 string." Or _
                   e.Message = "Invalid length for a Base-64 char array." _
                    Or e.Message.StartsWith("Bad Data") Or e.Message.StartsWith("Bad PKCS7 padding") Then
                    'can't decrypt because the data is invalid ("Bad PKCS7 padding" is Mono's "Bad Data")
                Else
                    ' Any other error is shown to the user, and result stays Nothing.
                    MessageBox.Show(e.Message, "ERROR", MessageBoxButtons.OK)
                End If
            End Try
        End If

        Return result
    End Function
#End Region

#Region "File Handle"
    ''' <summary>
    ''' Replaces each of the characters * : ? &gt; &lt; | " / \ with a hyphen, so "a:b?c" becomes
    ''' "a-b-c". The checks look at the original string, but each Replace works on the copy being
    ''' built, so all matches are replaced.
    ''' </summary>
    Public Function sValidateFileName(ByVal sAN As String) As String
        'This function validates the name given for the account.
        Dim sNewName As String = sAN
        If sAN.IndexOf("*") <> -1 Then
            sNewName = sNewName.Replace("*", "-")
        End If
        If sAN.IndexOf(":") <> -1 Then
            sNewName = sNewName.Replace(":", "-")
        End If
        If sAN.IndexOf("?") <> -1 Then
            sNewName = sNewName.Replace("?", "-")
        End If
        If sAN.IndexOf(">") <> -1 Then
            sNewName = sNewName.Replace(">", "-")
        End If
        If sAN.IndexOf("<") <> -1 Then
            sNewName = sNewName.Replace("<", "-")
        End If
        If sAN.IndexOf("|") <> -1 Then
            sNewName = sNewName.Replace("|", "-")
        End If
        If sAN.IndexOf(ControlChars.Quote) <> -1 Then
            sNewName = sNewName.Replace(ControlChars.Quote, "-")
        End If
        If sAN.IndexOf("/") <> -1 Then
            sNewName = sNewName.Replace("/", "-")
        End If
        If sAN.IndexOf("\") <> -1 Then
            sNewName = sNewName.Replace("\", "-")
        End If
        Return sNewName
    End Function

    ''' <summary>
    ''' Reads the settings Hashtable from sConfigFile into hshAppSettings, replacing the existing
    ''' table. sConfigFile must be set first. If the file is missing, the current settings are left
    ''' as they are.
    ''' </summary>
    Public Sub LoadConfig()
        If System.IO.File.Exists(sConfigFile) Then
            Dim fs As New FileStream(sConfigFile, FileMode.Open)
            Dim bf As New BinaryFormatter()
            Try
                hshAppSettings = CType(bf.Deserialize(fs), Hashtable)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "ERROR LOAD SETTINGS", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' The Finally block closes the file even when deserialization fails, so the file
                ' is not left locked.
                fs.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' FileMode.Create truncates any existing file, so the file then holds only the current
    ''' hshAppSettings.
    ''' </summary>
    Public Sub SaveConfig()
        Dim fs As New FileStream(sConfigFile, FileMode.Create)
        Dim bf As New BinaryFormatter()
        Try
            bf.Serialize(fs, hshAppSettings)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ERROR SAVE SETTINGS", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            fs.Close()
        End Try
    End Sub

#End Region

#Region "Registration"
    ''' <summary>
    ''' The fields below hold the licensing state that GetRegInfo fills from the registration file
    ''' and SaveRegInfo writes back. The paths sRegFile, sConfigFile and the rest must be set before
    ''' those calls.
    ''' </summary>
    Public dtFirstRunDate As Date 'First time using this software
    Public nTries As Integer 'How many tries 
    Public nDaysRemain As Integer 'How many days remain
    Public sProgName As String
    Public sCustomerName As String 'Company Name
    Public sLicenseNumber As String 'Licen number?
    Public sVersion As String 'version
    Public sMPWD As String
    Public sFontName As String
    Public fFontSize As Single
    Public bFontBold As Boolean
    Public bFontItalic As Boolean
    Public bRegistered As Boolean 'Is Registered
    Public sMachineID As String
    Public sEvaluationID As String
    Public sRegistrationID As String
    Public sAddress As String
    Public sProductURL As String
    Public sConfigFile As String
    Public sDataFile As String
    Public sRegFile As String
    Public sInitialRegLine As String
    Public sCatFile As String

    ''' <summary>
    ''' Decrypts the first line of sRegFile and splits it on backticks into the six fields that
    ''' SaveRegInfo writes: date, program, version, customer, license and machine ID. It then checks
    ''' the machine and the registration or evaluation state. The program is ended with End whenever
    ''' the file is missing, the machine does not match or the evaluation has expired.
    ''' </summary>
    Public Sub GetRegInfo()
        Dim sMachineInfo As String

        If File.Exists(sRegFile) Then
            Dim sr As System.IO.StreamReader = IO.File.OpenText(sRegFile)
            sInitialRegLine = sr.ReadLine()
            Dim sLine As String = Decrypt(sInitialRegLine)
            Dim sRegProgramName As String
            Dim sResults() As String = ParseLine(sLine, "`")
            sr.Close()
            sr = Nothing
            ' CDate parses with the current culture, so the date must have been written under the
            ' same culture by CStr in SaveRegInfo.
            dtFirstRunDate = CDate(sResults(0))
            sRegProgramName = sResults(1)
            Dim sRegVersion As String = sResults(2)
            sCustomerName = CStr(sResults(3))
            sLicenseNumber = CStr(sResults(4))
            sMachineID = CStr(sResults(5))
            sMachineInfo = sGetMachineID()

            ' The stored ID must match the freshly built one exactly. Any change in the processor
            ' fields reported by WMI counts as a different machine.
            If sMachineInfo <> sMachineID Then
                MessageBox.Show(sMachineInfo + ControlChars.NewLine + ControlChars.NewLine + _
                                        sMachineID, "UNAUTHORIZED USAGE! (ERROR #2)", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                EnterRegistrationID()
                End
            End If

            ' The copy counts as registered only when the customer name is not the placeholder
            ' value, and when the stored program name and version equal the current sProgramName
            ' and sVersion.
            If sCustomerName <> "Jane Sample" And sProgramName = sRegProgramName And sVersion = sRegVersion Then
                bRegistered = True
            Else
                ' The evaluation allows 30 days from the stored date. With a first run 10 days ago
                ' the result is 20. On day 30 it is 0 and still allowed, and from day 31 it is
                ' negative and the evaluation ends.
                nDaysRemain = CInt(30 - DateDiff(DateInterval.Day, dtFirstRunDate, CDate(DateAndTime.Today)))
                If nDaysRemain < 0 Then
                    Dim s As String = "Evaluation period has expired.  Please register " + sProgramName + " v." + sVersion + "."
                    MessageBox.Show(s, "EXPIRED EVALUATION VERSION!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                    EnterRegistrationID()
                    End
                Else
                    MessageBox.Show(nDaysRemain.ToString + " days remained.", sProgramName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                End If
            End If

        Else
            MessageBox.Show("Please contact support@vendor.example for further assistance!", "UNAUTHORIZED USAGE! (ERROR #3)", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End
        End If
        
    End Sub

    ''' <summary>
    ''' The delimiter is used as a regular-expression pattern, so characters such as | would need
    ''' escaping. A backtick is literal, so "a`b`c" gives {"a", "b", "c"}, and empty fields are
    ''' kept.
    ''' </summary>
    Public Function ParseLine(ByVal oneLine As String, ByVal sDelimiter As String) As String()
        'Returns the values from name/values pair
        Dim oRegex As New Regex(sDelimiter)
        Return oRegex.Split(oneLine)
    End Function

    ''' <summary>
    ''' Builds an identifier from WMI Win32_Processor data: six fields joined by "|" for each
    ''' processor. Records for several processors are appended with no separator between them. With
    ''' no processors the result is Nothing.
    ''' </summary>
    Public Function sGetMachineID() As String
        'Return user and machine info
        Dim sMachineInfo As String
        Dim objWMIService As System.Management.ManagementObjectSearcher = New ManagementObjectSearcher("Select * from Win32_Processor")
        Dim objItems As System.Management.ManagementObjectCollection
        Dim objItem As System.Management.ManagementObject

        objItems = objWMIService.Get()
        For Each objItem In objItems
            sMachineInfo += objItem("SystemName")
            sMachineInfo += "|" & objItem("Name").ToString.Trim
            sMachineInfo += "|" & objItem("DeviceID")
            sMachineInfo += "|" & objItem("ProcessorID")
            sMachineInfo += "|" & objItem("Manufacturer")
            sMachineInfo += "|" & objItem("Caption")
        Next
        Return sMachineInfo
    End Function

    ''' <summary>
    ''' Writes a single encrypted line in the field order that GetRegInfo expects. The first field
    ''' is today's date, so each save resets the start of the evaluation to the day of saving.
    ''' </summary>
    Public Sub SaveRegInfo()
        Dim sLine As String
        Dim objWriter As System.IO.StreamWriter
        sLine = CStr(Date.Today) + "`" + sProgramName + "`" + sVersion + "`" + sCustomerName + "`" + sLicenseNumber + "`" + sGetMachineID()
        objWriter = System.IO.File.CreateText(sRegFile)
        objWriter.WriteLine(Encrypt(sLine))
        objWriter.Close()
        objWriter = Nothing
    End Sub

    ''' <summary>
    ''' Shows the Register dialog modally, then reads its outcome from the shared bCancelflag and
    ''' sRegistrationID. The thank-you message appears only when the dialog was not cancelled and an
    ''' ID was entered.
    ''' </summary>
    Public Sub EnterRegistrationID()
        Dim oRID As New Register
        oRID.ShowDialog()
        If bCancelflag = False Then
            If sRegistrationID <> "" Then
                MsgBox("Thank you for registering " + sProgramName, MsgBoxStyle.Information, "Registration Complete")
            End If
        End If
    End Sub

#End Region

#Region "Shared"

    Public sAutoKeys As String
    Public bCancelflag As Boolean
    Public bRequiredPWDToSend As Boolean
    Public bRequiredPWDToEdit As Boolean
    Public bSendEnter As Boolean
    Public bSendTab As Boolean
    Public bAddAccount As Boolean

    Public sAccount As String
    Public sUserName As String
    Public sPassword As String
    Public sSpecial As String
    Public sAccountName As String
    Public sEnteredPWD As String
    Public sProgramName As String

    'hshAccountURL - is to store URL of all the account 
    Public hshAccountURL As New Hashtable
    ''' <summary>
    ''' Each account detail is kept in its own Hashtable, alongside hshAccountURL.
    ''' </summary>
    Public hshAccountUserName As New Hashtable
    Public hshAccountPasword As New Hashtable
    Public hshAccountSpecial As New Hashtable
    Public hshAccountAutoKeys As New Hashtable
    Public hshAccountAddr1 As New Hashtable
    Public hshAccountAddr2 As New Hashtable
    Public hshAccountCity As New Hashtable
    Public hshAccountState As New Hashtable
    Public hshAccountZipCode As New Hashtable
    Public hshAccountWorkPhone As New Hashtable
    Public hshAccountHomePhone As New Hashtable
    Public hshAccountCellPhone As New Hashtable
    Public hshAccountTypeIndex As New Hashtable
    ''' <summary>
    ''' This is the table that LoadConfig replaces and SaveConfig writes out as a whole.
    ''' </summary>
    Public hshAppSettings As New Hashtable

    Public hshAccountShowAllCats As New Hashtable
#End Region

End Module

Imports System.Management
Imports System.Numerics

Module Lizenz
    ''' <summary>
    ''' Only ever set to True, by CheckOffline when a stored response exists.
    ''' </summary>
    Private _keyexist As Boolean = False
    ''' <summary>
    ''' Indexes 0 to 19, filled by the check methods; a failed check leaves the values from the last
    ''' successful decode in place.
    ''' </summary>
    Private _feature(19) As Boolean
    Private _expiredate As Date
    Private _timestamp As String
    Private _isvalid As Boolean = False

    Public Enum Features
        UnlimitedRunTime = 0
        Licensed = 1
        CGA = 3
        JobChain = 4
        TrialLicense = 19
    End Enum

    Public Enum LicenseMode
        standard = 0
        company = 1
    End Enum

    ReadOnly Property KeyExist() As Boolean
        Get
            Return _keyexist
        End Get
    End Property

    ''' <summary>
    ''' Returns the MAC of the first adapter whose IPEnabled is true, an empty string if there is
    ''' none, and the Windows user name if the WMI query throws, so PCID changes with these
    ''' fallbacks.
    ''' </summary>
    Public Function GetMacAddress() As String
        Try
            Dim mc As ManagementClass = New ManagementClass("Win32_NetworkAdapterConfiguration")
            Dim moc As ManagementObjectCollection = mc.GetInstances

            For Each mo As ManagementObject In moc
                If CBool(mo("IPEnabled")) Then
                    Return mo("MacAddress").ToString()
                End If
            Next
            Return String.Empty
        Catch ex As Exception
            Return My.User.Name
        End Try
    End Function

    ''' <summary>
    ''' With several processors the last one's ID wins; the result is empty when none is listed and
    ''' the computer name when the query throws.
    ''' </summary>
    Public Function GetProcessorID() As String
        Try
            Dim mos As ManagementObjectSearcher = New ManagementObjectSearcher("Select * from Win32_Processor")
            Dim moc As ManagementObjectCollection = mos.Get()
            Dim usbDeviceAddress As String = String.Empty

            For Each mo As ManagementObject In moc
                usbDeviceAddress = mo("ProcessorID").ToString
            Next

            Return usbDeviceAddress
        Catch ex As Exception
            Return My.Computer.Name
        End Try
    End Function

    ''' <summary>
    ''' Produces 32 uppercase hex characters, two per hash byte, because Hex output is zero-padded
    ''' (byte 10 becomes "0A"); the ASCII encoding replaces non-ASCII characters before hashing;
    ''' returns "" if hashing throws.
    ''' </summary>
    Public Function MD5StringHash(ByVal strString As String) As String
        Dim arrBytHash As Byte()
        Dim arrBytTmp As Byte()
        Dim strTmp As String

        Dim objMD5CSP As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim strResult As String = ""

        Try
            strTmp = ""

            arrBytTmp = System.Text.Encoding.ASCII.GetBytes(strString)
            arrBytHash = objMD5CSP.ComputeHash(arrBytTmp)

            For i = 0 To arrBytHash.Length - 1
                strTmp = Hex(CInt(arrBytHash(i)))
                If Len(strTmp) = 1 Then
                    strTmp = "0" & strTmp
                End If

                strResult &= strTmp
            Next

            MD5StringHash = strResult
        Catch e As Exception
            MD5StringHash = ""
        End Try
    End Function

    ''' <summary>
    ''' Hashing the two hashes gives a fixed 32-character value whatever the MAC or processor ID
    ''' length; every read repeats both WMI queries.
    ''' </summary>
    ReadOnly Property PCID() As String
        Get
            Return Lizenz.MD5StringHash(Lizenz.MD5StringHash(Lizenz.GetMacAddress) + Lizenz.MD5StringHash(Lizenz.GetProcessorID))
        End Get
    End Property

    ''' <summary>
    ''' Needs the Licensed bit plus either the unlimited bit or an expiry still in the future; no
    ''' validity flag is read, so the result reflects whatever the last decode left.
    ''' </summary>
    ReadOnly Property Licensed() As Boolean
        Get
            If (Feature(Features.UnlimitedRunTime) Or ExpireDate.Subtract(Now).TotalSeconds > 0) And Feature(Features.Licensed) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same time condition as Licensed, but only while the Licensed bit is clear.
    ''' </summary>
    ReadOnly Property TestLicense() As Boolean
        Get
            If (Feature(Features.UnlimitedRunTime) Or ExpireDate.Subtract(Now).TotalSeconds > 0) And Not Feature(Features.Licensed) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ReadOnly Property Feature(ByVal featureID As Features) As Boolean
        Get
            ' Out-of-range IDs, such as undefined values cast to the enum, give False instead of
            ' throwing.
            If featureID < 20 And featureID > -1 Then
                Return _feature(featureID)
            End If
            Return False
        End Get
    End Property

    ReadOnly Property ExpireDate() As Date
        Get
            Return _expiredate
        End Get
    End Property

    ''' <summary>
    ''' Standard- or Kundenlizenz überprüfen - standard wird zuerst überprüft
    ''' </summary>
    Public Sub CheckOffline()
        ' Customer mode runs first when a customer name is stored; if it yields no license, the
        ' machine-bound standard check runs, and success there clears the name so later calls skip
        ' customer mode.
        If Not String.IsNullOrEmpty(LocalSettings.KundeName) Then
            CheckOffline(LicenseMode.company)
        Else
            CheckOffline(LicenseMode.standard)
        End If

        If Not Licensed Then
            CheckOffline(LicenseMode.standard)
            If Licensed Then
                LocalSettings.KundeName = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Standard- oder Kundenlizenz überprüfen
    ''' </summary>
    Public Sub CheckOffline(ByVal pLicenseMode As LicenseMode)
        Dim secretpwd As String = Nothing
        Dim newresponse As String
        Dim featurebits As Boolean()
        Dim bin_response As String
        Dim bin_newresponse As String
        Dim expdate() As Integer
        Dim xor_year As Integer
        Dim xor_month As Integer
        Dim xor_expdate As Integer

        If Not String.IsNullOrEmpty(LocalSettings.Response) Then
            _keyexist = Not String.IsNullOrEmpty(LocalSettings.Response)

            ' Standard mode binds the secret to this machine through PCID, while company mode uses
            ' a hash of customer number and name instead, so its response does not depend on the
            ' machine.
            If pLicenseMode = LicenseMode.standard Then
                secretpwd = "MITATIX" & PCID + LocalSettings.Kunde
            ElseIf pLicenseMode = LicenseMode.company Then
                If String.IsNullOrEmpty(LocalSettings.KundeName) Then
                    _isvalid = False
                    Return
                Else
                    secretpwd = "MITATIX" & MD5StringHash(MD5StringHash(LocalSettings.Kunde) + MD5StringHash(LocalSettings.KundeName)) & LocalSettings.Kunde
                End If
            End If

            featurebits = New Boolean(19) {}
            newresponse = MD5StringHash(secretpwd)
            Dim lizresponseTmp As BigInteger = BigInteger.Abs(BigInteger.Parse(newresponse, Globalization.NumberStyles.HexNumber))

            ' Only the first eight hex characters are compared, but the later Substring calls need
            ' at least 32 characters, so a matching response of 9 to 31 characters throws instead
            ' of failing.
            If LocalSettings.Response.Length >= 9 AndAlso LocalSettings.Response.Substring(0, 8) = newresponse.Substring(0, 8) Then
                _isvalid = True
                ' HexNumber parsing reads a leading digit 8 to F as a negative two's-complement
                ' value; IntToBin then emits the digits of its magnitude.
                Dim lizresponse As BigInteger = BigInteger.Parse(LocalSettings.Response, Globalization.NumberStyles.HexNumber)
                Dim lizresponsenew As BigInteger = BigInteger.Parse(newresponse, Globalization.NumberStyles.HexNumber)
                Dim intTmp As BigInteger = BigInteger.Parse(newresponse.Substring(14), Globalization.NumberStyles.HexNumber)
                Dim IntTmp2 As BigInteger = BigInteger.Parse(LocalSettings.Response.Substring(14), Globalization.NumberStyles.HexNumber)

                ' Despite the names, bin_response comes from the computed hash and bin_newresponse
                ' from the stored response.
                bin_response = IntToBin(lizresponsenew)
                bin_newresponse = IntToBin(lizresponse)

                ' neworigin works out to bin_response.Length minus 96, so for equal-length strings
                ' feature i reads bit 95 - i; with 127 digits, binoffset is 0 and characters 31 to
                ' 50 are compared.
                Dim binoffset As Integer = 127 - bin_response.Length
                Dim neworigin As Integer = 31 - binoffset

                For i As Integer = 0 To 19
                    ' A feature is on where the two values differ in that bit, so the response
                    ' carries the feature bits XORed onto the hash.
                    _feature(i) = (bin_response.Substring(neworigin + i, 1) <> bin_newresponse.Substring(neworigin + i, 1))
                Next

                expdate = New Integer(7) {}
                ' The extra i += 1 makes i step 0, 2, 4, 6, so the byte at each hex position pair
                ' from 24 to 31 is XORed and split into high and low nibble; a byte of 0x17 gives
                ' digits 1 and 7.
                For i As Integer = 0 To 7
                    xor_year = Int32.Parse(newresponse.Substring(24 + i, 2), Globalization.NumberStyles.HexNumber) Xor Int32.Parse(LocalSettings.Response.Substring(24 + i, 2), Globalization.NumberStyles.HexNumber)
                    expdate(i) = xor_year \ 16
                    expdate(i + 1) = xor_year Mod 16

                    i += 1
                Next

                ' The eight digits are read as dd.MM.yyyy; a nibble above 9 prints as two digits
                ' and makes ParseExact throw, as does an impossible day or month.
                _timestamp = expdate(0).ToString + expdate(1).ToString + "." + expdate(2).ToString + expdate(3).ToString + "." + expdate(4).ToString + expdate(5).ToString + expdate(6).ToString + expdate(7).ToString
                _expiredate = Date.ParseExact(_timestamp, "dd.MM.yyyy", Nothing)
            Else
                _isvalid = False
            End If
        Else
            _isvalid = False
        End If
    End Sub

    ''' <summary>
    ''' Repeats the standard-mode decode against a supplied response instead of the stored one; it
    ''' neither stores the response nor sets KeyExist, and a response shorter than nine characters
    ''' leaves the validity flag unchanged.
    ''' </summary>
    Public Sub Initialize(ByVal response As String)
        Dim secretpwd As String
        Dim newresponse As String
        Dim featurebits As Boolean()
        Dim bin_response As String
        Dim bin_newresponse As String
        Dim expdate() As Integer
        Dim xor_year As Integer
        Dim xor_month As Integer
        Dim xor_expdate As Integer

        secretpwd = "MITATIX" & PCID + LocalSettings.Kunde

        Dim myWebClient As New Net.WebClient
        featurebits = New Boolean(19) {}
        For i As Integer = 0 To 19
            featurebits(i) = False
        Next
        newresponse = MD5StringHash(secretpwd)
        Dim lizresponseTmp As BigInteger = BigInteger.Abs(BigInteger.Parse(newresponse, Globalization.NumberStyles.HexNumber))

        If IsNothing(response) Then
            _isvalid = False
            Return
        End If

        If response.Length >= 9 Then
            If response.Substring(0, 8) = newresponse.Substring(0, 8) Then
                _isvalid = True
                Dim lizresponse As BigInteger = BigInteger.Parse(response, Globalization.NumberStyles.HexNumber)
                Dim lizresponsenew As BigInteger = BigInteger.Parse(newresponse, Globalization.NumberStyles.HexNumber)
                Dim intTmp As BigInteger = BigInteger.Parse(newresponse.Substring(14), Globalization.NumberStyles.HexNumber)
                Dim IntTmp2 As BigInteger = BigInteger.Parse(response.Substring(14), Globalization.NumberStyles.HexNumber)

                bin_response = IntToBin(lizresponsenew)
                bin_newresponse = IntToBin(lizresponse)

                Dim binoffset As Integer = 127 - bin_response.Length
                Dim neworigin As Integer = 31 - binoffset

                For i As Integer = 0 To 19
                    _feature(i) = (bin_response.Substring(neworigin + i, 1) <> bin_newresponse.Substring(neworigin + i, 1))
                Next

                expdate = New Integer(7) {}
                For i As Integer = 0 To 7
                    xor_year = Int32.Parse(newresponse.Substring(24 + i, 2), Globalization.NumberStyles.HexNumber) Xor Int32.Parse(response.Substring(24 + i, 2), Globalization.NumberStyles.HexNumber)
                    expdate(i) = xor_year \ 16
                    expdate(i + 1) = xor_year Mod 16

                    i += 1
                Next
                _timestamp = expdate(0).ToString + expdate(1).ToString + "." + expdate(2).ToString + expdate(3).ToString + "." + expdate(4).ToString + expdate(5).ToString + expdate(6).ToString + expdate(7).ToString
                _expiredate = Date.ParseExact(_timestamp, "dd.MM.yyyy", Nothing)
            Else
                _isvalid = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repeated division by 2, taking Abs of each remainder, yields the binary digits of the
    ''' magnitude, most significant first; zero gives "0".
    ''' </summary>
    Private Function IntToBin(ByVal IntegerNumber As BigInteger) As String
        Dim Result As String = String.Empty
        Dim Quotient As BigInteger = IntegerNumber

        Do
            Result = BigInteger.Abs(Quotient Mod 2).ToString & Result
            Quotient = BigInteger.Divide(Quotient, 2)
        Loop Until Quotient = 0

        Return Result
    End Function

    ''' <summary>
    ''' Sums each character's Val times a power of two, reading from the right, so "110" gives 0 + 2
    ''' + 4 = 6.
    ''' </summary>
    Private Function BinToInt(ByVal BinaryNumber As String) As BigInteger
        Dim Length As Integer = Len(BinaryNumber)
        Dim Result As BigInteger = BigInteger.Zero
        For i As Integer = 1 To Length
            Result = BigInteger.Add(Result, New BigInteger(Val(Mid(BinaryNumber, Length - i + 1, 1)) * (2 ^ (i - 1))))
        Next
        BinToInt = Result
    End Function
End Module

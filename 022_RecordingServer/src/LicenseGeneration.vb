Imports System.IO, System.Net

Public Class LicenseGeneration
    ''' <summary>
    ''' Raised from the background thread started by setActivation, carrying the first line of the
    ''' server's response, so handlers that touch UI controls must marshal back to the UI thread
    ''' themselves.
    ''' </summary>
    Public Event SetActivationkey(ByVal data As String)
    ''' <summary>
    ''' Raised from the background thread started by setDeActivation with the server's first
    ''' response line and the LicKey that was passed to setDeActivation, so handlers can tell which
    ''' license the reply belongs to.
    ''' </summary>
    Public Event SetDeActivationkey(ByVal data As String, ByVal LicKey As String)
    ''' <summary>
    ''' Raised from either activation or deactivation worker thread with the exception message
    ''' whenever the request, response or read fails.
    ''' </summary>
    Public Event ServerNotReachable(ByVal data As String)

    ''' <summary>
    ''' Turns a string into a base-36 token by writing each UTF-8 byte minus 22 as decimal text,
    ''' joining those numbers and converting the result with base10to36; for example "000123" gives
    ''' bytes 48,48,48,49,50,51, then "262626272829", which is then written in base 36.
    ''' </summary>
    Protected Friend Function EncryptAS(ByVal Val As String) As String
        Dim byteArray() As Byte
        Dim strEncrypt As String = ""
        byteArray = System.Text.Encoding.UTF8.GetBytes(Val)
        Dim i As Integer
        ' Each byte from 32 to 121 becomes exactly two digits, which the decoding loops rely on
        ' when they read the digits back two at a time; any byte outside that range would break
        ' the pairing.
        For i = 0 To byteArray.Length - 1
            strEncrypt = strEncrypt & CType(byteArray(i) - 22, String)
        Next
        ' The joined digits must fit in a Long, so the input may hold at most 9 characters (18
        ' digits); a 10-character input makes 20 digits and CLng raises an overflow.
        Return base10to36(CLng(strEncrypt))
    End Function

    ''' <summary>
    ''' Repeatedly divides by 36 and prepends each remainder's digit, so the most significant digit
    ''' ends up first; the number is expected to be non-negative, since a negative remainder would
    ''' be an invalid index into sValues.
    ''' </summary>
    Protected Friend Function base10to36(ByVal number As Long) As String

        ' Define the values used in the supported number system.

        Const sValues As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Dim r As String = ""

        ' Do Division to Obtain Remainder
        Do
            ' The remainder is always 0 to 35 for a non-negative number, so it indexes the
            ' 36-character digit table directly.
            Dim Remainder As Integer = CInt(number Mod CLng(36))
            number = number \ 36

            ' Because the loop is do-while, zero still runs once and yields "0" rather than an
            ' empty string.
            r = sValues.Chars(Remainder) & r
        Loop While number > 0

        ' Return Success
        Return r
    End Function

    ''' <summary>
    ''' Reverses base10to36 by Horner's method, multiplying the running total by 36 before adding
    ''' each next digit; for example "1Z" gives 1*36 + 35 = 71.
    ''' </summary>
    Protected Friend Function base36to10(ByVal thirtysix As String) As Long
        Dim sValues As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Dim r As Integer
        Dim returnValue As Long = 0

        For r = 0 To (Len(thirtysix) - 1)
            returnValue = returnValue * 36
            ' IndexOf returns -1 for any character outside the uppercase table, such as a
            ' lowercase letter, so such input silently gives a wrong value instead of an error.
            returnValue = returnValue + sValues.IndexOf(CType(thirtysix.Chars(r), Char))
        Next

        Return returnValue

    End Function

    ''' <summary>
    ''' Produces an encoded six-digit random number; Random.Next with an upper bound of 999999
    ''' returns 1 to 999998.
    ''' </summary>
    Public Function GenerateUniqueKey() As String
        Dim rndnum As New Random
        Dim NewKey As String = CType(rndnum.Next(1, 999999), String)
        ' Left-padding to six characters keeps the encoded value a fixed 12 digits before base-36
        ' conversion, for example 42 becomes "000042".
        NewKey = EncryptAS(NewKey.PadLeft(6, "0"))
        Return NewKey
    End Function


    ''' <summary>
    ''' Builds a 14-segment, hyphen-separated license in which each segment is EncryptAS of the
    ''' current clock digits followed by one value; DecryptLicense reads the segments back by
    ''' position, so their order and the prefix widths used here must stay in step with it.
    ''' </summary>
    Public Function GenerateLicense(ByVal NoofDVR As Long, ByVal NoofChannel As Long, ByVal NoofIPCamera As Long, _
                                    ByVal NoofMobileDVR As Long, ByVal NoofDVRLiveView As Long, ByVal NoofIPCameraLiveView As Long, ByVal NoofFloatingMatrix As Long, ByVal GoogleEmap As Boolean, _
                                    ByVal DeviceFirmwareUpgrade As Boolean, ByVal DVRPlayback As Boolean, ByVal DVRManualArchiving As Boolean, ByVal DVRAutoArvhiving As Boolean, ByVal DVRConfigsettings As Boolean, _
                                    ByVal DVRUpload As Boolean, ByVal IPPlayback As Boolean, ByVal IPManualRecording As Boolean, ByVal IPConfigsettings As Boolean, _
                                    ByVal IPScheduleRecording As Boolean, ByVal MobileDVRPlayback As Boolean, ByVal MobileDVRManualArchiving As Boolean, ByVal MobileDVRAutoArchiving As Boolean, _
                                    ByVal MobileDVRConfigsettings As Boolean, ByVal MobileGPSTracking As Boolean, ByVal MobileGPSPlayback As Boolean, ByVal MobileGPSRemoteAlarmTrigger As Boolean, ByVal NoofDays As Long, ByVal LicenseType As Integer,
                                    ByVal NoofIPCameraRecording As Long, ByVal NoofMDVRLiveView As Long, ByVal NoofDVRAutoArchive As Long) As String
        Dim LicText As String = ""
        Dim TemptKey As String = GenerateUniqueKey()
        Randomize()
        ' The "fff" prefix writes the current milliseconds as three digits, and the appended
        ' number's digits are copied literally by the date format, so NoofDVR = 16 at 347 ms
        ' encodes "34716"; the 9-character limit of EncryptAS allows counts of up to six digits.
        LicText = EncryptAS(Date.Now.ToString("fff" & NoofDVR)) : Threading.Thread.Sleep(100)
        LicText = LicText & "-" & EncryptAS(Date.Now.ToString("fff" & NoofChannel)) : Threading.Thread.Sleep(100)
        LicText = LicText & "-" & EncryptAS(Date.Now.ToString("fff" & NoofIPCamera)) : Threading.Thread.Sleep(100)
        LicText = LicText & "-" & EncryptAS(Date.Now.ToString("fff" & NoofMobileDVR)) : Threading.Thread.Sleep(100)
        LicText = LicText & "-" & EncryptAS(Date.Now.ToString("fff" & NoofDVRLiveView)) : Threading.Thread.Sleep(100)
        LicText = LicText & "-" & EncryptAS(Date.Now.ToString("fff" & NoofIPCameraLiveView)) : Threading.Thread.Sleep(100)
        LicText = LicText & "-" & EncryptAS(Date.Now.ToString("fff" & NoofFloatingMatrix)) : Threading.Thread.Sleep(100)

        ' Flag segments use a two-digit "ff" prefix, followed by one character per Boolean, 1 for
        ' True and 0 for False; here that makes 2 + 7 = 9 characters, the most EncryptAS can hold.
        LicText = LicText & "-" & EncryptAS(Date.Now.ToString("ff" & If(GoogleEmap = True, 1, 0) & If(DeviceFirmwareUpgrade = True, 1, 0) & If(DVRPlayback = True, 1, 0) & If(DVRManualArchiving = True, 1, 0) & If(DVRAutoArvhiving = True, 1, 0) & If(DVRConfigsettings = True, 1, 0) & If(DVRUpload = True, 1, 0))) : Threading.Thread.Sleep(100)
        LicText = LicText & "-" & EncryptAS(Date.Now.ToString("ff" & If(IPPlayback = True, 1, 0) & If(IPManualRecording = True, 1, 0) & If(IPConfigsettings = True, 1, 0) & If(IPScheduleRecording = True, 1, 0))) : Threading.Thread.Sleep(100)
        LicText = LicText & "-" & EncryptAS(Date.Now.ToString("ff" & If(MobileDVRPlayback = True, 1, 0) & If(MobileDVRManualArchiving = True, 1, 0) & If(MobileDVRAutoArchiving = True, 1, 0) & If(MobileDVRConfigsettings = True, 1, 0))) : Threading.Thread.Sleep(100)
        ' LicenseType must be a single digit because the decoder reads it as one character, and
        ' with 2 + 3 + 1 characters already used, NoofDays can have at most three digits before
        ' EncryptAS overflows.
        LicText = LicText & "-" & EncryptAS(Date.Now.ToString("ff" & If(MobileGPSTracking = True, 1, 0) & If(MobileGPSPlayback = True, 1, 0) & If(MobileGPSRemoteAlarmTrigger = True, 1, 0) & LicenseType & NoofDays)) : Threading.Thread.Sleep(100)
        '------New Lic info 1.5------
        LicText = LicText & "-" & EncryptAS(Date.Now.ToString("fff" & NoofIPCameraRecording)) : Threading.Thread.Sleep(100)
        ' These segments use the same three-digit millisecond prefix as the count segments, and
        ' the 100 ms pauses between segments make the prefixes vary from one segment to the next.
        LicText = LicText & "-" & EncryptAS(Date.Now.ToString("fff" & NoofMDVRLiveView)) : Threading.Thread.Sleep(100)
        LicText = LicText & "-" & EncryptAS(Date.Now.ToString("fff" & NoofDVRAutoArchive))
        Return LicText
    End Function

    ''' <summary>
    ''' Reverses GenerateLicense, turning each base-36 segment back into decimal, pairing the digits
    ''' into characters and stripping the clock prefix, then returns the values as "Name=value"
    ''' items joined by "@"; any malformed input ends in the empty Catch, so the function returns
    ''' Nothing.
    ''' </summary>
    Public Function DecryptLicense(ByVal Lic As String) As String
        Dim NoofDVR As String = ""
        Dim NoofChannel As String = ""
        Dim NoofIPCamera As String = ""
        Dim NoofMobileDVR As String = ""
        Dim NoofDVRLiveView As String = ""
        Dim NoofIPCameraLiveView As String = ""
        Dim NoofFloatingMatrix As String = ""

        Dim GoogleEMap As String = "" : Dim DeviceFirmwareUpgrade As String = "" : Dim DVRPlayback As String = "" : Dim DVRManualArchive As String = ""
        Dim DVRAutoArchive As String = "" : Dim DVRConfigSettings As String = "" : Dim DVRUpload As String = "" : Dim IPPlayback As String = ""
        Dim IPManualRecording As String = "" : Dim IPConfigSettings As String = "" : Dim IPScheduleRecording As String = "" : Dim MPlayback As String = ""
        Dim MManualArchive As String = "" : Dim MDVRAutoArchive As String = "" : Dim MDVRConfigSettings As String = "" : Dim MGPSTracking As String = ""
        Dim MGPSPlayback As String = "" : Dim MGPSRemoteAlarmTrigger As String = "" : Dim LicenseType As String = "" : Dim NoofDays As Long
        Dim NoofIPCameraRecording As String = ""
        Dim NoofMDVRLiveView As String = ""
        Dim NoofDVRAutoArchive As String = ""

        Dim DVRInfo As String = ""
        Dim DVRTemp As String = ""
        Dim NoofCHInfo As String = ""
        Dim NoofCHTemp As String = ""
        Dim NoofIPCameraInfo As String = ""
        Dim NoofIPCameraTemp As String = ""

        Dim NoofMobileDVRInfo As String = ""
        Dim NoofMobileDVRTemp As String = ""
        Dim NoofDVRLiveViewInfo As String = ""
        Dim NOofDVRLiveViewTemp As String = ""
        Dim NoofIPCameraLiveViewInfo As String = ""
        Dim NoofIPCameraLiveViewTemp As String = ""
        Dim NoofFloatingMatrixInfo As String = ""
        Dim NoofFloatingMatrixTemp As String = ""

        Dim DVRFeaturesTemp As String = ""
        Dim IPFeaturesTemp As String = ""
        Dim MobileDVRFeaturesTemp As String = ""
        Dim GPSFeaturesTemp As String = ""

        Dim NoofIPCameraRecordingInfo As String = ""
        Dim NoofIPCameraRecordingTemp As String = ""
        Dim NoofMDVRLiveViewInfo As String = ""
        Dim NoofMDVRLiveViewTemp As String = ""
        Dim NoofDVRAutoArchiveInfo As String = ""
        Dim NoofDVRAutoArchiveTemp As String = ""

        Dim DVRCount As Integer = 0 : Dim ChCount As Integer = 0 : Dim TCount As Integer = 0  'For Chanel and Camera
        Dim sTempNum As String
        Dim ActInfo As String = ""

        Dim ArActInfo() As String
        Dim strTempAct As String = Lic

        ' The license needs at least 14 hyphen-separated parts; fewer makes an index fail and the
        ' result is Nothing.
        ArActInfo = strTempAct.Split("-")
        Try
            ' Each segment becomes decimal text, for example the digits "262626272829", ready to
            ' be read two digits at a time.
            DVRTemp = base36to10(ArActInfo(0)).ToString
            NoofCHTemp = base36to10(ArActInfo(1)).ToString
            NoofIPCameraTemp = base36to10(ArActInfo(2)).ToString
            NoofMobileDVRTemp = base36to10(ArActInfo(3)).ToString
            NOofDVRLiveViewTemp = base36to10(ArActInfo(4)).ToString
            NoofIPCameraLiveViewTemp = base36to10(ArActInfo(5)).ToString
            NoofFloatingMatrixTemp = base36to10(ArActInfo(6)).ToString
            DVRFeaturesTemp = base36to10(ArActInfo(7)).ToString
            IPFeaturesTemp = base36to10(ArActInfo(8)).ToString
            MobileDVRFeaturesTemp = base36to10(ArActInfo(9)).ToString
            GPSFeaturesTemp = base36to10(ArActInfo(10)).ToString
            NoofIPCameraRecordingTemp = base36to10(ArActInfo(11)).ToString
            NoofMDVRLiveViewTemp = base36to10(ArActInfo(12)).ToString
            NoofDVRAutoArchiveTemp = base36to10(ArActInfo(13)).ToString

            ' Each two-digit group plus 22 gives back the original character code, so "26" becomes
            ' character 48, which is "0".
            For i = 0 To CInt(DVRTemp.Length / 2 - 1)
                sTempNum = CType(DVRTemp.Substring(DVRCount, 2), String)
                DVRInfo = DVRInfo & Chr(CType(sTempNum, Double) + 22)
                DVRCount = DVRCount + 2
            Next

            ' The first three characters are the millisecond prefix written by GenerateLicense, so
            ' only the count itself remains.
            NoofDVR = DVRInfo.Substring(3).ToString 'removing Random numbers

            TCount = 0
            For i = 0 To CInt(NoofCHTemp.Length / 2 - 1)
                sTempNum = CType(NoofCHTemp.Substring(TCount, 2), String)
                NoofCHInfo = NoofCHInfo & Chr(CType(sTempNum, Double) + 22)
                TCount = TCount + 2
            Next

            NoofChannel = NoofCHInfo.Substring(3)

            TCount = 0
            For i = 0 To CInt(NoofIPCameraTemp.Length / 2 - 1)
                sTempNum = CType(NoofIPCameraTemp.Substring(TCount, 2), String)
                NoofIPCameraInfo = NoofIPCameraInfo & Chr(CType(sTempNum, Double) + 22)
                TCount = TCount + 2
            Next
            NoofIPCamera = NoofIPCameraInfo.Substring(3)


            TCount = 0
            For i = 0 To CInt(NoofMobileDVRTemp.Length / 2 - 1)
                sTempNum = CType(NoofMobileDVRTemp.Substring(TCount, 2), String)
                NoofMobileDVRInfo = NoofMobileDVRInfo & Chr(CType(sTempNum, Double) + 22)
                TCount = TCount + 2
            Next
            NoofMobileDVR = NoofMobileDVRInfo.Substring(3)

            TCount = 0
            For i = 0 To CInt(NOofDVRLiveViewTemp.Length / 2 - 1)
                sTempNum = CType(NOofDVRLiveViewTemp.Substring(TCount, 2), String)
                NoofDVRLiveViewInfo = NoofDVRLiveViewInfo & Chr(CType(sTempNum, Double) + 22)
                TCount = TCount + 2
            Next
            NoofDVRLiveView = NoofDVRLiveViewInfo.Substring(3)

            TCount = 0
            For i = 0 To CInt(NoofIPCameraLiveViewTemp.Length / 2 - 1)
                sTempNum = CType(NoofIPCameraLiveViewTemp.Substring(TCount, 2), String)
                NoofIPCameraLiveViewInfo = NoofIPCameraLiveViewInfo & Chr(CType(sTempNum, Double) + 22)
                TCount = TCount + 2
            Next
            NoofIPCameraLiveView = NoofIPCameraLiveViewInfo.Substring(3)

            TCount = 0
            For i = 0 To CInt(NoofFloatingMatrixTemp.Length / 2 - 1)
                sTempNum = CType(NoofFloatingMatrixTemp.Substring(TCount, 2), String)
                NoofFloatingMatrixInfo = NoofFloatingMatrixInfo & Chr(CType(sTempNum, Double) + 22)
                TCount = TCount + 2
            Next
            NoofFloatingMatrix = NoofFloatingMatrixInfo.Substring(3)

            TCount = 0
            ActInfo = ""
            For i = 0 To CInt(DVRFeaturesTemp.Length / 2 - 1)
                sTempNum = CType(DVRFeaturesTemp.Substring(TCount, 2), String)
                ActInfo = ActInfo & Chr(CType(sTempNum, Double) + 22)
                TCount = TCount + 2
            Next
            ' Flag segments carry only the two-digit "ff" prefix, so two characters are skipped
            ' and each following character is one flag, in the same order GenerateLicense wrote
            ' them.
            GoogleEMap = ActInfo.Substring(2).ToString.Substring(0, 1)
            DeviceFirmwareUpgrade = ActInfo.Substring(2).ToString.Substring(1, 1)
            DVRPlayback = ActInfo.Substring(2).ToString.Substring(2, 1)
            DVRManualArchive = ActInfo.Substring(2).ToString.Substring(3, 1)
            DVRAutoArchive = ActInfo.Substring(2).ToString.Substring(4, 1)
            DVRConfigSettings = ActInfo.Substring(2).ToString.Substring(5, 1)
            DVRUpload = ActInfo.Substring(2).ToString.Substring(6, 1)

            TCount = 0
            ActInfo = ""
            For i = 0 To CInt(IPFeaturesTemp.Length / 2 - 1)
                sTempNum = CType(IPFeaturesTemp.Substring(TCount, 2), String)
                ActInfo = ActInfo & Chr(CType(sTempNum, Double) + 22)
                TCount = TCount + 2
            Next
            IPPlayback = ActInfo.Substring(2).ToString.Substring(0, 1)
            IPManualRecording = ActInfo.Substring(2).ToString.Substring(1, 1)
            IPConfigSettings = ActInfo.Substring(2).ToString.Substring(2, 1)
            IPScheduleRecording = ActInfo.Substring(2).ToString.Substring(3, 1)

            TCount = 0
            ActInfo = ""
            For i = 0 To CInt(MobileDVRFeaturesTemp.Length / 2 - 1)
                sTempNum = CType(MobileDVRFeaturesTemp.Substring(TCount, 2), String)
                ActInfo = ActInfo & Chr(CType(sTempNum, Double) + 22)
                TCount = TCount + 2
            Next
            MPlayback = ActInfo.Substring(2).ToString.Substring(0, 1)
            MManualArchive = ActInfo.Substring(2).ToString.Substring(1, 1)
            MDVRAutoArchive = ActInfo.Substring(2).ToString.Substring(2, 1)
            MDVRConfigSettings = ActInfo.Substring(2).ToString.Substring(3, 1)


            TCount = 0
            ActInfo = ""
            For i = 0 To CInt(GPSFeaturesTemp.Length / 2 - 1)
                sTempNum = CType(GPSFeaturesTemp.Substring(TCount, 2), String)
                ActInfo = ActInfo & Chr(CType(sTempNum, Double) + 22)
                TCount = TCount + 2
            Next
            MGPSTracking = ActInfo.Substring(2).ToString.Substring(0, 1)
            MGPSPlayback = ActInfo.Substring(2).ToString.Substring(1, 1)
            MGPSRemoteAlarmTrigger = ActInfo.Substring(2).ToString.Substring(2, 1)
            ' LicenseType is taken as a single character, and everything after it becomes
            ' NoofDays.
            LicenseType = ActInfo.Substring(2).ToString.Substring(3, 1)
            ' The remaining text is converted implicitly to a Long; if it is empty or not numeric,
            ' the conversion throws and the whole result becomes Nothing.
            NoofDays = ActInfo.Substring(2).ToString.Substring(4)

            '-----------New Lic info 1.5---------------

            TCount = 0
            For i = 0 To CInt(NoofIPCameraRecordingTemp.Length / 2 - 1)
                sTempNum = CType(NoofIPCameraRecordingTemp.Substring(TCount, 2), String)
                NoofIPCameraRecordingInfo = NoofIPCameraRecordingInfo & Chr(CType(sTempNum, Double) + 22)
                TCount = TCount + 2
            Next
            NoofIPCameraRecording = NoofIPCameraRecordingInfo.Substring(3)

            TCount = 0
            For i = 0 To CInt(NoofMDVRLiveViewTemp.Length / 2 - 1)
                sTempNum = CType(NoofMDVRLiveViewTemp.Substring(TCount, 2), String)
                NoofMDVRLiveViewInfo = NoofMDVRLiveViewInfo & Chr(CType(sTempNum, Double) + 22)
                TCount = TCount + 2
            Next
            NoofMDVRLiveView = NoofMDVRLiveViewInfo.Substring(3)

            TCount = 0
            For i = 0 To CInt(NoofDVRAutoArchiveTemp.Length / 2 - 1)
                sTempNum = CType(NoofDVRAutoArchiveTemp.Substring(TCount, 2), String)
                NoofDVRAutoArchiveInfo = NoofDVRAutoArchiveInfo & Chr(CType(sTempNum, Double) + 22)
                TCount = TCount + 2
            Next
            NoofDVRAutoArchive = NoofDVRAutoArchiveInfo.Substring(3)

            ' Keys are joined with "@" and values with "=", so a caller parsing this must split on
            ' "@" first and then on "=".
            Return "NoofDVR=" & NoofDVR & "@NoofCamera=" & NoofChannel & "@NoofIPCamera=" & NoofIPCamera & "@NoofMobileDVR=" & NoofMobileDVR & "@NoofDVRLiveView=" & NoofDVRLiveView & "@NoofIPCameraLiveView=" & NoofIPCameraLiveView & "@NoofFloatingMatrix=" & NoofFloatingMatrix & _
                      "@GoogleEMap=" & GoogleEMap & "@DeviceFirmwareUpgrade=" & DeviceFirmwareUpgrade & "@DVRPlayback=" & DVRPlayback & "@DVRManualArchive=" & DVRManualArchive & "@DVRAutoArchive=" & DVRAutoArchive & "@DVRConfigSettings=" & DVRConfigSettings & "@DVRUpload=" & DVRUpload & _
                      "@IPPlayback=" & IPPlayback & "@IPManualRecording=" & IPManualRecording & "@IPConfigSettings=" & IPConfigSettings & "@IPScheduleRecording=" & IPScheduleRecording & "@MPlayback=" & MPlayback & "@MManualArchive=" & MManualArchive & "@MDVRAutoArchive=" & MDVRAutoArchive & "@MDVRConfigSettings=" & MDVRConfigSettings & "@MGPSTracking=" & MGPSTracking & "@MGPSPlayback=" & MGPSPlayback & "@MGPSRemoteAlarmTrigger=" & MGPSRemoteAlarmTrigger & "@LicenseType=" & LicenseType & "@NoofDays=" & NoofDays & _
                      "@NoOfIPCameraRecording=" & NoofIPCameraRecording & "@NoOfMDVRLiveView=" & NoofMDVRLiveView & "@NoofDVRAutoArchive=" & NoofDVRAutoArchive
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Encrypts a 12-character address as two six-character halves joined by "-"; an empty input
    ''' exits early and a shorter one fails in Substring, and in both cases the function returns
    ''' Nothing.
    ''' </summary>
    Public Function EncryptMacAddress(ByVal Mac As String) As String
        Try
            If Mac = "" Then
                Exit Function
            End If

            Dim FirstPart As String = Mac.Substring(0, 6)
            Dim SecondPart As String = Mac.Substring(6, 6)
            Dim NewMac As String = ""
            NewMac = EncryptAS(FirstPart) & "-" & EncryptAS(SecondPart)
            Return NewMac
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Builds 14 hyphen-separated groups from the server key's 14 segments, using the last four
    ''' characters of each one together with the last four characters of the first or second
    ''' install-ID segment in turn; it returns "0" when insID is empty or when any segment is
    ''' missing or shorter than four characters.
    ''' </summary>
    Public Function GenerateActivationKey(ByVal insID As String, ByVal SrKey As String) As String
        Try
            If insID = "" Then
                Return "0"
            End If
            Dim arrayins() As String = insID.Split("-")
            Dim arrayServerkey() As String = SrKey.Split("-")
            Dim sActKey As String = ""
            ' The eight joined characters encode to 16 digits, at least about 1.01e15, which is
            ' above 36^9, so the base-36 result always has at least 10 characters and Substring(0,
            ' 10) never fails.
            sActKey = EncryptAS(arrayServerkey(0).Substring(arrayServerkey(0).Length - 4, 4) & arrayins(0).Substring(arrayins(0).Length - 4, 4)).Substring(0, 10)
            sActKey = sActKey & "-" & EncryptAS(arrayServerkey(1).Substring(arrayServerkey(1).Length - 4, 4) & arrayins(1).Substring(arrayins(1).Length - 4, 4)).Substring(0, 10)
            sActKey = sActKey & "-" & EncryptAS(arrayServerkey(2).Substring(arrayServerkey(2).Length - 4, 4) & arrayins(0).Substring(arrayins(0).Length - 4, 4)).Substring(0, 10)
            sActKey = sActKey & "-" & EncryptAS(arrayServerkey(3).Substring(arrayServerkey(3).Length - 4, 4) & arrayins(1).Substring(arrayins(1).Length - 4, 4)).Substring(0, 10)
            sActKey = sActKey & "-" & EncryptAS(arrayServerkey(4).Substring(arrayServerkey(4).Length - 4, 4) & arrayins(0).Substring(arrayins(0).Length - 4, 4)).Substring(0, 10)
            sActKey = sActKey & "-" & EncryptAS(arrayServerkey(5).Substring(arrayServerkey(5).Length - 4, 4) & arrayins(1).Substring(arrayins(1).Length - 4, 4)).Substring(0, 10)
            sActKey = sActKey & "-" & EncryptAS(arrayServerkey(6).Substring(arrayServerkey(6).Length - 4, 4) & arrayins(0).Substring(arrayins(0).Length - 4, 4)).Substring(0, 10)
            sActKey = sActKey & "-" & EncryptAS(arrayServerkey(7).Substring(arrayServerkey(7).Length - 4, 4) & arrayins(1).Substring(arrayins(1).Length - 4, 4)).Substring(0, 10)
            sActKey = sActKey & "-" & EncryptAS(arrayServerkey(8).Substring(arrayServerkey(8).Length - 4, 4) & arrayins(0).Substring(arrayins(0).Length - 4, 4)).Substring(0, 10)
            sActKey = sActKey & "-" & EncryptAS(arrayServerkey(9).Substring(arrayServerkey(9).Length - 4, 4) & arrayins(1).Substring(arrayins(1).Length - 4, 4)).Substring(0, 10)
            sActKey = sActKey & "-" & EncryptAS(arrayServerkey(10).Substring(arrayServerkey(10).Length - 4, 4) & arrayins(0).Substring(arrayins(0).Length - 4, 4)).Substring(0, 10)
            sActKey = sActKey & "-" & EncryptAS(arrayServerkey(11).Substring(arrayServerkey(11).Length - 4, 4) & arrayins(1).Substring(arrayins(1).Length - 4, 4)).Substring(0, 10)
            sActKey = sActKey & "-" & EncryptAS(arrayServerkey(12).Substring(arrayServerkey(12).Length - 4, 4) & arrayins(0).Substring(arrayins(0).Length - 4, 4)).Substring(0, 10)
            sActKey = sActKey & "-" & EncryptAS(arrayServerkey(13).Substring(arrayServerkey(13).Length - 4, 4) & arrayins(1).Substring(arrayins(1).Length - 4, 4)).Substring(0, 10)
            Return sActKey
        Catch ex As Exception
            Return "0"
        End Try

    End Function
    ''' <summary>
    ''' Decodes only the second hyphen-separated group into seven characters and reorders them; it
    ''' returns Nothing for empty input or when the decoded group has fewer than 14 digits.
    ''' </summary>
    Friend Function DecryptActivationKey(ByVal aKey As String) As String
        Try
            If aKey = "" Then
                Return Nothing
            End If


            Dim arAct() As String = aKey.Split("-")
            Dim SysName As String = ""

            Dim ndx As Integer = 0
            Dim STemp As String = ""
            Dim ActInfo As String = ""

            ActInfo = base36to10(arAct(1))
            ' Exactly seven digit pairs are read, so only the first 14 decimal digits count and
            ' any further digits are ignored.
            For J As Integer = 0 To 6
                STemp = CType(ActInfo.Substring(ndx, 2), String)
                SysName = SysName & Chr(CType(STemp, Double) + 22)
                ndx = ndx + 2

            Next
            ' With decoded characters "ABCDEFG" the result is "DEFG-BC-A": the last four, then the
            ' two before them, then what remains after the last six are removed.
            Return SysName.Substring(SysName.Length - 4) & "-" & SysName.Substring(SysName.Length - 6, 2) & "-" & SysName.Remove(SysName.Length - 6, 6)
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

#Region "GPRS License generation"
    ''' <summary>
    ''' Runs the request on a new thread so the caller does not block; info is used directly as the
    ''' request URL, and the outcome arrives only through the SetActivationkey or ServerNotReachable
    ''' events.
    ''' </summary>
    Public Sub setActivation(ByVal info As String)
        Dim threads As System.Threading.Thread
        threads = New System.Threading.Thread( _
                     New System.Threading.ParameterizedThreadStart(AddressOf SetActivationkey1))
        threads.Start(info)
    End Sub

    Public Sub SetActivationkey1(ByVal data As String)
        Try
            ' Prepare web request...
            Dim myHttpWebRequest As HttpWebRequest = CType(HttpWebRequest.Create(data), HttpWebRequest)
            ' GetResponse throws for unreachable hosts and for HTTP error statuses, and both cases
            ' lead to ServerNotReachable.
            Dim myHttpWebResponse As HttpWebResponse = CType(myHttpWebRequest.GetResponse(), HttpWebResponse)
            Dim streamResponse As StreamReader = New StreamReader(myHttpWebResponse.GetResponseStream())
            Dim sResult As String = ""
            ' Only the first line of the response body is used; for an empty body ReadLine returns
            ' Nothing, and that is what the event carries.
            sResult = streamResponse.ReadLine
            RaiseEvent SetActivationkey(sResult)
        Catch ex As Exception
            RaiseEvent ServerNotReachable(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The URL and license key travel to the worker as a single thread argument joined by "|", so
    ''' the URL must not itself contain "|".
    ''' </summary>
    Public Sub setDeActivation(ByVal info As String, ByVal LicKey As String)
        Dim threads As System.Threading.Thread
        threads = New System.Threading.Thread( _
                     New System.Threading.ParameterizedThreadStart(AddressOf SetDeActivationkey1))
        threads.Start(info & "|" & LicKey)
    End Sub

    Public Sub SetDeActivationkey1(ByVal data As String)
        Try
            ' Element 0 is the URL and element 1 is the LicKey joined by setDeActivation; if the
            ' URL contained "|", these would be the wrong pieces.
            Dim InfoArray() As String = data.Split("|")
            ' Prepare web request...
            Dim myHttpWebRequest As HttpWebRequest = CType(HttpWebRequest.Create(InfoArray(0)), HttpWebRequest)
            Dim myHttpWebResponse As HttpWebResponse = CType(myHttpWebRequest.GetResponse(), HttpWebResponse)
            Dim streamResponse As StreamReader = New StreamReader(myHttpWebResponse.GetResponseStream())
            Dim sResult As String = ""
            sResult = streamResponse.ReadLine
            ' The LicKey is passed back with the server reply so handlers can match the response
            ' to the license being deactivated.
            RaiseEvent SetDeActivationkey(sResult, InfoArray(1).ToString)
        Catch ex As Exception
            RaiseEvent ServerNotReachable(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the same kind of background request as setActivation but with a worker that raises no
    ''' events.
    ''' </summary>
    Public Sub setActivationForFreeLicense(ByVal info As String)
        Dim threads As System.Threading.Thread
        threads = New System.Threading.Thread( _
                     New System.Threading.ParameterizedThreadStart(AddressOf SetActivationkeyForFreeLic))
        threads.Start(info)
    End Sub

    ''' <summary>
    ''' Sends the request and reads the first response line, but neither that line nor any failure
    ''' is reported to the caller.
    ''' </summary>
    Public Sub SetActivationkeyForFreeLic(ByVal data As String)
        Try
            ' Prepare web request...
            Dim myHttpWebRequest As HttpWebRequest = CType(HttpWebRequest.Create(data), HttpWebRequest)
            Dim myHttpWebResponse As HttpWebResponse = CType(myHttpWebRequest.GetResponse(), HttpWebResponse)
            Dim streamResponse As StreamReader = New StreamReader(myHttpWebResponse.GetResponseStream())
            Dim sResult As String = ""
            sResult = streamResponse.ReadLine
        Catch ex As Exception
        End Try
    End Sub

#End Region
End Class

Imports System.Drawing.Graphics
Imports System.Drawing

Imports System
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Management
Imports System.Math

Namespace SERevTab
Module WH_System

    ''' <summary>
    ''' cAppNum is the fixed multiplier behind every scaled value. iAppNum should be set before the
    ''' checks run: at its default of zero, the division in bTesteLizenz cannot convert back to a
    ''' whole number, so the license check fails.
    ''' </summary>
    Public Const cAppNum As Integer = 97
    Public iAppNum As Integer

    '************************************************************************************************************
    Public Function PrüfeDomain()

        ' Returns True when the lowercased user domain is either one of the domains accepted for
        ' every application, or a listed domain whose own case includes the current iAppNum.
        ' Unknown domains fall through and stay False.
        Dim sDomain As String = Nothing
        Dim bRawr As Boolean = False

        Try
            sDomain = Environment.UserDomainName
            ' A substring from 0 over the full length is the whole name, so matching compares the
            ' complete domain name without regard to case.
            Select Case sDomain.ToLower.Substring(0, sDomain.Length)
                Case "wh_1", "wh_2", "wh_3", "wh_4", "wh_5", "wh_6"
                    bRawr = True
                Case "kampf"
                    ' Domain-specific cases grant access only for the listed iAppNum values. Here
                    ' 20110 passes, but 21139 does not.
                    Select Case iAppNum
                        Case 20109, 20110
                            bRawr = True
                    End Select
                Case "quarivio"
                    Select Case iAppNum
                        Case 21139, 22109
                            bRawr = True
                    End Select
                Case "zentrale"
                    Select Case iAppNum
                        Case 22109, 22110
                            bRawr = True
                    End Select
                Case "lanrario"
                    Select Case iAppNum
                        Case 20104, 20109, 20110
                            bRawr = True
                    End Select
                Case "ralvebex"
                    Select Case iAppNum
                        Case 20104
                            bRawr = True
                    End Select
                Case "rallelia"
                    Select Case iAppNum
                        Case 20104, 20109, 20110, 21139
                            bRawr = True
                    End Select
                Case "fenvelix"
                    Select Case iAppNum
                        Case 20105, 20109, 20110, 21139
                            bRawr = True
                    End Select
                Case "talsanex-intl"
                    Select Case iAppNum
                        Case 20104, 20109, 20110, 21139
                            bRawr = True
                    End Select
                Case "fenriza-corp"
                    Select Case iAppNum
                        Case 20104, 20109, 20110, 21106
                            bRawr = True
                    End Select
                Case "lkw-zalvivia"
                    Select Case iAppNum
                        Case 20109, 20110
                            bRawr = True
                    End Select
                Case "dat"
                    Select Case iAppNum
                        Case 20109, 20110, 21174
                            bRawr = True
                    End Select
            End Select
        Catch bb As Exception
            ' Any exception shows a warning, and the function still returns False.
            MessageBox.Show("ACHTUNG: Fehler bei Prüfe Domain", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        Return bRawr
    End Function

    '************************************************************************************************************
    '************************************************************************************************************
    Public Function PrüfeLizenz(ByVal sLicCode As String) As Boolean

        Dim sSplit() As String
        Dim lVolume As String
        Dim lMAC As String
        Dim lCPU As String

        Dim lAppNum As ULong
        Dim dAppnum As Double
        Dim bAppHEX() As Boolean

        Dim bRawr As Boolean = False

        ' Machines whose name starts with WH_ skip every hardware comparison and are accepted at
        ' once.
        If Left(My.Computer.Name, 3) = "WH_" Then
            bRawr = True
            Return bRawr
        End If

        Try
            ' Volume serial and MAC are read as hex and scaled by cAppNum, as SystemCode does. The
            ' CPU value is the hex digit sum times cAppNum, scaled again: a digit sum of 26 gives
            ' 26 × 97 × 97 = 244634, formatted as 000000000003bb9a.
            lVolume = Konvertiere(System.Convert.ToUInt64(LeseVolume("VolumeSerialNumber"), 16), cAppNum)
            lMAC = Konvertiere(System.Convert.ToUInt64(LeseMAC, 16), cAppNum)
            lCPU = Konvertiere(System.Convert.ToUInt64(Quersumme(LeseCPU) * cAppNum), cAppNum)
            dAppnum = cAppNum
            ' The expected application value is iAppNum × cAppNum², computed in Double and stored
            ' as ULong. Unlike the other parts, it is passed on as unpadded hex.
            lAppNum = iAppNum * dAppnum * dAppnum

            ReDim bAppHEX(5)
            ' The code must split on single spaces into exactly six parts. Parts 1 to 4 are
            ' matched against the application, volume, MAC and CPU values; parts 0 and 5 are never
            ' checked.
            sSplit = Split(sLicCode, " ")

            If UBound(sSplit) <> 5 Then
                MessageBox.Show("Systemnummer entspricht nicht den notwendigen Vorgabewerten!", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Leaving here returns the default value, False.
                Exit Function
            End If

            bAppHEX(1) = bTesteLizenz(sSplit(1), lAppNum.ToString("x"))
            bAppHEX(2) = bTesteLizenz(sSplit(2), lVolume)
            bAppHEX(3) = bTesteLizenz(sSplit(3), lMAC)
            bAppHEX(4) = bTesteLizenz(sSplit(4), lCPU)

            ' All four parts must match; a single mismatch rejects the license.
            bRawr = (bAppHEX(1) And bAppHEX(2) And bAppHEX(3) And bAppHEX(4))
        Catch bb As Exception
            ' Any parse failure lands here and yields False. One example is an empty volume serial
            ' when no C: drive is found.
            MessageBox.Show("ACHTUNG: Fehler bei Prüfe Lizenz", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        PrüfeLizenz = bRawr
    End Function
    '************************************************************************************************************
    Public Function bTesteLizenz(ByVal sCode As String, ByVal sSystem As String) As Boolean

        Dim lTest As ULong
        Dim lAppNum As ULong
        Dim bRawr As Boolean = False

        'Einkommenden CODE umrechnen
        lTest = System.Convert.ToUInt64(sCode, 16) / iAppNum
        ' The license part is divided by iAppNum and the local value by cAppNum. They agree when
        ' the license part equals the local value times iAppNum/cAppNum, which is what RechneCode
        ' produces.
        lAppNum = System.Convert.ToUInt64(sSystem, 16) / cAppNum

        ' Both quotients were stored as whole numbers, so a difference below 1 accepts only equal
        ' values.
        If Abs(CInt(lTest - lAppNum)) < 1 Then
            bRawr = True
        End If

        bTesteLizenz = bRawr
    End Function
    '************************************************************************************************************

    '************************************************************************************************************
    Public Function SystemCode() As String
        ' Builds six space-separated fields. The first is the computer name in plain text,
        ' followed by 16-digit scaled hex values for the C: volume serial, the current timestamp,
        ' the MAC, the C: free space and the CPU ID digit sum.
        Dim sSysID, sVolume, sTime, sMAC, sSpace, sCPU As String

        sSysID = My.Computer.Name
        sVolume = Nothing
        sMAC = Nothing
        sSpace = Nothing
        sCPU = Nothing

        Try
            ' Because the result starts empty and is assigned only at the end, a failure in any
            ' step returns empty text rather than a partial code.
            SystemCode = ""

            sVolume = LeseVolume("VolumeSerialNumber")
            sVolume = Konvertiere(System.Convert.ToUInt64(sVolume, 16), cAppNum)

            'Datum
            sTime = Format(Date.Now, "yyyyMMddHHmmss")
            ' The timestamp and the free space are decimal strings, so they are parsed without a
            ' base, unlike the hex volume serial and MAC.
            sTime = Konvertiere(System.Convert.ToUInt64(sTime), cAppNum)

            sMAC = LeseMAC()
            sMAC = Konvertiere(System.Convert.ToUInt64(sMAC, 16), cAppNum)

            sSpace = LeseVolume("FreeSpace")
            sSpace = Konvertiere(System.Convert.ToUInt64(sSpace), cAppNum)

            sCPU = LeseCPU
            ' The CPU value is computed exactly as in PrüfeLizenz: digit sum times cAppNum, then
            ' multiplied again inside Konvertiere.
            sCPU = Konvertiere(System.Convert.ToUInt64(Quersumme(sCPU) * cAppNum), cAppNum)

            SystemCode = sSysID & " " & sVolume & " " & sTime & " " & sMAC & " " & sSpace & " " & sCPU
        Catch bb As Exception
            MessageBox.Show("ACHTUNG: Fehler bei Ermittlung SysID Lizenz", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Function
    '************************************************************************************************************

    '************************************************************************************************************
    Public Function RechneCode(ByVal sCode As String, ByVal iAppNum As UInt16) As String

        RechneCode = ""

        ' The parameter iAppNum hides the module field. The hex input is scaled by
        ' iAppNum/cAppNum; for example, 10 (hex) with iAppNum 194 uses factor 2 and returns
        ' 0000000000000020.
        RechneCode = Konvertiere(System.Convert.ToUInt64(sCode, 16), iAppNum / cAppNum)
    End Function
    '************************************************************************************************************

    '************************************************************************************************************
    Public Function Konvertiere(ByVal lInput As ULong, dAppnum As Double) As String

        Konvertiere = ""
        ' The product is computed in Double and stored back into the ULong. The output is always
        ' 16 lowercase hex digits, so 16 × 97 = 1552 gives 0000000000000610.
        lInput = lInput * dAppnum

        Konvertiere = lInput.ToString("x16")
    End Function
    '************************************************************************************************************

    '************************************************************************************************************
    Public Function Quersumme(ByVal sInput As String) As ULong

        Quersumme = 0

        Dim i, iLen As Integer
        Dim sHEX As String = Nothing

        iLen = Len(sInput)

        ' Adds the value of each hex digit, so "A1F" gives 10 + 1 + 15 = 26. An empty string gives
        ' 0, and a non-hex character throws.
        For i = 0 To iLen - 1
            sHEX = sInput.Substring(i, 1)
            Quersumme += Convert.ToUInt64(sHEX, 16)
        Next
    End Function
    '************************************************************************************************************

    '************************************************************************************************************
    Public Function LeseDomain(ByVal sWas As String) As String
        Dim sQueryString As String = "win32_NTDomain"
        Dim mosQueryObjects As New ManagementObjectSearcher(New SelectQuery(sQueryString))

        LeseDomain = ""

        ' Reads the requested property, trimmed, from the first Win32_NTDomain instance that the
        ' query returns.
        LeseDomain = Trim((CType((From mobItems In mosQueryObjects.Get).ElementAtOrDefault(0), ManagementObject))(sWas))
    End Function
    '************************************************************************************************************

    '************************************************************************************************************
    Public Function LeseCPU() As String
        Dim sQueryString As String = "win32_Processor"
        'ProcessorID - eindeutig!!!
        Dim mosQueryObjects As New ManagementObjectSearcher(New SelectQuery(sQueryString))

        LeseCPU = ""

        ' Only the first processor enumerated contributes its ProcessorID.
        LeseCPU = Trim((CType((From mobItems In mosQueryObjects.Get).ElementAtOrDefault(0), ManagementObject))("ProcessorID"))
    End Function
    '************************************************************************************************************

    '************************************************************************************************************
    Public Function LeseBios(ByVal sWas As String) As String
        Dim mosQueryObjects As New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_BIOS")

        LeseBios = ""

        ' Queries the root\CIMV2 namespace explicitly, then reads the first instance in the same
        ' way as LeseDomain.
        LeseBios = Trim((CType((From mobItems In mosQueryObjects.Get).ElementAtOrDefault(0), ManagementObject))(sWas))
    End Function
    '************************************************************************************************************

    '************************************************************************************************************
    Public Function LeseVolume(ByVal sWas As String) As String
        'Systemlaufwerk - eindeutig!!!
        'FreeSpace, VolumeSerialNumber

        Dim sQueryString As String = "win32_LogicalDisk"
        'DriveType, FileSystem, FreeSpace, Size, VolumeName, VolumeSerialNumber
        'Name, Description
        Dim mosQueryObjects As New ManagementObjectSearcher(New SelectQuery(sQueryString))

        LeseVolume = ""

        Try
            ' Only the logical disk named C: is used. If there is none the result stays empty, and
            ' a query failure shows a warning and also leaves it empty.
            For Each mobItem As ManagementObject In mosQueryObjects.Get
                If mobItem("Name") = "C:" Then
                    LeseVolume = Trim(mobItem(sWas))
                    Exit For
                End If
            Next
        Catch bb As Exception
            MessageBox.Show("ACHTUNG: Fehler bei Ermittlung LeseVolume", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Function
    '************************************************************************************************************

    '************************************************************************************************************
    Public Function LeseMAC() As String
        'Netzwerkkarte - eindeutig!!!

        Dim sMAC As String = "00aa00bb00cc"
        Dim oNic As NetworkInformation.NetworkInterface
        Dim oNics() As NetworkInformation.NetworkInterface

        oNics = NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()

        ' Takes the first interface that is neither loopback nor tunnel, and returns its address
        ' as hex digits without separators. If no such interface exists, the fixed default string
        ' is returned.
        For Each oNic In oNics
            If (oNic.NetworkInterfaceType <> Net.NetworkInformation.NetworkInterfaceType.Loopback) AndAlso (oNic.NetworkInterfaceType <> Net.NetworkInformation.NetworkInterfaceType.Tunnel) Then
                sMAC = Trim(oNic.GetPhysicalAddress.ToString)
                Exit For
            End If
            oNic = Nothing
        Next

        LeseMAC = sMAC
    End Function
    '************************************************************************************************************

    '************************************************************************************************************
    Public Function LeseDisk(ByVal sWas As String) As String
        'Wichtig: "ATAPort" gibts vor Win2003SP2 nicht

        Dim sQueryString As String = "win32_DiskDrive"
        'Model, Size
        Dim mosQueryObjects As New ManagementObjectSearcher(New SelectQuery(sQueryString))

        LeseDisk = ""

        ' Reads the property from the first disk drive enumerated and stops. With no drives the
        ' result stays empty.
        For Each mobItem As ManagementObject In mosQueryObjects.Get
            LeseDisk = Trim(mobItem.GetPropertyValue(sWas))
            Exit For
        Next
    End Function
    '************************************************************************************************************

End Module
End Namespace

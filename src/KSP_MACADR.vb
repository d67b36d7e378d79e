Imports System.Net.NetworkInformation
''' <summary>
''' Collects the physical addresses of this machine's network adapters as dash-separated strings in
''' the shared 1-based array KSD_MACADRESS, with KSD_MACADRESS_Cnt as its count. KSPGetMacAddr or
''' KSPGetMacAddr_UPOnly fills the list, and it must be filled before KSPSaveMacAddress or
''' KSPSaveMacAddressUPOnly, which do nothing while the count is 0. Those two write the list, or
''' KSPSaveCryptHexMacAddress writes a caller-supplied key, to LIC.INI in a given folder.
''' </summary>
Module KSP_MACADR
    ''' <summary>
    ''' Capacity of the list; the array below is sized from it once, giving slots 0 to 20 with slot
    ''' 0 unused, so changing this variable later does not resize the array.
    ''' </summary>
    Public KSDC_MACADR_MACCNT As Integer = 20
    Public KSD_MACADRESS(KSDC_MACADR_MACCNT) As String
    Public KSD_MACADRESS_Cnt As Integer = 0
    Public KSD_MACADDRESS_INIFILE As String = "LIC.INI"

    ''' <summary>
    ''' Rebuilds the list from adapters whose status is Up, keeping up to KSDC_MACADR_MACCNT
    ''' addresses in enumeration order. It returns the first address, or an empty string when none
    ''' qualifies.
    ''' </summary>
    Public Function KSPGetMacAddr_UPOnly() As String
        Dim sRet As String = ""
        Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
        KSD_MACADRESS_Cnt = 0
        ' Clears slot 1 so that an address from an earlier call is not read as the first entry.
        KSD_MACADRESS(1) = ""
        For Each adapter As NetworkInterface In nics
            If adapter.OperationalStatus = OperationalStatus.Up Then
                Dim properties As IPInterfaceProperties = adapter.GetIPProperties()
                Dim unicastInfoCollection As UnicastIPAddressInformationCollection = properties.UnicastAddresses
                For Each unicastInfo As UnicastIPAddressInformation In unicastInfoCollection
                Next
                Dim gatewayCollection As GatewayIPAddressInformationCollection = properties.GatewayAddresses
                For Each gatewayInfo As GatewayIPAddressInformation In gatewayCollection
                Next
                Dim PhysicalAddress As System.Net.NetworkInformation.PhysicalAddress

                PhysicalAddress = adapter.GetPhysicalAddress()
                sRet = PhysicalAddress.ToString
                ' PhysicalAddress.ToString gives hex without separators, so 12 characters means a
                ' 6-byte address; adapters with empty or longer addresses are skipped.
                If sRet.Length = 12 Then
                    If KSD_MACADRESS_Cnt < KSDC_MACADR_MACCNT Then
                        KSD_MACADRESS_Cnt = KSD_MACADRESS_Cnt + 1
                        KSD_MACADRESS(KSD_MACADRESS_Cnt) = DoRetFormattedMACADR(sRet)
                    End If
                End If
            End If
        Next adapter
        Dim I As Integer
        If KSD_MACADRESS_Cnt > 0 Then
            I = 1
            Return KSPDoRetSelectedMACADR(I)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Same as KSPGetMacAddr_UPOnly except that adapters whose status is Down are also listed;
    ''' adapters with any other status are still skipped.
    ''' </summary>
    Public Function KSPGetMacAddr() As String
        Dim sRet As String = ""
        Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
        KSD_MACADRESS_Cnt = 0
        KSD_MACADRESS(1) = ""
        For Each adapter As NetworkInterface In nics
            If adapter.OperationalStatus = OperationalStatus.Up Or _
               adapter.OperationalStatus = OperationalStatus.Down Then
                Dim properties As IPInterfaceProperties = adapter.GetIPProperties()
                Dim unicastInfoCollection As UnicastIPAddressInformationCollection = properties.UnicastAddresses
                For Each unicastInfo As UnicastIPAddressInformation In unicastInfoCollection
                Next
                Dim gatewayCollection As GatewayIPAddressInformationCollection = properties.GatewayAddresses
                For Each gatewayInfo As GatewayIPAddressInformation In gatewayCollection
                Next
                Dim PhysicalAddress As System.Net.NetworkInformation.PhysicalAddress

                PhysicalAddress = adapter.GetPhysicalAddress()
                sRet = PhysicalAddress.ToString
                If sRet.Length = 12 Then
                    If KSD_MACADRESS_Cnt < KSDC_MACADR_MACCNT Then
                        KSD_MACADRESS_Cnt = KSD_MACADRESS_Cnt + 1
                        KSD_MACADRESS(KSD_MACADRESS_Cnt) = DoRetFormattedMACADR(sRet)
                    End If
                End If
            End If
        Next adapter
        Dim I As Integer
        If KSD_MACADRESS_Cnt > 0 Then
            I = 1
            Return KSPDoRetSelectedMACADR(I)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' A number outside 1 to the count falls back to entry 1. Only a 17-character value, which is
    ''' 12 hex digits plus five dashes, is returned; anything else gives an empty string.
    ''' </summary>
    Public Function KSPDoRetSelectedMACADR(ByVal intNo As Integer) As String
        Dim sMACADR As String
        If intNo < 1 Or intNo > KSD_MACADRESS_Cnt Then
            intNo = 1
        End If
        sMACADR = KSD_MACADRESS(intNo)
        If sMACADR.Length = 17 Then
            Return sMACADR
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Puts a dash after every two characters of a 12-character string, so "0A1B2C3D4E5F" becomes
    ''' "0A-1B-2C-3D-4E-5F". Any other length is returned unchanged, so an already formatted value
    ''' passes through as it is, and Nothing ends in the Catch with an empty string.
    ''' </summary>
    Public Function DoRetFormattedMACADR(ByVal sMACADR As String) As String
        Dim sResult As String
        Try
            If sMACADR.Length <> 12 Then
                sResult = sMACADR
                GoTo DoRetFormattedMACADR_Exit
            End If

            sResult = sMACADR.Substring(0, 2) & "-" & _
                                    sMACADR.Substring(2, 2) & "-" & _
                                    sMACADR.Substring(4, 2) & "-" & _
                                    sMACADR.Substring(6, 2) & "-" & _
                                    sMACADR.Substring(8, 2) & "-" & _
                                    sMACADR.Substring(10, 2)
        Catch ex As Exception
            sResult = ""
        End Try
DoRetFormattedMACADR_Exit:
        Return sResult
    End Function

    ''' <summary>
    ''' Writes the list to LIC.INI in sFolder under section MAC as keys ADR01, ADR02 and so on. The
    ''' stored values are already formatted, so DoRetFormattedMACADR returns them unchanged, and the
    ''' list is whatever the last enumeration call built.
    ''' </summary>
    Public Sub KSPSaveMacAddress(ByVal sFolder As String)
        If KSD_MACADRESS_Cnt < 1 Then Exit Sub

        Dim sFullFileName As String = sFolder & "\" & KSD_MACADDRESS_INIFILE
        Dim sSect As String = "MAC"
        For I As Integer = 1 To KSD_MACADRESS_Cnt
            Call KSPDoSetIniString(sSect, "ADR" & I.ToString("00"), DoRetFormattedMACADR(KSD_MACADRESS(I)), sFullFileName)

        Next

    End Sub
    ''' <summary>
    ''' Same as KSPSaveMacAddress but under section MAC-UPONLY; it does not check which enumeration
    ''' variant filled the list.
    ''' </summary>
    Public Sub KSPSaveMacAddressUPOnly(ByVal sFolder As String)
        If KSD_MACADRESS_Cnt < 1 Then Exit Sub

        Dim sFullFileName As String = sFolder & "\" & KSD_MACADDRESS_INIFILE
        Dim sSect As String = "MAC-UPONLY"
        For I As Integer = 1 To KSD_MACADRESS_Cnt
            Call KSPDoSetIniString(sSect, "ADR" & I.ToString("00"), DoRetFormattedMACADR(KSD_MACADRESS(I)), sFullFileName)

        Next

    End Sub
    ''' <summary>
    ''' Stores the caller's encrypted hex text as KEY in section SYSTEM, with the result of
    ''' KSPToday2 appended directly and no separator. Unlike the other two saves, it runs whether or
    ''' not any address was collected.
    ''' </summary>
    Public Sub KSPSaveCryptHexMacAddress(ByVal sFolder As String, ByVal sCryptHexMAC As String)
        Dim sFullFileName As String = sFolder & "\" & KSD_MACADDRESS_INIFILE
        Dim sSect As String = "SYSTEM"
        Call KSPDoSetIniString(sSect, "KEY", sCryptHexMAC & KSPToday2(), sFullFileName)
    End Sub
End Module

''' <summary>
''' Checks whether one program is licensed. It reads a drive letter stored under the AutoCAD
''' product's registry key and turns it into a disk serial through WMI. It takes the licence id from
''' C3DRENESG.GPPS, or asks the user for one and stores it with WPPS. It then sends these to the
''' licence server. It accepts only when the reply's first line is the release marker and its second
''' line is a hex RSA signature over the exact request URL that checks out against the embedded
''' public key. GetAcadKey creates the registry subkey whose PENDRIVE value Verificar_Registro later
''' reads.
''' </summary>
Public Module LICENCE
    Private Const _pubKey As String = "<RSAKeyValue><Modulus>soqSkZCrf9mRLi18Fcx0EwLypdfMov4JypM0atzAvez9C5XJrLp56/UzyAqVPqbUFAatxs58DRaVw4gtEzaM+Xhz+LgQReBbqWxT1OhW1qLkiOUpuON1cDROnkJ5D57i7NGwaIjwel3M+Hbxfhk1oJtSGTw/AV5BqBEhh/EgVfU=</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"
    ''' <summary>
    ''' Both GetAcadKey and Verificar_Registro build their registry paths under this root, so they
    ''' refer to the same Applications\C3DRENESG key.
    ''' </summary>
    Public PRODUCTKEY As String = Autodesk.AutoCAD.Runtime.SystemObjects.DynamicLinker.ProductKey ' obtem o identificador do produto acad
    Private _versao As String = Autodesk.AutoCAD.ApplicationServices.Application.Version.Major & "." & Autodesk.AutoCAD.ApplicationServices.Application.Version.Minor
    Public Function GetSerialNumber(ByVal DriveLetter As String) As String
        Try
            ' The trailing backslash is trimmed, so "E:\" becomes "E:". The WMI walk then goes
            ' from logical disk to partition to physical drive.
            Dim disk As New Management.ManagementObject( _
               "Win32_LogicalDisk.DeviceID='" & DriveLetter.TrimEnd("\"c) & "'")

            Dim partition As Management.ManagementObject
            Dim drive As Management.ManagementObject

            For Each partition In
                disk.GetRelated("Win32_DiskPartition")

                For Each drive In
                    partition.GetRelated("Win32_DiskDrive")
                    Dim phydrive As New Management.ManagementClass("Win32_DiskDrive")
                    ' Enumerates every Win32_DiskDrive and matches on DeviceID to get the full
                    ' drive object.
                    For Each item As Management.ManagementObject In phydrive.GetInstances
                        If item.Item("DeviceID").ToString = drive.Item("DeviceID").ToString Then

                            Dim atr As String = item.Item("PnPDeviceID").ToString
                            Try
                                ' Non-USB-storage drives return the WMI SerialNumber. If that
                                ' property is missing, ToString throws, the empty Catch swallows
                                ' it, and the code falls through to parsing the PnPDeviceID.
                                If Not atr.StartsWith("USBSTOR") Then Return item.Item("SerialNumber").ToString
                            Catch
                            End Try
                            ' Splits on both '\' and '&' and takes the second-to-last piece; for
                            ' example, "USBSTOR\DISK&VEN_X&PROD_Y\ABC123&0" gives "ABC123".
                            Dim c() As String = atr.Split("\&".ToCharArray)
                            Return c(c.Length - 2)

                        End If
                    Next
                Next
        Next
        Catch

        End Try
        ' No match, or any WMI failure, yields an empty serial.
        Return ""
    End Function

    Public Function GetAcadKey() As Microsoft.Win32.RegistryKey
        Dim key As Microsoft.Win32.RegistryKey = _
            Microsoft.Win32.Registry.CurrentUser.OpenSubKey(PRODUCTKEY & "\Applications", True)
        ' CreateSubKey opens the subkey if it already exists or creates it otherwise; the parent
        ' is opened writable so that creation is allowed.
        Dim subkey As Microsoft.Win32.RegistryKey = key.CreateSubKey("C3DRENESG")
        Return subkey
    End Function
    
    Private Function Verify(ByVal message As String, _
     ByVal sign As String) As Boolean
        Dim rsa As New System.Security.Cryptography.RSACryptoServiceProvider()
        rsa.FromXmlString(_pubKey)
        Dim data() As Byte = System.Text.Encoding.Default.GetBytes(message)
        ' The signature arrives as hex text, two characters per byte, so "0AFF" becomes the bytes
        ' &H0A, &HFF.
        Dim sig(CInt(sign.Length / 2) - 1) As Byte
        For i As Integer = 1 To sign.Length / 2
            sig(i - 1) = CByte("&H" & Mid(sign, (i - 1) * 2 + 1, 2))
        Next
        ' "SHA" selects SHA-1; the hash of the URL bytes is checked against the signature with the
        ' embedded public key.
        Return rsa.VerifyData(data, "SHA", sig)
    End Function
 
    Public Function Verificar_Registro(ByVal progid As String, ByVal progver As String, ByVal msg As String) As Boolean
        Try
            ' Verifica licenca online
            Dim seriad As String = GetSerialNumber(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(PRODUCTKEY & "\Applications\C3DRENESG", False).GetValue("PENDRIVE"))
            Dim lic As String = C3DRENESG.GPPS(C3DRENESG.SIGFILE, "LICS", progid, "")
            ' An empty licence id means demo mode: the user is asked to register, and cancelling
            ' returns False.
            If lic = "" Then
                If MsgBox("O programa é demosntrativo," & vbLf & "Gostaria de registrar o programa?", MsgBoxStyle.OkCancel, "Informação de registro") = MsgBoxResult.Ok Then

                    Dim r As New REGISTRAR(progid, seriad)
                    If r.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return False
                    ' If the dialog returns OK but the text box is empty, lic stays empty and is
                    ' still sent to the server.
                    If r.TB_ACCESS.Text <> "" Then
                        lic = r.TB_ACCESS.Text
                        C3DRENESG.WPPS(C3DRENESG.SIGFILE, "LICS", progid, lic)
                    End If
                Else
                    Return False
                End If
            End If

            Dim rsa As New System.Security.Cryptography.RSACryptoServiceProvider()
            rsa.FromXmlString(_pubKey)

            ' Because the ticks make every URL unique and the server signs the whole URL, a reply
            ' signed for an earlier request fails Verify.
            Dim ur As String = _
              "http://licencas.example/getkey?licid=" & lic & _
              "&serial=" & seriad & _
            "&progid=" & progid & _
            "&progver=" & progver & _
            "&rand=" & Now.Ticks & _
            "&versao=" & _versao

            Dim _HttpWebRequest As System.Net.HttpWebRequest = CType(System.Net.HttpWebRequest.Create(ur), System.Net.HttpWebRequest)

            Dim _StreamReader As New System.IO.StreamReader(_HttpWebRequest.GetResponse.GetResponseStream())

            Dim resposta() As String = _StreamReader.ReadToEnd.Split(vbLf)
            _StreamReader.Close()
            If resposta(0) = "<!--Licenca Liberada-->" Then
                ' Overwriting the status makes the result below False and puts this text in the
                ' message shown.
                If Not Verify(ur, resposta(1)) Then resposta(0) = "tentativa de violacao"
            End If
            Verificar_Registro = resposta(0) = "<!--Licenca Liberada-->"
            ' On refusal the user sees the progid, the server's status line and the caller's msg.
            If Not Verificar_Registro Then
                MsgBox(progid & vbNewLine & resposta(0) & vbLf & msg)
            End If
        Catch
            ' Any exception, such as a missing registry key or a network error, is shown to the
            ' user and treated as unlicensed.
            MsgBox(Err.Description)
            Return False
        End Try
    End Function
End Module

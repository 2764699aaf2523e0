' Stand-in for install_VCX.exe, the installer that registers the audio module (the VCProX.ocx
' ActiveX control) for CLStApp. There is no COM here, so it registers nothing and ends with success.
Module InstallVCX
    Sub Main()
    End Sub
End Module
